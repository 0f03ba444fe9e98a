''' <summary>
''' The globals that frmMain shares, and the user32 calls it talks to Logger32 with.
''' </summary>
Module modLogger32
    Public L32Msg As Integer            ' the registered message in use
    Public L32hWnd As IntPtr            ' the Logger32 window
    Public GhW As IntPtr                ' our window, posted to Logger32 as the reply address
    Public Connected As Boolean
    Public rejectRetry As Integer       ' timer interval after a rejection
    Public isLogger32There As Integer   ' timer interval while looking for the Logger32 window
    Public tBuffer As String            ' the name of the registered message in use
    Public Logger32TextBoxhWnd As IntPtr
    Public fileName As String
    Public FileTitle As String
    Public strRcvd As String
    Public strCall As String
    Public strLine As String
    Public foundFlag As Boolean
    Public x, y, n As Integer

    ' A null class name must reach user32 as a null pointer, which DllImport with CharSet.Ansi does.
    <DllImport("user32", CharSet:=CharSet.Ansi, EntryPoint:="FindWindowA")>
    Public Function FindWindow(lpClassName As String, lpWindowName As String) As IntPtr
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, EntryPoint:="RegisterWindowMessageA")>
    Public Function RegisterWindowMessage(lpString As String) As Integer
    End Function

    <DllImport("user32", EntryPoint:="PostMessageA")>
    Public Function PostMessage(hWnd As IntPtr, wMsg As Integer, wParam As Integer, lParam As IntPtr) As Integer
    End Function

    <DllImport("user32", CharSet:=CharSet.Ansi, EntryPoint:="SendMessageA")>
    Public Function SendMessage(hWnd As IntPtr, wMsg As Integer, wParam As Integer, lParam As String) As Integer
    End Function

    ''' <summary>
    ''' Looks for the Logger32 window at once and offers it the first registered message name;
    ''' while it is not there, Timer_Tick looks again every isLogger32There ms.
    ''' </summary>
    Public Sub connectToLogger32()
        frmMain.Timer.Interval = isLogger32There
        L32hWnd = FindWindow(Nothing, "Logger32")
        If L32hWnd = 0 Then
            frmMain.Timer.Enabled = True
            Exit Sub
        End If
        frmMain.Label5.BackColor = Color.LightGreen
        L32Msg = RegisterWindowMessage("Logger32 1")
        tBuffer = "Logger32 1"
        PostMessage(L32hWnd, L32Msg, 1, GhW)
    End Sub
End Module
