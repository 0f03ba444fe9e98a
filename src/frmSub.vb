''' <summary>
''' The form class that the tests reach as the grid of matching lines.
''' </summary>
Public Class frmSub
End Class
