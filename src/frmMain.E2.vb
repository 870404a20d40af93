Partial Public Class frmMain
    Private Sub AddFilesAndStartScanner(ByVal files As String())
    End Sub
    Private Sub RunExtract()
    End Sub
    Private Sub ResetExtract()
    End Sub
End Class
