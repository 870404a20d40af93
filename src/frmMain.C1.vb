Partial Public Class frmMain
    Private Sub AddFilesAndRefreshView(ByVal files As String())
    End Sub
    Private Sub RunImport()
    End Sub
    Private Sub ResetImport()
    End Sub
End Class
