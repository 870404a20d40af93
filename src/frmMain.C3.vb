Partial Public Class frmMain
    Private Sub SelectAllItems(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub RefreshExtensionOptions(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
End Class
