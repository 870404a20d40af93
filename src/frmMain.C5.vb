Partial Public Class frmMain

    ''' <summary>
    ''' Same rebuild as RebuildPeriodItems, for the escape list of the CSV analysis: item 0 shows
    ''' the chosen enclosure character, and the selection is kept.
    ''' </summary>
    Private Sub RebuildEscapeItems(ByVal e As System.Object, ByVal m As System.EventArgs) Handles cboC5FieldEnclosureChar.SelectedIndexChanged

        Dim CurSel As Integer = cboC5EscapeEnclosureChar.SelectedIndex
        cboC5EscapeEnclosureChar.Items.Clear()

        If cboC5FieldEnclosureChar.SelectedIndex = 0 Then
            cboC5EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        Else
            cboC5EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        End If

        cboC5EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC5EscapeEnclosureChar.SelectedIndex = CurSel

    End Sub

End Class
