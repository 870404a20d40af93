Partial Public Class frmMain
    Private Sub RunArchive()
    End Sub
    Private Sub ResetArchive()
    End Sub
End Class
