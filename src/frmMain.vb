''' <summary>
''' Connects to a logging program through registered window messages, watches the contacts it
''' reports, and shows matching lines from a text file in a grid on frmSub. The form load calls
''' connectToLogger32; after that, WndProc and Timer_Tick work as a pair. WndProc handles the peer's
''' reply, and each rejection re-arms the timer so Timer_Tick can try the next registered message
''' name. When connected, the peer writes contact records into RichTextBox1, whose TextChanged
''' handler pulls out the callsign and runs Check against the selected file. Menu handlers change
''' fonts, colours and column widths, and the closing handler saves these to My.Settings for the
''' next load.
''' </summary>
Public Class frmMain
    Protected Overrides Sub WndProc(ByRef m As Message)

        ' Only the registered message in L32Msg is handled here, and every message, including this
        ' one, still goes on to MyBase.WndProc at the end so the form keeps working normally.
        If m.Msg = L32Msg Then

            Select Case m.WParam
                Case 0

                    ' WParam 0 is the peer's answer to a connect request posted with WParam 1, and
                    ' LParam carries its verdict.
                    Label2.Text += vbCrLf & "Logger32 replied with " & CInt(m.LParam)

                    If m.LParam = 0 Then
                        ' An LParam of 0 is a rejection. Setting the interval to rejectRetry (200
                        ' ms) rather than isLogger32There tells Timer_Tick to move on to the next
                        ' registered message name instead of searching for the window again.
                        Connected = False
                        Timer.Interval = rejectRetry
                        Timer.Enabled = True    ' restart our count down
                    Else
                        Connected = True
                        Label2.Text = "Connected to Logger32 using RegisteredWindowsMessage: " & tBuffer

                        ' order our new best friend to send us info on logged QSOs

                        PostMessage(L32hWnd, L32Msg, 2, RichTextBox1.Handle)

                        ' and activation info from CallsignLookup and SCP
                        PostMessage(L32hWnd, L32Msg, 3, 1)

                    End If

                Case 1  ' unsure what this might be for

                Case 3  ' this is a request to post the text in our grid
                    ' This handle is kept for Command1_Click, which sends text to it only while it
                    ' is non-zero.
                    Logger32TextBoxhWnd = m.LParam

                Case 99

                Case 100

                    'something to do with Callsign Lookup

                Case 101

                Case 105

                    Label3.Text = "Received message 105"
                Case Else

            End Select
        End If

        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' Sends the text only when there is something to send and the handle from WParam 3 has
    ''' arrived. Either way, the logging program's window is brought to the front afterwards.
    ''' </summary>
    Private Sub Command1_Click(eventSender As Object, eventArgs As EventArgs) Handles Command1.Click
        Dim tBuffer As String = sndText.Text
        If Len(tBuffer) > 0 And Logger32TextBoxhWnd <> 0 Then
            SendMessage(Logger32TextBoxhWnd, 12, 0, tBuffer)   ' handle L32's messed up second parameter as A STRING!
        End If
        AppActivate("Logger32")
    End Sub

    ''' <summary>
    ''' Command5_Click posts the same two codes with 0 in place of 1, so the two buttons form an
    ''' on/off pair.
    ''' </summary>
    Private Sub Command2_Click(eventSender As Object, eventArgs As EventArgs) Handles Command2.Click
        ' open the radio and the band
        PostMessage(L32hWnd, L32Msg, 25, 1)
        PostMessage(L32hWnd, L32Msg, 26, 1)
        AppActivate("Logger32")
    End Sub

    ''' <summary>
    ''' Posts code 12 with a zero argument to the peer window and then gives it focus; unlike
    ''' Command1_Click, no text goes with it.
    ''' </summary>
    Private Sub Command3_Click(eventSender As Object, eventArgs As EventArgs) Handles Command3.Click
        PostMessage(L32hWnd, L32Msg, 12, 0)
        AppActivate("Logger32")
    End Sub

    Private Sub Command4_Click(eventSender As Object, eventArgs As EventArgs) Handles Command4.Click
        ' Order L32 NOT to control a radio
        PostMessage(L32hWnd, L32Msg, 11, 0)
        AppActivate("Logger32")
    End Sub

    Private Sub Command5_Click(eventSender As Object, eventArgs As EventArgs) Handles Command5.Click
        PostMessage(L32hWnd, L32Msg, 25, 0)
        PostMessage(L32hWnd, L32Msg, 26, 0)
        AppActivate("Logger32")
    End Sub

    ''' <summary>
    ''' The window handle has to be stored in GhW before connecting, because Timer_Tick posts GhW as
    ''' LParam so the peer knows where to reply.
    ''' </summary>
    Private Sub frmMain_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        GhW = Me.Handle

        ' connect to Logger32
        Timer.Enabled = False
        rejectRetry = 200
        ' isLogger32There is the interval that makes Timer_Tick look for the peer window, while
        ' rejectRetry makes it cycle through message names. Both must be set before
        ' connectToLogger32 runs.
        isLogger32There = 5000

        connectToLogger32()

        fileName = My.Settings.FilaName
        FileTitle = System.IO.Path.GetFileName(fileName)

        ' The status text relies on Label5 having been turned light green during the connect call.
        ' A saved file name only counts as loaded when that is the case.
        If Label5.BackColor = Color.LightGreen Then
            If fileName <> "" Then
                Label4.Text = FileTitle & " loaded"
            Else
                Label4.Text = "File not loaded"
            End If
        Else
            Label4.Text = "Not connected to Logger32"
        End If

        Label4.Font = My.Settings.StatusbarFont
        Label4.ForeColor = My.Settings.StatusbarForecolor
        Label4.BackColor = My.Settings.StatusbarBackcolor
        Label4.Width = Me.Width

        frmSub.Label1.Font = My.Settings.GridTitlebarFont
        frmSub.Label1.ForeColor = My.Settings.GridTitlebarForecolor
        frmSub.Label1.BackColor = My.Settings.GridTitlebarBackcolor

        ' The grid has a fixed size of 3 columns by 10 rows, and Check, GridClear and
        ' GridFontChange_2 all index cells inside that 30-cell block.
        frmSub.DataGridView1.ColumnCount = 3
        frmSub.DataGridView1.RowCount = 10
        frmSub.DataGridView1.ClearSelection()
        frmSub.DataGridView1.Width = 300
        frmSub.DataGridView1.Height = 200
        frmSub.DataGridView1.RowsDefaultCellStyle.BackColor = My.Settings.GridBackcolor
        frmSub.DataGridView1.RowsDefaultCellStyle.Font = My.Settings.GridFont
        frmSub.DataGridView1.RowsDefaultCellStyle.ForeColor = My.Settings.GridForecolor

        ShowGridLineToolStripMenuItem.Checked = My.Settings.ShowGridLine
        If ShowGridLineToolStripMenuItem.Checked Then
            frmSub.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        Else
            frmSub.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If

        ' The three width settings are applied in turn, so if more than one was saved as checked,
        ' the last one wins. For example, wide plus narrow gives 80-pixel columns and a grid 240
        ' pixels wide.
        WideToolStripMenuItem.Checked = My.Settings.ColumnWidthWide
        If WideToolStripMenuItem.Checked Then
            frmSub.DataGridView1.Columns(0).Width = 110
            frmSub.DataGridView1.Columns(1).Width = 110
            frmSub.DataGridView1.Columns(2).Width = 110
            frmSub.DataGridView1.Width = frmSub.DataGridView1.Columns(0).Width * 3
        End If

        MiddleToolStripMenuItem.Checked = My.Settings.ColumnWidthMiddle
        If MiddleToolStripMenuItem.Checked Then
            frmSub.DataGridView1.Columns(0).Width = 90
            frmSub.DataGridView1.Columns(1).Width = 90
            frmSub.DataGridView1.Columns(2).Width = 90
            frmSub.DataGridView1.Width = frmSub.DataGridView1.Columns(0).Width * 3
        End If

        NarrowToolStripMenuItem.Checked = My.Settings.ColumnWidthNarrow
        If NarrowToolStripMenuItem.Checked Then
            frmSub.DataGridView1.Columns(0).Width = 80
            frmSub.DataGridView1.Columns(1).Width = 80
            frmSub.DataGridView1.Columns(2).Width = 80
            frmSub.DataGridView1.Width = frmSub.DataGridView1.Columns(0).Width * 3
        End If

    End Sub
    ''' <summary>
    ''' SendMessage waits for the peer to handle code 4 before the form goes on to close. Grid
    ''' colours, grid font and title-bar back colour are not saved here because their menu handlers
    ''' write them to My.Settings as soon as they change.
    ''' </summary>
    Private Sub frmMain_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) Handles MyBase.FormClosed
        If Connected Then   ' if I am connected to Logger32
            SendMessage(L32hWnd, L32Msg, 4, "0")  ' tell it to send me no more events
        End If
        ' save settings
        My.Settings.FilaName = fileName
        My.Settings.StatusbarFont = Label4.Font
        My.Settings.StatusbarForecolor = Label4.ForeColor
        My.Settings.StatusbarBackcolor = Label4.BackColor
        My.Settings.ShowGridLine = ShowGridLineToolStripMenuItem.Checked
        My.Settings.ColumnWidthWide = WideToolStripMenuItem.Checked
        My.Settings.ColumnWidthMiddle = MiddleToolStripMenuItem.Checked
        My.Settings.ColumnWidthNarrow = NarrowToolStripMenuItem.Checked
        My.Settings.GridTitlebarFont = frmSub.Label1.Font
        My.Settings.GridTitlebarForecolor = frmSub.Label1.ForeColor

        frmSub.Close()
    End Sub

    ''' <summary>
    ''' The peer writes each record into this box, so every change is a fresh record. It is parsed
    ''' only when it starts with "&lt;CALL".
    ''' </summary>
    Private Sub Richtextbox1_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles RichTextBox1.TextChanged

        If RichTextBox1.Text <> "" Then
            RichTextBox1.SelectionStart = Len(RichTextBox1.Text)
            If Mid(RichTextBox1.Text, 1, 5) = "<CALL" Then
                strRcvd = RichTextBox1.Text
                ' The length digits start at character 7. In "<CALL:5>K1ABC", character 8 is ">",
                ' so one digit gives length 5 and the callsign starts at 9, giving "K1ABC". In
                ' "<CALL:12>...", character 8 is "2", so two digits give length 12 and the
                ' callsign starts at 10.
                If Mid(strRcvd, 8, 1) = ">" Then
                    ' then the callsign length is only 1 digit
                    strCall = Mid(strRcvd, 9, Val(Mid(strRcvd, 7, 1)))
                Else
                    strCall = Mid(strRcvd, 10, Val(Mid(strRcvd, 7, 2)))
                End If
                ' Callsigns of one character or none are skipped, so an empty or broken length
                ' never starts a file scan.
                If Len(strCall) > 1 Then
                    Check()
                End If
            End If
            ' The record "<EOR>" on its own hides the results grid.
            If RichTextBox1.Text = "<EOR>" Then
                frmSub.Hide()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans the whole file line by line for strCall. The match is a case-sensitive substring, so
    ''' "K1A" also matches lines holding "K1ABC". Lines containing "#" are skipped.
    ''' </summary>
    Private Sub Check()

        If FileTitle = "" Then
            Label4.Text = "File not selected"
            Exit Sub
        End If
        If Not System.IO.File.Exists(fileName) Then
            Label4.Text = FileTitle & " not found"
            Exit Sub
        End If
        foundFlag = False
        Using FileReader As New System.IO.StreamReader(fileName, System.Text.Encoding.Default)
            x = 0
            y = 0
            n = 0
            ' The old results are cleared first so rows from an earlier callsign do not stay in
            ' the grid when fewer lines match this time.
            GridClear()
            Do While FileReader.Peek > -1
                strLine = FileReader.ReadLine()
                If InStr(strLine, strCall, CompareMethod.Binary) <> 0 And InStr(strLine, "#", CompareMethod.Binary) = 0 Then
                    ' Matches fill the grid down each column before moving right. The 10th match
                    ' lands at row 9 of column 0, the 11th at row 0 of column 1, and the 12th at
                    ' row 1 of column 1. The scan stops after the 30th match, so later matches are
                    ' never shown.
                    frmSub.DataGridView1.Rows(y).Cells(x).Value = strLine
                    foundFlag = True
                    y = y + 1
                    n = n + 1
                    If n = 10 Then
                        x = 1
                        y = 0
                    ElseIf n = 20 Then
                        x = 2
                        y = 0
                    ElseIf n = 30 Then
                        Exit Do
                    End If
                End If
            Loop
            ' Whether or not anything matched, focus goes back to the logging program, so this
            ' window never keeps it after a lookup.
            If foundFlag Then
                frmSub.Show()
                GridFontChange_2()
                frmSub.DataGridView1.ClearSelection()
                AppActivate("Logger32")
            Else
                frmSub.Hide()
                AppActivate("Logger32")
            End If
            FileReader.Close()
        End Using
    End Sub
    ''' <summary>
    ''' The interval is used as a mode flag. At isLogger32Here (5000) the tick searches for the peer
    ''' window and starts over with message name 1. At any other interval it moves L32Msg along the
    ''' chain of names, from 1 to 2 and so on up to 5, and gives up after 5.
    ''' </summary>
    Private Sub Timer_Tick(eventSender As Object, eventArgs As EventArgs) Handles Timer.Tick
        If Timer.Interval = isLogger32There Then
            L32hWnd = FindWindow(Nothing, "Logger32")
            ' If the window is not found, the timer stays enabled, so the search repeats on every
            ' tick until the peer appears.
            If L32hWnd = 0 Then
                Exit Sub
            End If

            ' we should only reach here only when Logger32 is present in SysTray but not connected because of rejection.
            Timer.Enabled = False
            L32Msg = RegisterWindowMessage("Logger32 1")
            tBuffer = "Logger32 1"
            ' Wparam = 1,  LParam = my handle
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Exit Sub
        End If
        ' RegisterWindowMessage returns the same number for the same name within a session, so
        ' re-registering each name here is how the current step in the chain is found.
        If L32Msg = RegisterWindowMessage("Logger32 1") Then
            tBuffer = "Logger32 2"
            L32Msg = RegisterWindowMessage("Logger32 2")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 2"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 2") Then
            tBuffer = "Logger32 3"
            L32Msg = RegisterWindowMessage("Logger32 3")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 3"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 3") Then
            tBuffer = "Logger32 4"
            L32Msg = RegisterWindowMessage("Logger32 4")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 4"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 4") Then
            tBuffer = "Logger32 5"
            L32Msg = RegisterWindowMessage("Logger32 5")
            PostMessage(L32hWnd, L32Msg, 1, GhW)
            Label2.Text = "Attempting connection with Logger32 5"
        ElseIf L32Msg = RegisterWindowMessage("Logger32 5") Then
            Timer.Enabled = False
            MsgBox("Unable to connect to Logger32.  I tried 5 different registered messages and all were rejected", , "Too busy")
            Label2.Text = "Failed to connect to Logger32"
        End If
        ' Every path through this tick leaves the timer off. Only another rejection handled in
        ' WndProc turns it back on for the next attempt.
        Timer.Enabled = False
    End Sub
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub
    ''' <summary>
    ''' Choosing a file only updates fileName and FileTitle. Check reads them on the next callsign,
    ''' and the closing handler saves the name.
    ''' </summary>
    Private Sub SelectFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectFileToolStripMenuItem.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            fileName = OpenFileDialog1.FileName
            FileTitle = System.IO.Path.GetFileName(fileName)
            Label4.Text = FileTitle & " selected"
        End If
    End Sub
    Private Sub FontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FontToolStripMenuItem.Click
        With FontDialog1

            .Font = Label4.Font
            .Color = Label4.ForeColor
            .ShowColor = True

            If .ShowDialog() <> DialogResult.Cancel Then

                Label4.Font = .Font
                Label4.ForeColor = .Color

            End If
        End With
    End Sub
    Private Sub BackcolorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackcolorToolStripMenuItem.Click
        With ColorDialog1
            .Color = Label4.BackColor
            If .ShowDialog() <> DialogResult.Cancel Then
                Label4.BackColor = .Color
            End If
        End With
    End Sub
    ''' <summary>
    ''' The new grid back colour is applied and saved straight away, so the closing handler does not
    ''' save it again.
    ''' </summary>
    Private Sub BackcolorToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles BackcolorToolStripMenuItem1.Click
        With ColorDialog2
            .Color = frmSub.DataGridView1.RowsDefaultCellStyle.BackColor
            If .ShowDialog() <> DialogResult.Cancel Then
                frmSub.DataGridView1.RowsDefaultCellStyle.BackColor = .Color
                My.Settings.GridBackcolor = .Color
            End If
        End With
    End Sub
    Private Sub FontToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FontToolStripMenuItem1.Click
        With FontDialog2

            .Font = frmSub.DataGridView1.RowsDefaultCellStyle.Font
            .Color = frmSub.DataGridView1.RowsDefaultCellStyle.ForeColor
            .ShowColor = True

            ' Only the fore colour goes on the row default style. The font reaches the grid
            ' through GridFontChange_2, which reads FontDialog2.Font for each of the 10 rows.
            If .ShowDialog() <> DialogResult.Cancel Then
                frmSub.DataGridView1.RowsDefaultCellStyle.ForeColor = .Color
                My.Settings.GridFont = .Font
                My.Settings.GridForecolor = .Color
                GridFontChange_2()
            End If
        End With
    End Sub
    Private Sub GridFontChange()
        For i = 0 To 9
            frmSub.DataGridView1.Rows(i).DefaultCellStyle.Font = My.Settings.GridFont
        Next i
    End Sub
    ''' <summary>
    ''' Resizes the grid to exactly 10 rows of the current row height. frmSub is then sized to the
    ''' title label plus the grid plus 5 pixels, so a larger font makes both taller.
    ''' </summary>
    Private Sub GridFontChange_2()
        For i = 0 To 9
            frmSub.DataGridView1.Rows(i).DefaultCellStyle.Font = FontDialog2.Font
        Next i
        frmSub.DataGridView1.Height = frmSub.DataGridView1.Rows(0).Height * 10
        frmSub.Height = frmSub.Label1.Height + frmSub.DataGridView1.Height + 5

    End Sub
    ''' <summary>
    ''' Empties all 30 cells in place, without removing rows, so Check can write by index straight
    ''' after.
    ''' </summary>
    Private Sub GridClear()
        Dim x, y As Integer
        For x = 0 To 2
            For y = 0 To 9
                frmSub.DataGridView1(x, y).Value = ""
            Next y
        Next x
        frmSub.DataGridView1.Height = frmSub.DataGridView1.Rows(0).Height * 10
    End Sub
    Private Sub ShowGridLineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowGridLineToolStripMenuItem.Click
        If ShowGridLineToolStripMenuItem.Checked Then
            frmSub.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        Else
            frmSub.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
        End If

    End Sub
    ''' <summary>
    ''' Keeps the main window between 200 and 300 pixels wide and 60 to 100 pixels high. Label4
    ''' fills the width and takes the height minus 40; for example, a height of 100 leaves the label
    ''' 60 pixels.
    ''' </summary>
    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.Width > 300 Then
            Me.Width = 300
        ElseIf Me.Width < 200 Then
            Me.Width = 200
        End If
        If Me.Height > 100 Then
            Me.Height = 100
        ElseIf Me.Height < 60 Then
            Me.Height = 60
        End If
        Label4.Width = Me.Width
        Label4.Height = Me.Height - 40
    End Sub

    ''' <summary>
    ''' Acts only when the item ends up checked, and clears the other two width items so one width
    ''' stays selected. Unchecking leaves the columns as they are. The frame is made 5 pixels wider
    ''' than the grid, for example 110 × 3 + 5 = 335.
    ''' </summary>
    Private Sub WideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WideToolStripMenuItem.Click
        If WideToolStripMenuItem.Checked Then
            MiddleToolStripMenuItem.Checked = False
            NarrowToolStripMenuItem.Checked = False
            frmSub.DataGridView1.Columns(0).Width = 110
            frmSub.DataGridView1.Columns(1).Width = 110
            frmSub.DataGridView1.Columns(2).Width = 110
            frmSub.DataGridView1.Width = frmSub.DataGridView1.Columns(0).Width * 3
            frmSub.Width = frmSub.DataGridView1.Width + 5

        End If

    End Sub
    Private Sub MiddleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MiddleToolStripMenuItem.Click

        If MiddleToolStripMenuItem.Checked Then
            WideToolStripMenuItem.Checked = False
            NarrowToolStripMenuItem.Checked = False
            frmSub.DataGridView1.Columns(0).Width = 90
            frmSub.DataGridView1.Columns(1).Width = 90
            frmSub.DataGridView1.Columns(2).Width = 90
            frmSub.DataGridView1.Width = frmSub.DataGridView1.Columns(0).Width * 3
            frmSub.Width = frmSub.DataGridView1.Width + 5
        End If

    End Sub
    Private Sub NarrowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NarrowToolStripMenuItem.Click

        If NarrowToolStripMenuItem.Checked Then
            WideToolStripMenuItem.Checked = False
            MiddleToolStripMenuItem.Checked = False
            frmSub.DataGridView1.Columns(0).Width = 80
            frmSub.DataGridView1.Columns(1).Width = 80
            frmSub.DataGridView1.Columns(2).Width = 80
            frmSub.DataGridView1.Width = frmSub.DataGridView1.Columns(0).Width * 3
            frmSub.Width = frmSub.DataGridView1.Width + 5
        End If

    End Sub

    Private Sub BackcolorToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles BackcolorToolStripMenuItem2.Click

        With ColorDialog3
            .Color = frmSub.Label1.BackColor
            If .ShowDialog() <> DialogResult.Cancel Then
                frmSub.Label1.BackColor = .Color
                My.Settings.GridTitlebarBackcolor = .Color
            End If
        End With

    End Sub

    ''' <summary>
    ''' The title-bar font and fore colour change only on screen here; the closing handler is what
    ''' saves them.
    ''' </summary>
    Private Sub FontToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles FontToolStripMenuItem2.Click
        With FontDialog3

            .Font = frmSub.Label1.Font
            .Color = frmSub.Label1.ForeColor
            .ShowColor = True

            If .ShowDialog() <> DialogResult.Cancel Then

                frmSub.Label1.Font = .Font
                frmSub.Label1.ForeColor = .Color

            End If

        End With
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Process.Start("http://www.supercheckpartial.com/")
    End Sub
End Class
