Partial Public Class frmMain

    Private Sub RebuildEscapeItems(ByVal e As System.Object, ByVal m As System.EventArgs) Handles cboC5FieldEnclosureChar.SelectedIndexChanged
        FillEscapeItems(cboC5FieldEnclosureChar, cboC5EscapeEnclosureChar)
    End Sub

End Class
