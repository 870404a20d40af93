Partial Public Class frmMain
    Private Sub AddFilesAndStartLoader(ByVal files As String())
    End Sub
    Private Sub RunConvert()
    End Sub
    Private Sub ResetConvert()
    End Sub
End Class
