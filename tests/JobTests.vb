<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's default frmMain and frmSub, its module and My.Settings, with the Logger32
''' stand-in as the host; every form and dialog runs on the one test thread.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' One My.Settings instance shared by every test; the tests run one at a time, so each test can
    ''' set the values the program reads and saves without another test changing them.
    ''' </summary>
    Shared ReadOnly Settings As Global.CheckCallPartial.My.MySettings = Global.CheckCallPartial.My.MySettings.Default
    ''' <summary>
    ''' Each test gets its own empty temporary file, which Dispose deletes.
    ''' </summary>
    ReadOnly list As String = IO.Path.GetTempFileName()
    Dim logger As Logger32.Logger32

    ''' <summary>
    ''' The My.Forms default instance: once a test closes it, the next call returns a new form, so
    ''' Close followed by Show acts like restarting the program.
    ''' </summary>
    Shared Function Program() As frmMain
        Return Global.CheckCallPartial.My.MyProject.Forms.frmMain
    End Function

    Shared Function Grid() As frmSub
        Return Global.CheckCallPartial.My.MyProject.Forms.frmSub
    End Function

    ''' <summary>
    ''' Module globals outlive each test, so they are reset here before every test.
    ''' </summary>
    Sub New()
        ' As in a new process: not connected, no text box from the logger, no list chosen.
        Connected = False
        Logger32TextBoxhWnd = IntPtr.Zero
        Settings.FilaName = ""
    End Sub

    ''' <summary>
    ''' Runs after every test. It closes the current program form, closes the logger if this test
    ''' opened one, and removes the list file.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        Program().Close()
        If logger IsNot Nothing Then logger.Close()
        IO.File.Delete(list)
    End Sub

    ' Opens the logger stand-in, rejecting the first names as asked, then the program, and waits for
    ' the handshake to end.
    Sub Start(Optional rejectFirst As Integer = 0)
        ' rejectFirst is set before the window shows, so the program's first connect request is
        ' already judged by it.
        logger = New Logger32.Logger32 With {.rejectFirst = rejectFirst}
        logger.Show()
        Program().Show()
        ' The handshake has ended once the logger has logged message 3 with lParam 1, or once the
        ' program reports that it failed.
        WaitFor(Function() Logged().Contains(": 3, 1") Or Program().Label2.Text.StartsWith("Failed"))
    End Sub

    Function Logged() As String
        ' Entries read "name: wParam, lParam" and are joined with "|", so one string or regex can
        ' check the order of messages.
        Return String.Join("|", logger.Log.Items.Cast(Of String))
    End Function

    Sub UseList(ParamArray lines As String())
        IO.File.WriteAllLines(list, lines)
        ' Tests call this before the program form opens.
        Settings.FilaName = list
    End Sub

    Sub LogCall(callsign As String)
        logger.CallBox.Text = callsign
        ' Send call writes "<CALL:n>call" into the program's box, so "W1AW" gives "<CALL:4>W1AW".
        Press(logger, "Send call")
    End Sub

    ' The grid's cells column by column, up to the last one filled.
    Shared Function Cells() As String
        ' The two From clauses make x the outer loop, so cells run (0,0)…(0,9), (1,0)… Empty cells
        ' join as empty strings and only the trailing "|" separators are trimmed: two matches give
        ' "W1AW 599|DL/W1AW".
        Return String.Join("|", From x In Enumerable.Range(0, 3), y In Enumerable.Range(0, 10) Select Grid().DataGridView1(x, y).Value).TrimEnd("|"c)
    End Function

    ''' <summary>
    ''' DoEvents lets posted messages and timer ticks run on this thread. After 10 s the final
    ''' assert fails the test instead of hanging.
    ''' </summary>
    Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim deadline = Now.AddSeconds(10)
        Do Until condition() Or Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.True(condition())
    End Sub

    Shared Sub Pump()
        ' Pumps for a fixed 300 ms, for checks that nothing changes.
        Dim deadline = Now.AddMilliseconds(300)
        Do While Now < deadline
            Application.DoEvents()
        Loop
    End Sub

    ' Runs answer on the next modal dialog, from a timer that ticks inside the dialog's loop.
    Shared Sub Answer(answer As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim top = Application.OpenForms(Application.OpenForms.Count - 1)
                               ' The dialog may not be open yet on this tick; the timer keeps
                               ' ticking until a modal form is on top.
                               If Not top.Modal Then Return
                               ' The timer stops before answering, so it answers only one dialog.
                               t.Stop()
                               answer(top)
                           End Sub
        t.Start()
    End Sub

    ' Opens a dialog from the menu and answers OK once choose has set what the user picks in it.
    Shared Sub Pick(item As ToolStripMenuItem, choose As Action)
        Answer(Sub(dialog)
                   choose()
                   Press(dialog, "OK")
               End Sub)
        ' Answer is armed first because PerformClick blocks until the dialog closes.
        item.PerformClick()
    End Sub

    Shared Sub PickFont(item As ToolStripMenuItem, dialog As FontDialog)
        Pick(item, Sub()
                       ' Paired with AssertPicked, which expects this size 14 and blue, plus red
                       ' from the colour dialog.
                       dialog.Font = New Font(SystemFonts.DefaultFont.FontFamily, 14)
                       dialog.Color = Color.Blue
                   End Sub)
    End Sub

    Shared Sub AssertPicked(back As Color, fore As Color, font As Font)
        Assert.Equal({Color.Red, Color.Blue}, {back, fore})
        Assert.Equal(14, font.Size)
    End Sub

    ''' <summary>
    ''' Depth-first through child controls; returns the first match, or Nothing.
    ''' </summary>
    Shared Function Find(parent As Control, fits As Func(Of Control, Boolean)) As Control
        For Each c As Control In parent.Controls
            If fits(c) Then Return c
            Dim inner = Find(c, fits)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Shared Sub Press(parent As Control, caption As String)
        ' If no button has that caption, PerformClick is called on Nothing and the test fails with
        ' NullReferenceException.
        CType(Find(parent, Function(c) TypeOf c Is Button And c.Text = caption), Button).PerformClick()
    End Sub

    <Fact>
    Sub StartStatusTellsLoggerAndFile()
        Program().Show()
        Assert.Equal("Not connected to Logger32", Program().Label4.Text)
        Program().Close()
        Start()
        Assert.Equal("File not loaded", Program().Label4.Text)
        Program().Close()
        UseList("W1AW")
        Program().Show()
        Assert.Equal(IO.Path.GetFileName(list) & " loaded", Program().Label4.Text)
    End Sub

    <Fact>
    Sub ConnectsOnTheFirstName()
        ' Expected sequence: connect request with the program's handle, then message 2 with the
        ' call box handle, then message 3 with lParam 1.
        Start()
        Assert.Equal("Connected to Logger32 using RegisteredWindowsMessage: Logger32 1", Program().Label2.Text)
        Assert.Matches("^Logger32 1: 1, \d+\|Logger32 1: 2, \d+\|Logger32 1: 3, 1$", Logged())
    End Sub

    <Fact>
    Sub LoggerOpenedLaterIsFoundByTheNextSearch()
        ' The program opens first and finds no logger, so its timer's next search must find the
        ' window opened afterwards.
        Program().Show()
        logger = New Logger32.Logger32
        logger.Show()
        WaitFor(Function() Connected)
    End Sub

    <Fact>
    Sub RejectedNamesAreRetriedUpToTheFifth()
        ' Names 1 and 2 are rejected (Val("2") > 2 is False), so "Logger32 3" is the first name
        ' accepted.
        Start(2)
        Assert.Equal("Connected to Logger32 using RegisteredWindowsMessage: Logger32 3", Program().Label2.Text)
        Program().Close()
        logger.Close()
        Dim box As String = Nothing
        ' Armed before Start, because the dialog opens during Start's wait.
        Answer(Sub(dialog)
                   box = dialog.Text
                   dialog.Close()
               End Sub)
        ' All five names are rejected: the program gives up after the fifth and shows a "Too busy"
        ' dialog.
        Start(5)
        Assert.Equal("Too busy", box)
        Assert.Equal("Failed to connect to Logger32", Program().Label2.Text)
        Assert.Contains("Logger32 5: 1,", Logged())
    End Sub

    <Fact>
    Sub LoggedCallShowsTheMatchingLines()
        ' The expected cells leave out K1ABC and the line holding "#".
        UseList("W1AW 599", "K1ABC", "W1AW # worked", "DL/W1AW")
        Start()
        LogCall("W1AW")
        WaitFor(Function() Grid().Visible)
        Assert.Equal("W1AW 599|DL/W1AW", Cells())
    End Sub

    <Fact>
    Sub CallLengthIsReadFromOneOrTwoDigitsAndOneLetterIsNotSearched()
        ' "<CALL:4>W1AW" carries a one-digit length and "<CALL:10>VE3/W1AW/P" a two-digit one.
        UseList("W1AW", "VE3/W1AW/P")
        Start()
        LogCall("W1AW")
        WaitFor(Function() Cells() = "W1AW|VE3/W1AW/P")
        LogCall("VE3/W1AW/P")
        WaitFor(Function() Cells() = "VE3/W1AW/P")
        ' A one-letter call causes no search, so after pumping the grid still shows the previous
        ' result.
        LogCall("W")
        Pump()
        Assert.Equal("VE3/W1AW/P", Cells())
    End Sub

    <Fact>
    Sub MatchesFillColumnByColumnUpToThirty()
        ' 31 calls, all containing "K1": i=1 gives "K1@B" and i=26 gives "K1AA". Only the first 30
        ' fit the grid's 3×10 cells.
        UseList((From i In Enumerable.Range(1, 31) Select "K1" & Chr(64 + i \ 26) & Chr(65 + i Mod 26)).ToArray())
        Start()
        LogCall("K1")
        WaitFor(Function() Grid().Visible)
        Assert.Equal(String.Join("|", From i In Enumerable.Range(1, 30) Select "K1" & Chr(64 + i \ 26) & Chr(65 + i Mod 26)), Cells())
    End Sub

    <Fact>
    Sub EarlierMatchesAreClearedAndNoMatchOrEndOfQsoHidesTheGrid()
        UseList("W1AW", "W1AWX", "K1ABC")
        Start()
        LogCall("W1AW")
        WaitFor(Function() Grid().Visible)
        ' The cells then hold only K1ABC, so the earlier W1AW matches were cleared.
        LogCall("K1ABC")
        WaitFor(Function() Cells() = "K1ABC")
        LogCall("JA1XYZ")
        WaitFor(Function() Not Grid().Visible)
        LogCall("K1ABC")
        WaitFor(Function() Grid().Visible)
        ' End QSO writes "<EOR>", which must hide the grid like a call with no match.
        Press(logger, "End QSO")
        WaitFor(Function() Not Grid().Visible)
    End Sub

    <Fact>
    Sub WithoutAListTheCallIsNotSearched()
        Start()
        LogCall("W1AW")
        ' With no list chosen, the call only changes the status.
        WaitFor(Function() Program().Label4.Text = "File not selected")
        ' A list moved away after it was chosen.
        Program().Close()
        UseList("W1AW")
        IO.File.Delete(list)
        ' The flag is reset so the wait sees the new form connect, not the old form's state.
        Connected = False
        Program().Show()
        WaitFor(Function() Connected)
        LogCall("W1AW")
        WaitFor(Function() Program().Label4.Text = IO.Path.GetFileName(list) & " not found")
    End Sub

    <Fact>
    Sub SelectFileShowsAndKeepsTheList()
        IO.File.WriteAllText(list, "W1AW")
        Program().Show()
        Answer(Sub(dialog)
                   ' The control still showing OpenFileDialog1 is given the list's path before
                   ' Open is pressed.
                   Find(dialog, Function(c) c.Text = "OpenFileDialog1").Text = list
                   Press(dialog, "Open")
               End Sub)
        Program().SelectFileToolStripMenuItem.PerformClick()
        Assert.Equal(IO.Path.GetFileName(list) & " selected", Program().Label4.Text)
        Program().Close()
        ' Closing the program must have saved the chosen path.
        Assert.Equal(list, Settings.FilaName)
    End Sub

    <Fact>
    Sub SendReplacesTheLoggersText()
        Start()
        ' The logger's text box handle arrives only in its reply to message 3, so Send must wait
        ' for it.
        WaitFor(Function() Logger32TextBoxhWnd <> IntPtr.Zero)
        Program().sndText.Text = "599 TU"
        Program().Command1.PerformClick()
        ' SendMessage sets the text at once, so no wait is needed.
        Assert.Equal("599 TU", logger.TextBox.Text)
    End Sub

    <Fact>
    Sub EmptyTextIsNotSent()
        Start()
        WaitFor(Function() Logger32TextBoxhWnd <> IntPtr.Zero)
        logger.TextBox.Text = "QRZ?"
        ' sndText is empty on a new form, so the logger's text must stay.
        Program().Command1.PerformClick()
        Assert.Equal("QRZ?", logger.TextBox.Text)
    End Sub

    <Fact>
    Sub RadioButtonsPostTheirCommands()
        Start()
        For Each button In {Program().Command2, Program().Command5, Program().Command3, Program().Command4}
            button.PerformClick()
        Next
        ' The four clicks must together post these six commands in this order, at the end of the
        ' log.
        WaitFor(Function() Logged().EndsWith("|Logger32 1: 25, 1|Logger32 1: 26, 1|Logger32 1: 25, 0|Logger32 1: 26, 0|Logger32 1: 12, 0|Logger32 1: 11, 0"))
    End Sub

    <Fact>
    Sub Event105IsShown()
        Start()
        ' Posts EventBox's 105 as wParam with the message number the logger accepted.
        Press(logger, "Post")
        WaitFor(Function() Program().Label3.Text = "Received message 105")
    End Sub

    <Fact>
    Sub ExitStopsTheLoggersEventsAndSavesTheSettings()
        UseList("W1AW")
        Start()
        ' Cleared so the next assert shows that Exit writes the path back from the program's own
        ' state.
        Settings.FilaName = ""
        ' Kept now, because after Exit Grid() would return a new form.
        Dim openGrid = Grid()
        Program().ExitToolStripMenuItem.PerformClick()
        ' Exit posts command 4, which stops the logger's events.
        Assert.EndsWith("|Logger32 1: 4, 0", Logged())
        Assert.Equal(list, Settings.FilaName)
        Assert.True(openGrid.IsDisposed)
    End Sub

    <Fact>
    Sub SizeIsClampedAtBothEnds()
        Program().Show()
        Program().Size = New Size(500, 10)
        ' Sizes are clamped to widths 200–300 and heights 60–100: 500×10 becomes 300×60, and
        ' Label4 follows at 300×20.
        Assert.Equal(New Size(300, 60), Program().Size)
        Assert.Equal(New Size(300, 20), Program().Label4.Size)
        Program().Size = New Size(100, 500)
        Assert.Equal(New Size(200, 100), Program().Size)
    End Sub

    <Fact>
    Sub StatusBarAppearanceIsKept()
        Program().Show()
        Pick(Program().BackcolorToolStripMenuItem, Sub() Program().ColorDialog1.Color = Color.Red)
        PickFont(Program().FontToolStripMenuItem, Program().FontDialog1)
        Program().Close()
        ' The reopened form must load the picked colours and font from the settings.
        Program().Show()
        AssertPicked(Program().Label4.BackColor, Program().Label4.ForeColor, Program().Label4.Font)
    End Sub

    <Fact>
    Sub GridTitlebarAppearanceIsKept()
        Program().Show()
        Pick(Program().BackcolorToolStripMenuItem2, Sub() Program().ColorDialog3.Color = Color.Red)
        PickFont(Program().FontToolStripMenuItem2, Program().FontDialog3)
        Program().Close()
        Program().Show()
        AssertPicked(Grid().Label1.BackColor, Grid().Label1.ForeColor, Grid().Label1.Font)
    End Sub

    <Fact>
    Sub GridAppearanceIsKeptAndRowsFollowTheFont()
        Program().Show()
        Dim rowHeight = Grid().DataGridView1.Rows(0).Height
        Pick(Program().BackcolorToolStripMenuItem1, Sub() Program().ColorDialog2.Color = Color.Red)
        PickFont(Program().FontToolStripMenuItem1, Program().FontDialog2)
        Assert.True(Grid().DataGridView1.Rows(0).Height > rowHeight)
        ' Grid height = title label + ten rows + 5.
        Assert.Equal(Grid().Label1.Height + Grid().DataGridView1.Rows(0).Height * 10 + 5, Grid().Height)
        Program().Close()
        Program().Show()
        With Grid().DataGridView1.RowsDefaultCellStyle
            AssertPicked(.BackColor, .ForeColor, .Font)
        End With
    End Sub

    <Fact>
    Sub ColumnWidthsActAsRadioItemsAndAreKept()
        Program().Show()
        Program().NarrowToolStripMenuItem.PerformClick()
        Assert.Equal({False, False, True}, {Program().WideToolStripMenuItem.Checked, Program().MiddleToolStripMenuItem.Checked, Program().NarrowToolStripMenuItem.Checked})
        ' Narrow makes the grid 245 wide.
        Assert.Equal(245, Grid().Width)
        Program().WideToolStripMenuItem.PerformClick()
        Assert.False(Program().NarrowToolStripMenuItem.Checked)
        ' Clicking the checked Wide item a second time unchecks it, leaving no width checked and
        ' the grid 335 wide.
        Program().WideToolStripMenuItem.PerformClick()
        Assert.False(Program().WideToolStripMenuItem.Checked)
        Assert.Equal(335, Grid().Width)
        Program().WideToolStripMenuItem.PerformClick()
        Program().Close()
        Program().Show()
        Assert.Equal({True, False, False}, {Program().WideToolStripMenuItem.Checked, Program().MiddleToolStripMenuItem.Checked, Program().NarrowToolStripMenuItem.Checked})
        ' Wide gives three 110 columns in a 330-wide grid view.
        Assert.Equal({110, 110, 110, 330}, {Grid().DataGridView1.Columns(0).Width, Grid().DataGridView1.Columns(1).Width, Grid().DataGridView1.Columns(2).Width, Grid().DataGridView1.Width})
    End Sub

    <Fact>
    Sub GridLinesToggleAndAreKept()
        ' Set before Show so the form opens with grid lines on.
        Settings.ShowGridLine = True
        Program().Show()
        Assert.Equal(DataGridViewCellBorderStyle.Single, Grid().DataGridView1.CellBorderStyle)
        Program().ShowGridLineToolStripMenuItem.PerformClick()
        Program().Close()
        Program().Show()
        Assert.Equal(DataGridViewCellBorderStyle.None, Grid().DataGridView1.CellBorderStyle)
        ' The toggle takes effect at once, without reopening.
        Program().ShowGridLineToolStripMenuItem.PerformClick()
        Assert.Equal(DataGridViewCellBorderStyle.Single, Grid().DataGridView1.CellBorderStyle)
    End Sub
End Class
