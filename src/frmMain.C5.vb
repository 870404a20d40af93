Partial Public Class frmMain

    ''' <summary>
    ''' Runs FillEscapeItems with the enclosure and escape combos each time the enclosure selection
    ''' changes.
    ''' </summary>
    Private Sub RebuildC5EscapeItems(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboC5FieldEnclosureChar.SelectedIndexChanged
        FillEscapeItems(cboC5FieldEnclosureChar, cboC5EscapeEnclosureChar)
    End Sub

End Class
