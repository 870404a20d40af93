Partial Public Class frmMain
    Private Sub AddFilesAndRefreshSummary(ByVal files As String())
    End Sub
    Private Sub StartScan()
    End Sub
    Private Sub ResetForm2()
    End Sub
End Class
