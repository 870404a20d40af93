Partial Public Class frmMain
    Private Sub InitializeListBar()
    End Sub
    Private Sub DisplayErrorToggle()
    End Sub
    Private Sub SetControlsEnabled(ByVal bEnabled As Boolean)
    End Sub
End Class
