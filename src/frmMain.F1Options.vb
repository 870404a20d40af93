' Drives the F1 options panel of the main form by showing, hiding and filling its controls when
' combo-box selections change or buttons are clicked. A change of condition in cboF1Condition
' rebuilds the cboF1Condition2 item list and picks which value input appears: a text box, a date
' picker or neither. A later change in cboF1Condition2 can then show or hide the text input again,
' based on the text of both combos. The rename-approach combo toggles a second rename field and
' two option checkboxes. The browse and open handlers share txtF1OutputFolder, and the browse
' dialog falls back to AppUtils._workFolder.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "ReportInvoker"
    ''' <summary>
    ''' Delegate type for a call that takes a report path and a flag that says whether to save to a
    ''' file.
    ''' </summary>
    Private Delegate Sub ReportInvoker(ByVal szReportPath As String, ByVal bSaveToFile As Boolean)
#End Region

#Region "OnConditionChanged"
    ''' <summary>
    ''' The handler takes no sender or args, which VB's relaxed delegate conversion allows for
    ''' Handles. A SelectedIndex of -1 or above 5 matches no case, so the controls stay as they
    ''' were.
    ''' </summary>
    Private Sub OnConditionChanged() Handles cboF1Condition.SelectedIndexChanged
        Select Case cboF1Condition.SelectedIndex
            ' The condition list is hidden but not cleared, so any old items stay until another
            ' case rebuilds it.
            Case 0
                lblF1ConditionNote.Visible = False
                chkF1CaseSensitive.Checked = False
                cboF1Condition2.Visible = False
                txtF1Value.Visible = False
                chkF1CaseSensitive.Visible = False
                lblF1Value1.Visible = False
                dtpF1DateValue.Visible = False
            Case 1
                lblF1ConditionNote.Visible = False
                ' The list is cleared before adding so that picking this condition again does not
                ' repeat items. Here it gets ten entries.
                cboF1Condition2.Items.Clear()
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871720008))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734189))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734146))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734249))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734224))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734069))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734026))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734129))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734104))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733949))
                cboF1Condition2.Visible = True
                txtF1Value.Clear()
                txtF1Value.Visible = False
                chkF1CaseSensitive.Visible = False
                chkF1CaseSensitive.Checked = False
                lblF1Value1.Visible = False
                dtpF1DateValue.Visible = False
            ' Condition 2 alone shows the explanatory note together with the free-text value and
            ' its case-sensitivity box. Its two list entries use the same lookup keys as the last
            ' two entries of case 1.
            Case 2
                lblF1ConditionNote.Text = StringLookup.GetString2(-871733906)
                lblF1ConditionNote.Visible = True
                cboF1Condition2.Items.Clear()
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871734104))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733949))
                cboF1Condition2.Visible = True
                txtF1Value.Clear()
                txtF1Value.Visible = True
                chkF1CaseSensitive.Visible = True
                chkF1CaseSensitive.Checked = False
                lblF1Value1.Text = StringLookup.GetString2(-871709183)
                lblF1Value1.Visible = True
                dtpF1DateValue.Visible = False
            ' Cases 3 and 4 are identical. Each gets a five-item list, shows the date picker in
            ' place of the text box, and re-titles the value label.
            Case 3
                lblF1ConditionNote.Visible = False
                cboF1Condition2.Items.Clear()
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733983))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733822))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733782))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733880))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733839))
                cboF1Condition2.Visible = True
                txtF1Value.Clear()
                txtF1Value.Visible = False
                chkF1CaseSensitive.Visible = False
                chkF1CaseSensitive.Checked = False
                lblF1Value1.Text = StringLookup.GetString2(-871733677)
                lblF1Value1.Visible = True
                dtpF1DateValue.Visible = True
            Case 4
                lblF1ConditionNote.Visible = False
                cboF1Condition2.Items.Clear()
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733983))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733822))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733782))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733880))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733839))
                cboF1Condition2.Visible = True
                txtF1Value.Clear()
                txtF1Value.Visible = False
                chkF1CaseSensitive.Visible = False
                chkF1CaseSensitive.Checked = False
                lblF1Value1.Text = StringLookup.GetString2(-871733677)
                lblF1Value1.Visible = True
                dtpF1DateValue.Visible = True
            ' Case 5 shows the text box but leaves the case-sensitivity box hidden, with its own
            ' five-item list and label text.
            Case 5
                lblF1ConditionNote.Visible = False
                cboF1Condition2.Items.Clear()
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733650))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733738))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733565))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733521))
                cboF1Condition2.Items.Add(StringLookup.GetString2(-871733596))
                cboF1Condition2.Visible = True
                txtF1Value.Clear()
                txtF1Value.Visible = True
                chkF1CaseSensitive.Visible = False
                chkF1CaseSensitive.Checked = False
                lblF1Value1.Text = StringLookup.GetString2(-871733428)
                lblF1Value1.Visible = True
                dtpF1DateValue.Visible = False
        End Select
    End Sub
#End Region

#Region "OnRenameApproachChanged"
    ''' <summary>
    ''' The first rename label and box are shown for every index, including -1, which matches no
    ''' case below.
    ''' </summary>
    Private Sub OnRenameApproachChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboF1RenameApproach.SelectedIndexChanged
        lblF1Rename1.Visible = True
        txtF1Rename1.Visible = True
        Select Case cboF1RenameApproach.SelectedIndex
            ' Approach 0 is the only one that shows the second rename field and the
            ' case-sensitivity box. Approach 1 keeps only the include-extension box, and approach
            ' 2 hides all three extras.
            Case 0
                lblF1Rename1.Text = StringLookup.GetString2(-871709192)
                chkF1RenCaseSensitive.Visible = True
                lblF1Rename2.Visible = True
                txtF1Rename2.Visible = True
                chkF1RenIncExt.Visible = True
            Case 1
                lblF1Rename1.Text = StringLookup.GetString2(-871733408)
                chkF1RenCaseSensitive.Visible = False
                lblF1Rename2.Visible = False
                txtF1Rename2.Visible = False
                chkF1RenIncExt.Visible = True
            Case 2
                lblF1Rename1.Text = StringLookup.GetString2(-871733378)
                chkF1RenCaseSensitive.Visible = False
                lblF1Rename2.Visible = False
                txtF1Rename2.Visible = False
                chkF1RenIncExt.Visible = False
        End Select
    End Sub
#End Region

#Region "BrowseF1OutputFolder"
    Private Sub BrowseF1OutputFolder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdF1OutputFolderPath.Click
        ' This seeds the dialog's starting folder from the current text, or else from the work
        ' folder. If neither exists, fbdMain keeps whatever SelectedPath it had from an earlier
        ' use.
        If System.IO.Directory.Exists(txtF1OutputFolder.Text) Then
            fbdMain.SelectedPath = txtF1OutputFolder.Text
        ElseIf System.IO.Directory.Exists(AppUtils._workFolder) Then
            fbdMain.SelectedPath = AppUtils._workFolder
        End If
        fbdMain.ShowNewFolderButton = True
        If fbdMain.ShowDialog = DialogResult.OK Then
            ' An empty selection leaves the text box unchanged.
            If fbdMain.SelectedPath <> String.Empty Then txtF1OutputFolder.Text = fbdMain.SelectedPath
        End If
    End Sub
#End Region

#Region "OpenF1OutputFolder"
    Private Sub OpenF1OutputFolder(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdF1ViewOutputFolder.Click
        Dim psi As System.Diagnostics.ProcessStartInfo
        ' Any exception from the directory check or Process.Start is caught and ignored, so a
        ' failed launch gives no message.
        Try
            ' Spaces, CR and LF are stripped from both ends. For example, a pasted "C:\out"
            ' followed by a newline becomes "C:\out" and passes the existence check.
            Dim strPath As String = txtF1OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
            If strPath = String.Empty Then
                Exit Sub
            End If
            If System.IO.Directory.Exists(strPath) Then
                psi = New System.Diagnostics.ProcessStartInfo
                With psi
                    ' The path is trimmed again in the same way, so it matches the path that was
                    ' checked. The folder path itself is the FileName of the process that is
                    ' started.
                    .FileName = txtF1OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
                End With
                psi.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(psi)
            Else
                ' This message appears only when the trimmed path is not empty but no such
                ' directory exists.
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "OnComparisonChanged"
    ''' <summary>
    ''' The handler reacts to the item texts, not their indexes, so it depends on the wording that
    ''' the lookups return. Only the combo texts are lowered; the looked-up fragments are matched as
    ''' they are. If the condition text lacks its fragment, nothing changes.
    ''' </summary>
    Private Sub OnComparisonChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboF1Condition2.SelectedIndexChanged
        If cboF1Condition.Text.ToLower.IndexOf(StringLookup.GetString2(-871733483)) >= 0 Then
            ' When the comparison text contains its fragment, the text value input returns with
            ' the same label key as condition 2. Otherwise every value input is hidden, including
            ' the date picker.
            If cboF1Condition2.Text.ToLower.IndexOf(StringLookup.GetString2(-871733467)) >= 0 Then
                txtF1Value.Clear()
                txtF1Value.Visible = True
                lblF1Value1.Text = StringLookup.GetString2(-871709183)
                lblF1Value1.Visible = True
                chkF1CaseSensitive.Visible = True
                chkF1CaseSensitive.Checked = False
                dtpF1DateValue.Visible = False
            Else
                txtF1Value.Clear()
                txtF1Value.Visible = False
                lblF1Value1.Visible = False
                chkF1CaseSensitive.Visible = False
                chkF1CaseSensitive.Checked = False
                dtpF1DateValue.Visible = False
            End If
        End If
    End Sub
#End Region

End Class
