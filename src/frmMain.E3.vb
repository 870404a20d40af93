Partial Public Class frmMain
    Private Sub AddFilesAndStartChecker(ByVal files As String())
    End Sub
    Private Sub ClearLists(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
End Class
