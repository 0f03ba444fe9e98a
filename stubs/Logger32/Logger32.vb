' Stand-in for the Logger32 logging program, which this machine lacks. Its shared constructor gives
' stubs/user32 the four calls over this process's own windows; its window, titled "Logger32", plays
' the logger's side of the registered-message protocol; Main opens it and then runs the program
' (CheckCallPartial.exe) in this same process, since Mono passes no window messages between processes.
' Start: mono Logger32.exe [--reject N]  rejects the first N registered names ("Logger32 1" .. N).
Public Class Logger32
    Inherits Form

    <UnmanagedFunctionPointer(CallingConvention.Cdecl, CharSet:=CharSet.Ansi)>
    Delegate Function FindWindowCall(className As String, windowName As String) As IntPtr
    <UnmanagedFunctionPointer(CallingConvention.Cdecl, CharSet:=CharSet.Ansi)>
    Delegate Function RegisterCall(name As String) As Integer
    <UnmanagedFunctionPointer(CallingConvention.Cdecl)>
    Delegate Function PostCall(hWnd As IntPtr, msg As Integer, wParam As Integer, lParam As IntPtr) As Integer
    <UnmanagedFunctionPointer(CallingConvention.Cdecl, CharSet:=CharSet.Ansi)>
    Delegate Function SendCall(hWnd As IntPtr, msg As Integer, wParam As Integer, lParam As String) As Integer

    <DllImport("user32")>
    Shared Sub SetUser32(find As FindWindowCall, register As RegisterCall, post As PostCall, send As SendCall)
    End Sub

    Const WM_SETTEXT = 12
    ' Held here so that the collector keeps what user32 calls.
    Shared ReadOnly Calls As [Delegate]() = {New FindWindowCall(AddressOf FindWindow), New RegisterCall(AddressOf RegisterWindowMessage),
                                             New PostCall(AddressOf PostMessage), New SendCall(AddressOf SendMessage)}
    Shared ReadOnly Names As New List(Of String)
    Shared ReadOnly WndProcMethod As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance)

    Shared Sub New()
        SetUser32(Calls(0), Calls(1), Calls(2), Calls(3))
    End Sub

    ' The open window whose title fits; the class name is not looked at.
    Shared Function FindWindow(className As String, windowName As String) As IntPtr
        For Each f As Form In Application.OpenForms
            If f.Text = windowName Then Return f.Handle
        Next
        Return IntPtr.Zero
    End Function

    ' The same name gives the same number, from &HC000 up.
    Shared Function RegisterWindowMessage(name As String) As Integer
        If Not Names.Contains(name) Then Names.Add(name)
        Return &HC000 + Names.IndexOf(name)
    End Function

    Shared Function Deliver(hWnd As IntPtr, msg As Integer, wParam As Integer, lParam As IntPtr) As Integer
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return 0
        WndProcMethod.Invoke(target, {Message.Create(hWnd, msg, New IntPtr(wParam), lParam)})
        Return 1
    End Function

    ' Queued: the target's WndProc gets the message when its thread next reads its queue.
    Shared Function PostMessage(hWnd As IntPtr, msg As Integer, wParam As Integer, lParam As IntPtr) As Integer
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return 0
        target.BeginInvoke(Sub() Deliver(hWnd, msg, wParam, lParam))
        Return 1
    End Function

    ' At once; WM_SETTEXT replaces the target's text.
    Shared Function SendMessage(hWnd As IntPtr, msg As Integer, wParam As Integer, lParam As String) As Integer
        If msg <> WM_SETTEXT Then Return Deliver(hWnd, msg, wParam, IntPtr.Zero)
        Dim target = Control.FromHandle(hWnd)
        If target Is Nothing Then Return 0
        target.Text = lParam
        Return 1
    End Function

    Public ReadOnly Log As New ListBox With {.Dock = DockStyle.Fill}
    Public ReadOnly TextBox As New TextBox With {.Width = 300}
    Public ReadOnly CallBox As New TextBox
    Public ReadOnly EventBox As New TextBox With {.Text = "105"}
    Public rejectFirst As Integer
    Public program, callBoxHandle As IntPtr
    Public programMsg As Integer

    Public Sub New()
        Text = "Logger32"
        Size = New Size(340, 450)
        StartPosition = FormStartPosition.Manual
        Location = New Point(400, 100)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 100}
        bar.Controls.AddRange({CallBox, Button("Send call", Sub() WriteCall("<CALL:" & Len(CallBox.Text) & ">" & CallBox.Text)),
                               Button("End QSO", Sub() WriteCall("<EOR>")), EventBox,
                               Button("Post", Sub() If program <> IntPtr.Zero Then PostMessage(program, programMsg, Val(EventBox.Text), IntPtr.Zero)),
                               TextBox})
        Controls.Add(Log)
        Controls.Add(bar)
        AddHandler TextBox.TextChanged, Sub() Log.Items.Add("text box: " & TextBox.Text)
    End Sub

    Shared Function Button(caption As String, click As Action) As Button
        Dim b As New Button With {.Text = caption, .AutoSize = True}
        AddHandler b.Click, Sub() click()
        Return b
    End Function

    ' Writes into the box that the program gave with message 2, as Logger32 does for each QSO.
    Sub WriteCall(text As String)
        If program <> IntPtr.Zero And callBoxHandle <> IntPtr.Zero Then SendMessage(callBoxHandle, WM_SETTEXT, 0, text)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim index = m.Msg - &HC000
        If index >= 0 AndAlso index < Names.Count AndAlso Names(index).StartsWith("Logger32 ") Then
            Dim wParam = m.WParam.ToInt32()
            Log.Items.Add(Names(index) & ": " & wParam & ", " & m.LParam.ToString())
            Select Case wParam
                Case 1  ' connect: accept with 1, or reject this name with 0
                    Dim accept = Val(Names(index).Substring(9)) > rejectFirst
                    If accept Then program = m.LParam : programMsg = m.Msg
                    PostMessage(m.LParam, m.Msg, 0, New IntPtr(If(accept, 1, 0)))
                Case 2  ' the box to write logged calls into
                    callBoxHandle = m.LParam
                Case 3  ' activation info: answer with our text box
                    PostMessage(program, programMsg, 3, TextBox.Handle)
                Case 4  ' send no more events
                    program = IntPtr.Zero
            End Select
        End If
        MyBase.WndProc(m)
    End Sub

    Shared Sub Main(args As String())
        Dim logger As New Logger32
        If args.Length = 2 AndAlso args(0) = "--reject" Then logger.rejectFirst = CInt(args(1))
        logger.Show()
        AppDomain.CurrentDomain.ExecuteAssembly(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CheckCallPartial.exe"))
        If Not logger.IsDisposed Then Application.Run(logger)
    End Sub
End Class
