Partial Public Class frmMain
    Private Sub AddFilesAndRefresh(ByVal files As String())
    End Sub
    Private Sub RunFileOperation()
    End Sub
End Class
