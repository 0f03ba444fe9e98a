<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sndText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Command1 = New System.Windows.Forms.Button()
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Command4 = New System.Windows.Forms.Button()
        Me.Command3 = New System.Windows.Forms.Button()
        Me.Command2 = New System.Windows.Forms.Button()
        Me.Command5 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackcolorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackcolorToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridAppearanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackcolorToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FontToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.WideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MiddleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NarrowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShowGridLineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ColorDialog2 = New System.Windows.Forms.ColorDialog()
        Me.FontDialog2 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog3 = New System.Windows.Forms.ColorDialog()
        Me.FontDialog3 = New System.Windows.Forms.FontDialog()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(600, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(388, 61)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Connection status ..."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TextBox
        '
        Me.TextBox.Location = New System.Drawing.Point(600, 89)
        Me.TextBox.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextBox.Multiline = True
        Me.TextBox.Name = "TextBox"
        Me.TextBox.Size = New System.Drawing.Size(388, 54)
        Me.TextBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(597, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 15)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "This text received from Logger32"
        '
        'sndText
        '
        Me.sndText.Location = New System.Drawing.Point(659, 179)
        Me.sndText.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.sndText.Name = "sndText"
        Me.sndText.Size = New System.Drawing.Size(329, 21)
        Me.sndText.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(597, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "This text sent to Logger32"
        '
        'Command1
        '
        Me.Command1.Location = New System.Drawing.Point(602, 179)
        Me.Command1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command1.Name = "Command1"
        Me.Command1.Size = New System.Drawing.Size(51, 26)
        Me.Command1.TabIndex = 5
        Me.Command1.Text = "Send"
        Me.Command1.UseVisualStyleBackColor = True
        '
        'Command4
        '
        Me.Command4.Location = New System.Drawing.Point(600, 208)
        Me.Command4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command4.Name = "Command4"
        Me.Command4.Size = New System.Drawing.Size(191, 26)
        Me.Command4.TabIndex = 9
        Me.Command4.Text = "L32 Release Radio Control"
        Me.Command4.UseVisualStyleBackColor = True
        '
        'Command3
        '
        Me.Command3.Location = New System.Drawing.Point(798, 208)
        Me.Command3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command3.Name = "Command3"
        Me.Command3.Size = New System.Drawing.Size(190, 26)
        Me.Command3.TabIndex = 10
        Me.Command3.Text = "L32 Assume Radio Control"
        Me.Command3.UseVisualStyleBackColor = True
        '
        'Command2
        '
        Me.Command2.Location = New System.Drawing.Point(600, 242)
        Me.Command2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command2.Name = "Command2"
        Me.Command2.Size = New System.Drawing.Size(191, 26)
        Me.Command2.TabIndex = 11
        Me.Command2.Text = "Send message 25 and 26 ON"
        Me.Command2.UseVisualStyleBackColor = True
        '
        'Command5
        '
        Me.Command5.Location = New System.Drawing.Point(798, 242)
        Me.Command5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Command5.Name = "Command5"
        Me.Command5.Size = New System.Drawing.Size(191, 26)
        Me.Command5.TabIndex = 12
        Me.Command5.Text = "Send message 25 and 26 OFF"
        Me.Command5.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(239, 25)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "CheckCallPartial"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectFileToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem1, Me.ToolStripSeparator2, Me.ToolStripMenuItem3, Me.GridAppearanceToolStripMenuItem, Me.ToolStripSeparator3, Me.ToolStripMenuItem4, Me.ToolStripSeparator4, Me.ExitToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(262, 182)
        '
        'SelectFileToolStripMenuItem
        '
        Me.SelectFileToolStripMenuItem.Name = "SelectFileToolStripMenuItem"
        Me.SelectFileToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.SelectFileToolStripMenuItem.Text = "Select file"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(197, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackcolorToolStripMenuItem, Me.FontToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItem1.Text = "Status Bar appearnce"
        '
        'BackcolorToolStripMenuItem
        '
        Me.BackcolorToolStripMenuItem.Name = "BackcolorToolStripMenuItem"
        Me.BackcolorToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.BackcolorToolStripMenuItem.Text = "Backcolor"
        '
        'FontToolStripMenuItem
        '
        Me.FontToolStripMenuItem.Name = "FontToolStripMenuItem"
        Me.FontToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.FontToolStripMenuItem.Text = "Font"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(197, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackcolorToolStripMenuItem2, Me.FontToolStripMenuItem2})
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(200, 22)
        Me.ToolStripMenuItem3.Text = "Grid titlebar appearance"
        '
        'BackcolorToolStripMenuItem2
        '
        Me.BackcolorToolStripMenuItem2.Name = "BackcolorToolStripMenuItem2"
        Me.BackcolorToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.BackcolorToolStripMenuItem2.Text = "Backcolor"
        '
        'FontToolStripMenuItem2
        '
        Me.FontToolStripMenuItem2.Name = "FontToolStripMenuItem2"
        Me.FontToolStripMenuItem2.Size = New System.Drawing.Size(152, 22)
        Me.FontToolStripMenuItem2.Text = "Font"
        '
        'GridAppearanceToolStripMenuItem
        '
        Me.GridAppearanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackcolorToolStripMenuItem1, Me.FontToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ShowGridLineToolStripMenuItem})
        Me.GridAppearanceToolStripMenuItem.Name = "GridAppearanceToolStripMenuItem"
        Me.GridAppearanceToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.GridAppearanceToolStripMenuItem.Text = "Grid appearance"
        '
        'BackcolorToolStripMenuItem1
        '
        Me.BackcolorToolStripMenuItem1.Name = "BackcolorToolStripMenuItem1"
        Me.BackcolorToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.BackcolorToolStripMenuItem1.Text = "Backcolor"
        '
        'FontToolStripMenuItem1
        '
        Me.FontToolStripMenuItem1.Name = "FontToolStripMenuItem1"
        Me.FontToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.FontToolStripMenuItem1.Text = "Font"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WideToolStripMenuItem, Me.MiddleToolStripMenuItem, Me.NarrowToolStripMenuItem})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(149, 22)
        Me.ToolStripMenuItem2.Text = "Column width"
        '
        'WideToolStripMenuItem
        '
        Me.WideToolStripMenuItem.Checked = My.MySettings.Default.ColumnWidthWide
        Me.WideToolStripMenuItem.CheckOnClick = True
        Me.WideToolStripMenuItem.Name = "WideToolStripMenuItem"
        Me.WideToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.WideToolStripMenuItem.Text = "Wide"
        '
        'MiddleToolStripMenuItem
        '
        Me.MiddleToolStripMenuItem.Checked = My.MySettings.Default.ColumnWidthMiddle
        Me.MiddleToolStripMenuItem.CheckOnClick = True
        Me.MiddleToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MiddleToolStripMenuItem.Name = "MiddleToolStripMenuItem"
        Me.MiddleToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.MiddleToolStripMenuItem.Text = "Middle"
        '
        'NarrowToolStripMenuItem
        '
        Me.NarrowToolStripMenuItem.Checked = My.MySettings.Default.ColumnWidthNarrow
        Me.NarrowToolStripMenuItem.CheckOnClick = True
        Me.NarrowToolStripMenuItem.Name = "NarrowToolStripMenuItem"
        Me.NarrowToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.NarrowToolStripMenuItem.Text = "Narrow"
        '
        'ShowGridLineToolStripMenuItem
        '
        Me.ShowGridLineToolStripMenuItem.Checked = My.MySettings.Default.ShowGridLine
        Me.ShowGridLineToolStripMenuItem.CheckOnClick = True
        Me.ShowGridLineToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ShowGridLineToolStripMenuItem.Name = "ShowGridLineToolStripMenuItem"
        Me.ShowGridLineToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.ShowGridLineToolStripMenuItem.Text = "Show grid line"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(197, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(200, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(605, 283)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(383, 57)
        Me.RichTextBox1.TabIndex = 15
        Me.RichTextBox1.Text = ""
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 87)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 25)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "L32"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FontDialog1
        '
        Me.FontDialog1.Color = My.MySettings.Default.StatusbarForecolor
        Me.FontDialog1.Font = My.MySettings.Default.StatusbarFont
        '
        'ColorDialog1
        '
        Me.ColorDialog1.Color = My.MySettings.Default.StatusbarBackcolor
        '
        'ColorDialog2
        '
        Me.ColorDialog2.Color = My.MySettings.Default.GridBackcolor
        '
        'FontDialog2
        '
        Me.FontDialog2.Font = My.MySettings.Default.GridFont
        '
        'ColorDialog3
        '
        Me.ColorDialog3.Color = My.MySettings.Default.GridTitlebarBackcolor
        '
        'FontDialog3
        '
        Me.FontDialog3.Color = My.MySettings.Default.GridTitlebarBackcolor
        Me.FontDialog3.Font = My.MySettings.Default.GridTitlebarFont
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(261, 22)
        Me.ToolStripMenuItem4.Text = "Open Super Check Partial web page"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(258, 6)
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = My.MySettings.Default.Size
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Command5)
        Me.Controls.Add(Me.Command2)
        Me.Controls.Add(Me.Command3)
        Me.Controls.Add(Me.Command4)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.sndText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox)
        Me.Controls.Add(Me.Label2)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "Location", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DataBindings.Add(New System.Windows.Forms.Binding("ClientSize", My.MySettings.Default, "Size", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Location = My.MySettings.Default.Location
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.Text = "CheckCallPartial ver2.01"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents sndText As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Command1 As Button
    Friend WithEvents Timer As Timer
    Friend WithEvents Command4 As Button
    Friend WithEvents Command3 As Button
    Friend WithEvents Command2 As Button
    Friend WithEvents Command5 As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SelectFileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GridAppearanceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BackcolorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FontToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents BackcolorToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents FontToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents FontDialog1 As FontDialog
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents ColorDialog2 As ColorDialog
    Friend WithEvents FontDialog2 As FontDialog
    Friend WithEvents ShowGridLineToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents WideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MiddleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NarrowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents BackcolorToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents FontToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ColorDialog3 As ColorDialog
    Friend WithEvents FontDialog3 As FontDialog
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
End Class
