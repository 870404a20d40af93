Imports System.IO

Partial Public Class frmMain

    ''' <summary>
    ''' Its signature matches DoF1FileDone, so Invoke can call that method again on the UI thread
    ''' with the same two paths.
    ''' </summary>
    Private Delegate Sub FileDoneInvoker(ByVal oldPath As String, ByVal newPath As String)

    ''' <summary>
    ''' Lists the files whatever their extension.
    ''' </summary>
    Private Sub AddFilesAndRefresh(ByVal files As String())
        ' Passes the F1 grid and its header updater to the shared AddFilesToGrid helper.
        AddFilesToGrid(files, dgvF1Files, AddressOf UpdateFileHeaderF1)
    End Sub

    ''' <summary>
    ''' Shows the inputs of the chosen operation and hides those of the others. The condition list
    ''' is filled again here when a reset has emptied it.
    ''' </summary>
    Private Sub OnOperationChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboF1Operation.SelectedIndexChanged
        ' The list is filled only when it is empty, so changing the operation again does not
        ' duplicate entries. Its order has to match FileOperator.ConditionKind, because
        ' RunFileOperation casts the selected index to that enum.
        If cboF1Condition.Items.Count = 0 Then
            cboF1Condition.Items.AddRange(New Object() {"All files", "By extension", "By name", "By date created", "By date modified", "By size"})
        End If
        ' The operation index drives the layout: 0 shows the delete warning, 1 and 2 need the
        ' output folder, and 3 renames. RunFileOperation validates inputs by the same indices.
        Dim operation As Integer = cboF1Operation.SelectedIndex
        lblF1DeleteWarning.Visible = (operation = 0)

        lblF1OutputFolder.Visible = (operation = 1 OrElse operation = 2)
        ' The box and both buttons copy the label's visibility, so the four controls always appear
        ' together.
        txtF1OutputFolder.Visible = lblF1OutputFolder.Visible
        cmdF1OutputFolderPath.Visible = lblF1OutputFolder.Visible
        cmdF1ViewOutputFolder.Visible = lblF1OutputFolder.Visible

        lblF1RenameApproach.Visible = (operation = 3)
        cboF1RenameApproach.Visible = (operation = 3)
        ' When an approach is already chosen, the rename handler runs again to restore its inputs.
        ' Otherwise every rename input is hidden, so none is left showing from an earlier rename.
        If operation = 3 AndAlso cboF1RenameApproach.SelectedIndex >= 0 Then
            OnRenameApproachChanged(Nothing, Nothing)
        Else
            lblF1Rename1.Visible = False
            txtF1Rename1.Visible = False
            chkF1RenCaseSensitive.Visible = False
            lblF1Rename2.Visible = False
            txtF1Rename2.Visible = False
            chkF1RenIncExt.Visible = False
        End If
    End Sub

    Private Sub RunFileOperation()
        ' Each check stops at the first failure with a message, so later checks can assume the
        ' earlier ones passed. Condition 0 needs no comparison choice; any higher index does.
        If dgvF1Files.Rows.Count <= 0 Then
            MsgBox("No files are processing now.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf cboF1Operation.SelectedIndex < 0 Then
            MsgBox("It is necessary to choose an operation first.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf cboF1Condition.SelectedIndex < 0 Then
            MsgBox("It is necessary to choose a condition first.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf cboF1Condition.SelectedIndex > 0 AndAlso cboF1Condition2.SelectedIndex < 0 Then
            MsgBox("It is necessary to choose how the condition compares.", MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        ElseIf txtF1Value.Visible AndAlso txtF1Value.Text.Trim = String.Empty Then
            MsgBox("It is necessary to enter the value of the condition.", MsgBoxStyle.Information, AppUtils._appTitle)
            txtF1Value.Focus()
            Exit Sub
        End If

        ' Tabs are trimmed here too. The folder checked below is the same trimmed value later
        ' given to the operator, so a pasted path with a trailing newline still works.
        Dim outputFolder As String = txtF1OutputFolder.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab)
        Select Case cboF1Operation.SelectedIndex
            Case 1, 2
                If Not Directory.Exists(outputFolder) Then
                    MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
                    Exit Sub
                End If
            Case 3
                If cboF1RenameApproach.SelectedIndex < 0 Then
                    MsgBox("It is necessary to choose how the files are renamed.", MsgBoxStyle.Information, AppUtils._appTitle)
                    Exit Sub
                ElseIf txtF1Rename1.Text = String.Empty Then
                    MsgBox("It is necessary to enter the text for renaming.", MsgBoxStyle.Information, AppUtils._appTitle)
                    txtF1Rename1.Focus()
                    Exit Sub
                End If
        End Select

        DisableForRun(pnlF1FileOperation)

        ' A new operator is built on every run, so no settings carry over from a previous run.
        _fileOperator = New FileOperator
        ' The files are copied from the grid into the operator's list before any setting is
        ' applied.
        AddListedFiles(dgvF1Files, _fileOperator.FileList)
        ' These casts depend on each combobox's item order matching the order of its enum.
        _fileOperator.Operation = CType(cboF1Operation.SelectedIndex, FileOperator.OperationKind)
        _fileOperator.Condition = CType(cboF1Condition.SelectedIndex, FileOperator.ConditionKind)
        ' The operator gets both the index and the displayed text of the comparison choice.
        _fileOperator.Choice = cboF1Condition2.SelectedIndex
        _fileOperator.ChoiceText = cboF1Condition2.Text
        _fileOperator.ValueText = txtF1Value.Text
        _fileOperator.CaseSensitive = chkF1CaseSensitive.Checked
        _fileOperator.DateValue = dtpF1DateValue.Value.Date
        _fileOperator.RenameMode = CType(cboF1RenameApproach.SelectedIndex, FileOperator.RenameKind)
        _fileOperator.RenameText = txtF1Rename1.Text
        _fileOperator.ReplaceText = txtF1Rename2.Text
        _fileOperator.RenameCaseSensitive = chkF1RenCaseSensitive.Checked
        _fileOperator.IncludeExtension = chkF1RenIncExt.Checked
        _fileOperator.OutputFolder = outputFolder
        _fileOperator.MainForm = Me

        ' An unregistered status only shows a message. The run still starts after it is dismissed.
        If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unregistered Then
            MsgBox(CsvSubtractor.DescribeFileLimit(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If

        _fileOperator.Start()
    End Sub

    ''' <summary>
    ''' The file list follows a file the operator deleted (newPath empty), moved or renamed. Called
    ''' from the operator's thread, it re-enters itself on the UI thread.
    ''' </summary>
    Public Sub DoF1FileDone(ByVal oldPath As String, ByVal newPath As String)
        If dgvF1Files.InvokeRequired Then
            ' Invoke blocks the calling thread until the grid update on the UI thread has
            ' finished.
            Me.Invoke(New FileDoneInvoker(AddressOf DoF1FileDone), New Object() {oldPath, newPath})
        Else
            For Each row As DataGridViewRow In dgvF1Files.Rows
                ' The comparison is exact and case-sensitive. Exit For stops after the first
                ' match, so the loop never goes on enumerating rows after one has been removed.
                If row.Cells(0).Value.ToString = oldPath Then
                    If newPath = String.Empty Then
                        dgvF1Files.Rows.Remove(row)
                    Else
                        row.Cells(0).Value = newPath
                    End If
                    Exit For
                End If
            Next
            ' The header is refreshed even when no row matched the old path.
            UpdateFileHeaderF1()
        End If
    End Sub

End Class
