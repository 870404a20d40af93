' Drives one tab that subtracts CSV data and the license screen of the main form. RunSubtract
' checks the C3 controls, copies their values into a new CsvSubtractor held in _csvSubtractor, and
' calls Run. ResetSubtract puts the same controls back to their defaults. The combo handlers keep
' the escape lists and the custom text boxes in step with the enclosure, delimiter and comment
' choices. The license methods read and change the shared AppUtils._registration object and then
' redraw the license tab and the window title from it. ActivateLicense must call ResetState before
' it sets LicenseContent and decodes it.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Events"

    ''' <summary>
    ''' Checks the inputs one at a time. At the first failure it shows a message and returns, with
    ''' nothing changed. After all checks pass it disables the tab's controls, replaces
    ''' _csvSubtractor with a new instance, copies every setting into it and calls Run. This method
    ''' never turns the disabled controls back on.
    ''' </summary>
    Private Sub RunSubtract()

        ' Run basic input checks here

        If dgvC3Files.Rows.Count <= 0 Then
            ' The wording of the message depends on cboC3TargetFileType: index 0 gets one string
            ' and any other index gets another. Each later check uses the same pattern.
            If cboC3TargetFileType.SelectedIndex = 0 Then
                MsgBox(StringLookup.GetString2(-871726280), MsgBoxStyle.Information, AppUtils._appTitle)
            Else
                MsgBox(StringLookup.GetString2(-871726117), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
            Exit Sub
        End If

        ' File.Exists returns False for an empty path, so a blank box also fails here. The text is
        ' checked as typed, but SourcePath is later set from a trimmed copy.
        If System.IO.File.Exists(txtC3SubtractCsvFilePath.Text) = False Then
            If cboC3TargetFileType.SelectedIndex = 0 Then
                MsgBox(StringLookup.GetString2(-871721652), MsgBoxStyle.Information, AppUtils._appTitle)
            Else
                MsgBox(StringLookup.GetString2(-871721608), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
            txtC3SubtractCsvFilePath.Focus()
            Exit Sub
        End If

        ' LineBreakText is copied below only for the Specified line break, so an empty box is
        ' rejected up front.
        If cboC3Linefeed.SelectedIndex = AppUtils.EditionKind.Custom Then
            If txtC3CustomLinefeed.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871723032), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC3CustomLinefeed.Focus()
                Exit Sub
            End If
        End If

        ' Index 5 is the entry that shows txtC3CustomDelimitChar in ToggleC3DelimiterBox, so that
        ' entry needs text.
        If cboC3DelimitChar.SelectedIndex = AppUtils.FilterKind2.Custom Then
            If txtC3CustomDelimitChar.Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC3CustomDelimitChar.Focus()
                Exit Sub
            End If
        End If

        ' Index 0 of cboC3RemoveCommentLines turns matching off. Otherwise index 4 of
        ' cboC3CommentChars needs text in txtC3CommentChars.
        If cboC3RemoveCommentLines.SelectedIndex > 0 Then
            If cboC3CommentChars.SelectedIndex = AppUtils.FilterKind.Custom Then
                If txtC3CommentChars.Text = String.Empty Then
                    MsgBox(StringLookup.GetString2(-871723126), MsgBoxStyle.Information, AppUtils._appTitle)
                    txtC3CommentChars.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Spaces, CR and LF are trimmed here, but tabs are not. If the text ends with the
        ' looked-up suffix, Substring removes exactly one character, whatever the length of that
        ' suffix.
        Dim dirJigsFolder As String = txtC3OutputFolder.Text
        dirJigsFolder = dirJigsFolder.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf)

        If dirJigsFolder.EndsWith(StringLookup.GetString2(-871701495)) = True Then
            dirJigsFolder = dirJigsFolder.Substring(0, dirJigsFolder.Length - 1)
        End If

        ' The trimmed, shortened form is used only for checks. OutputFolder is later set from the
        ' box again, trimmed of tabs as well and with no suffix removed.
        If System.IO.Directory.Exists(dirJigsFolder) = False Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        ' Stops the run if any listed input file that exists sits directly in the output folder.
        ' The test is an exact, case-sensitive string compare with Path.GetDirectoryName. Rows
        ' whose file is missing are skipped.
        For Each dgvRow As DataGridViewRow In dgvC3Files.Rows
            If File.Exists(dgvRow.Cells(0).Value.ToString) = True Then
                If dirJigsFolder = Path.GetDirectoryName(dgvRow.Cells(0).Value.ToString) Then
                    MsgBox(StringLookup.GetString2(-871721676), MsgBoxStyle.Information, AppUtils._appTitle)
                    txtC3OutputFolder.Focus()
                    txtC3OutputFolder.SelectionStart = 0
                    txtC3OutputFolder.SelectionLength = txtC3OutputFolder.Text.Length
                    Exit Sub
                End If
            End If
        Next

        ' Index 1 of cboC3RemoveRecords means only the chosen fields are used, so at least one
        ' must be in lstC3SelectedFields.
        If cboC3RemoveRecords.SelectedIndex = 1 Then
            If lstC3SelectedFields.Items.Count <= 0 Then
                MsgBox(StringLookup.GetString2(-871721567), MsgBoxStyle.Information, AppUtils._appTitle)
                Exit Sub
            End If
        End If

        ' These controls stay disabled when this method returns. Turning them back on is not done
        ' anywhere in this method.
        pnlC3CsvSubtractTocsv.Enabled = False
        lbrMain.Enabled = False
        cmdConsoleRun.Enabled = False
        cmdConsoleResetAll.Enabled = False

        ' Any earlier instance is only released by reference. Nothing is cancelled or disposed
        ' before it is replaced.
        If Not _csvSubtractor Is Nothing Then
            _csvSubtractor = Nothing
        End If

        _csvSubtractor = New CsvSubtractor

        _csvSubtractor.InputFiles.Clear()

        ' A path listed twice in the grid is added once. Contains compares whole strings exactly,
        ' so two spellings of the same file both get in.
        For Each dgvRow As DataGridViewRow In dgvC3Files.Rows
            If Not _csvSubtractor.InputFiles.Contains(dgvRow.Cells(0).Value.ToString) = True Then
                _csvSubtractor.InputFiles.Add(dgvRow.Cells(0).Value.ToString)
            End If
        Next

        _csvSubtractor.SourcePath = txtC3SubtractCsvFilePath.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
        ' The combo index is cast straight to the enum. The item order in cboC3Linefeed must
        ' therefore match the EditionKind values. The same rule holds for the delimiter,
        ' qualifier, escape and comment casts below.
        _csvSubtractor.LineBreakChoice = CType(cboC3Linefeed.SelectedIndex, AppUtils.EditionKind)

        If _csvSubtractor.LineBreakChoice = AppUtils.EditionKind.Specified Then
            _csvSubtractor.LineBreakText = txtC3CustomLinefeed.Text
        End If

        ' With the box unchecked the mode is None. With it checked, index 0 gives Primary and any
        ' other index gives Secondary.
        If chkC3Header.Checked = True Then
            If cboC3Header.SelectedIndex = 0 Then
                _csvSubtractor.HeaderMode = AppUtils.DataSpec.Primary
            Else
                _csvSubtractor.HeaderMode = AppUtils.DataSpec.Secondary
            End If
        Else
            _csvSubtractor.HeaderMode = AppUtils.DataSpec.None
        End If

        _csvSubtractor.DelimiterChoice = CType(cboC3DelimitChar.SelectedIndex, AppUtils.FilterKind2)

        ' DelimiterText is copied only for the CustomText choice. For every other choice the new
        ' instance keeps its own value.
        If _csvSubtractor.DelimiterChoice = AppUtils.FilterKind2.CustomText Then
            _csvSubtractor.DelimiterText = txtC3CustomDelimitChar.Text
        End If

        _csvSubtractor.QualifierChoice = CType(cboC3FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind)
        _csvSubtractor.EscapeChoice = CType(cboC3EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind)

        ' Index 0 of the escape combo picks one of two strings, depending on whether the qualifier
        ' is First. Any other index picks a third string. This follows the layout built by
        ' RebuildC3EscapeItems, where only item 0 changes with the enclosure choice.
        If cboC3EscapeEnclosureChar.SelectedIndex = 0 Then
            If _csvSubtractor.QualifierChoice = AppUtils.ScopeKind.First Then
                _csvSubtractor.Escape = StringLookup.GetString2(-871701432)
            Else
                _csvSubtractor.Escape = StringLookup.GetString2(-871701416)
            End If
        Else
            _csvSubtractor.Escape = StringLookup.GetString2(-871701495)
        End If

        ' Comment removal off clears CommentText. For kinds other than Custom, CommentText keeps
        ' whatever the new instance holds.
        If cboC3RemoveCommentLines.SelectedIndex = 0 Then
            _csvSubtractor.CommentChoice = AppUtils.FilterKind.None
            _csvSubtractor.CommentText = String.Empty
        Else
            _csvSubtractor.CommentChoice = CType(cboC3CommentChars.SelectedIndex, AppUtils.FilterKind)
            If _csvSubtractor.CommentChoice = AppUtils.FilterKind.Custom Then
                _csvSubtractor.CommentText = txtC3CommentChars.Text
            End If
        End If

        ' In both branches, index 0 means ListMode.All with an empty FilterItems. With a header,
        ' the selected names are copied as they are. Without a header, each item first has one
        ' looked-up substring replaced before it is added.
        If _csvSubtractor.HeaderMode = AppUtils.DataSpec.Secondary Or _csvSubtractor.HeaderMode = AppUtils.DataSpec.Primary Then
            If cboC3RemoveRecords.SelectedIndex = 0 Then
                _csvSubtractor.FilterMode = CsvSubtractor.ListMode.All
                _csvSubtractor.FilterItems.Clear()
            Else
                _csvSubtractor.FilterMode = CsvSubtractor.ListMode.Selected
                _csvSubtractor.FilterItems.Clear()
                For Each sItem As String In lstC3SelectedFields.Items
                    _csvSubtractor.FilterItems.Add(sItem)
                Next
            End If
        ElseIf cboC3RemoveRecords.SelectedIndex = 0 Then
            _csvSubtractor.FilterMode = CsvSubtractor.ListMode.All
            _csvSubtractor.FilterItems.Clear()
        Else
            _csvSubtractor.FilterMode = CsvSubtractor.ListMode.Selected
            _csvSubtractor.FilterItems.Clear()
            For Each sItem As String In lstC3SelectedFields.Items
                ' Assigning to sItem changes only the loop copy. The item in the list box keeps
                ' its original text.
                sItem = sItem.Replace(StringLookup.GetString2(-871721395), StringLookup.GetString2(-871701505))
                _csvSubtractor.FilterItems.Add(sItem)
            Next
        End If

        _csvSubtractor.OutputFolder = txtC3OutputFolder.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)

        ' When slot A's Edition is None, slot A takes slot C's Edition and LicenseText, and slot B
        ' takes slot C's Edition.
        If AppUtils._registrationSlotA.Edition = AppUtils.LicenseStatus.None Then
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotA.LicenseText = AppUtils._registrationSlotC.LicenseText
            AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotA.LicenseText = AppUtils._registrationSlotC.LicenseText
        End If

        ' When the Edition values of slots C and D are equal, slots A and B take slot C's Edition,
        ' and slot B also takes slot C's KeyIndex.
        If AppUtils._registrationSlotC.Edition = AppUtils._registrationSlotD.Edition Then
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotB.KeyIndex = AppUtils._registrationSlotC.KeyIndex
            AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotC.Edition
        End If

        ' The summary box appears only when the registration Edition is None. It is modal, so Run
        ' does not start until the user closes it.
        If AppUtils._registration.Edition = AppUtils.LicenseStatus.None Then
            MsgBox(_csvSubtractor.GetSummary(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If

        ' Every property above must be set before this call. Run reads the instance exactly as it
        ' was filled in.
        _csvSubtractor.Run()

    End Sub

    ''' <summary>
    ''' Rebuilds the escape list so that its first item's wording follows the enclosure choice: one
    ''' text for index 0, another for any other index. The second item is always the same.
    ''' </summary>
    Private Sub RebuildE1EscapeItems(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboE1FieldEnclosureChar.SelectedIndexChanged

        ' Items.Clear resets SelectedIndex to -1, so the old index is saved first and restored
        ' after the two items are added. A saved -1 leaves nothing selected.
        Dim CurSel As Integer = cboE1EscapeEnclosureChar.SelectedIndex
        cboE1EscapeEnclosureChar.Items.Clear()

        If cboE1FieldEnclosureChar.SelectedIndex = 0 Then
            cboE1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        Else
            cboE1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        End If

        cboE1EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboE1EscapeEnclosureChar.SelectedIndex = CurSel

    End Sub

    ''' <summary>
    ''' Same rebuild as RebuildE1EscapeItems, driven by cboE2FieldEnclosureChar.
    ''' </summary>
    Private Sub RebuildE2EscapeItems(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboE2FieldEnclosureChar.SelectedIndexChanged

        Dim CurSel As Integer = cboE2EscapeEnclosureChar.SelectedIndex
        cboE2EscapeEnclosureChar.Items.Clear()

        If cboE2FieldEnclosureChar.SelectedIndex = 0 Then
            cboE2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        Else
            cboE2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        End If

        cboE2EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboE2EscapeEnclosureChar.SelectedIndex = CurSel

    End Sub

    ''' <summary>
    ''' Runs only after the Yes/No prompt is answered Yes. It sets the C3 controls back to index 0
    ''' or empty text and clears the lists and the console. An existing _csvSubtractor keeps its
    ''' instance and only has its results cleared.
    ''' </summary>
    Private Sub ResetSubtract()

        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            chkC3SubFolders.Checked = False
            cboC3TargetFileType.SelectedIndex = 0
            txtC3OutputFolder.Clear()
            txtC3SubtractCsvFilePath.Clear()
            chkC3Header.Checked = False
            cboC3Header.SelectedIndex = 0
            cboC3FieldEnclosureChar.SelectedIndex = 0
            cboC3EscapeEnclosureChar.SelectedIndex = 0
            ' When the index actually changes, this raises ToggleC3DelimiterBox. That handler
            ' hides the custom box and reloads the fields through LoadC3Fields before ClearC3Lists
            ' runs.
            cboC3DelimitChar.SelectedIndex = 0
            txtC3CustomDelimitChar.Clear()
            cboC3Linefeed.SelectedIndex = 0
            cboC3RemoveCommentLines.SelectedIndex = 0
            cboC3CommentChars.SelectedIndex = 0
            txtC3CommentChars.Clear()
            Call ClearC3Lists(Nothing, Nothing)
            txtConsoleDisplay.Clear()

            If Not _csvSubtractor Is Nothing Then
                _csvSubtractor.ClearResults()
            End If

            DoStatusText(StringLookup.GetString2(-871710913))
        End If

    End Sub

    ''' <summary>
    ''' Shows the custom delimiter box only for the Custom entry, without clearing its text. On
    ''' every change it then reloads the field list through LoadC3Fields.
    ''' </summary>
    Private Sub ToggleC3DelimiterBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboC3DelimitChar.SelectedIndexChanged

        If cboC3DelimitChar.SelectedIndex = AppUtils.FilterKind2.Custom Then
            txtC3CustomDelimitChar.Visible = True
            txtC3CustomDelimitChar.Focus()
        Else
            txtC3CustomDelimitChar.Visible = False
        End If

        Call LoadC3Fields(Nothing, Nothing)

    End Sub

    ''' <summary>
    ''' Turns the result of ValidateLicenseFile into the form's state. Corrupt shows its messages
    ''' and ends the program. Expired shows the date range and sets Edition to None and Tier to
    ''' Expired. Success only refreshes the title. Any other result sets Edition to None and Tier to
    ''' Normal.
    ''' </summary>
    Private Sub CheckLicenseStatus()

        Dim sDetail As String
        Dim eResult As AppUtils.ResultCode = AppUtils._registration.ValidateLicenseFile()

        If eResult = AppUtils.ResultCode.LicenseCorrupt Then

            Me.Visible = False

            sDetail = String.Empty

            ' The resource text is shown only if it could be read. The second message is always
            ' shown.
            If AppUtils.ReadResourceText(StringLookup.GetString2(-871721391), sDetail) = AppUtils.ResultCode.Success Then
                MsgBox(sDetail, MsgBoxStyle.Exclamation, AppUtils._appTitle)
            End If

            ' The End statement that follows stops the process at once. Form closing events do not
            ' run and later code in this method is never reached.
            MsgBox(StringLookup.GetString2(-871721368), MsgBoxStyle.Exclamation, AppUtils._appTitle)
            End

        ElseIf eResult = AppUtils.ResultCode.LicenseExpired Then
            MsgBox(StringLookup.GetString2(-871721459) & AppUtils._registration.StartDate.ToString(StringLookup.GetString2(-871721420)) & StringLookup.GetString2(-871721275) & AppUtils._registration.EndDate.ToString(StringLookup.GetString2(-871721420)) & StringLookup.GetString2(-871721272), MsgBoxStyle.Exclamation, AppUtils._appTitle)
            AppUtils._registration.Edition = AppUtils.LicenseStatus.None
            AppUtils._registration.Tier = AppUtils.LicenseMode.Expired
            ShowTitleWithLicenseDetail()

        ElseIf eResult = AppUtils.ResultCode.Success Then
            ShowTitleWithLicenseDetail()

        Else
            AppUtils._registration.Edition = AppUtils.LicenseStatus.None
            AppUtils._registration.Tier = AppUtils.LicenseMode.Normal
            ShowTitleWithLicenseDetail()
        End If

    End Sub

    ''' <summary>
    ''' Passes _defaultSection to Process.Start, which hands it to the shell, only when it is not
    ''' empty. Any exception from the launch is ignored.
    ''' </summary>
    Private Sub OpenUrl(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLicPurchase.Click

        If Not AppUtils._defaultSection = String.Empty Then
            Try
                Call System.Diagnostics.Process.Start(AppUtils._defaultSection)
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Clipboard.SetText throws for an empty string, so an empty ID leaves the clipboard cleared.
    ''' That exception is swallowed, as are any other clipboard errors.
    ''' </summary>
    Private Sub CopyTextToClipboard(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLicCopyPcId.Click

        Dim sTextToCopy As String = txtLicPcIdEnc.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf)

        Try
            Call Clipboard.Clear()
            Call Clipboard.SetText(sTextToCopy)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' An empty key, after trimming, is ignored. ResetState runs first so no fields from an earlier
    ''' license remain before the new content is decoded. What happens next depends on the result of
    ''' DecodeAndParseLicense.
    ''' </summary>
    Private Sub ActivateLicense(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLicInstallKey.Click

        If Me.txtLicKey.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab) = String.Empty Then
            Exit Sub
        End If

        AppUtils._registration.ResetState()

        AppUtils._registration.LicenseContent = Me.txtLicKey.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)

        Dim VerifyKeyAndData As AppUtils.ResultCode = AppUtils._registration.DecodeAndParseLicense(True)

        ' If the resource text cannot be read, this branch shows nothing at all.
        If VerifyKeyAndData = AppUtils.ResultCode.LicenseCorrupt Then
            Dim sDetail As String = String.Empty
            If AppUtils.ReadResourceText(StringLookup.GetString2(-871721391), sDetail) = AppUtils.ResultCode.Success Then
                MsgBox(sDetail, MsgBoxStyle.Exclamation, AppUtils._appTitle)
                Exit Sub
            End If

        ElseIf VerifyKeyAndData = AppUtils.ResultCode.LicenseExpired Then
            ' After the message, both dates are set to Date.MinValue, so the date range from the
            ' rejected key is not kept.
            Dim sTextToWrite As String = StringLookup.GetString2(-871721231) + AppUtils._registration.StartDate.ToString(StringLookup.GetString2(-871721420)) + StringLookup.GetString2(-871721275) + AppUtils._registration.EndDate.ToString(StringLookup.GetString2(-871721420)) + StringLookup.GetString2(-871702192)
            MsgBox(sTextToWrite, MsgBoxStyle.OkOnly, AppUtils._appTitle)
            AppUtils._registration.StartDate = Date.MinValue
            AppUtils._registration.EndDate = Date.MinValue

        ElseIf VerifyKeyAndData = AppUtils.ResultCode.Success Then

            ' Key valid, files written.
            AppUtils._registration.WriteLicenseFile()
            ' Runs after WriteLicenseFile, so the view and title show the newly installed Edition.
            RefreshLicenseView()
            MsgBox(StringLookup.GetString2(-871721320), MsgBoxStyle.OkOnly, AppUtils._appTitle)
            AppUtils.CheckFileAssociation()

            ' Dim x(1) gives two elements, indices 0 and 1. The array goes to Thread.Start as a
            ' single Object, so RunLicenseCheck must take one Object parameter. IsBackground lets
            ' the process exit while the thread is still running.
            Dim bThreadEnterArr(1) As Boolean
            bThreadEnterArr(0) = False
            bThreadEnterArr(1) = True
            Dim regThread As New System.Threading.Thread(AddressOf AppUtils.RunLicenseCheck)
            regThread.IsBackground = True
            regThread.Start(bThreadEnterArr)

        Else
            ' _retryCount is not reset in this method, so the pause grows with each failure: 2 s,
            ' then 4 s, then 6 s. Sleep runs on the UI thread, so the form is frozen for that
            ' time.
            AppUtils._retryCount += 1
            Call System.Threading.Thread.Sleep(2000 * AppUtils._retryCount)

            MsgBox(StringLookup.GetString2(-871721286), MsgBoxStyle.OkOnly, AppUtils._appTitle)

        End If

    End Sub

    ''' <summary>
    ''' After a Yes answer, clears the registration and deletes the license file under the startup
    ''' folder. Delete errors are ignored. It then puts the license tab back to its install-key
    ''' state. Unlike RefreshLicenseView's None case, it hides lblLicenseStatus.
    ''' </summary>
    Private Sub RemoveLicense(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLicDelete.Click

        If MsgBox(StringLookup.GetString2(-871721125), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppUtils._appTitle) = MsgBoxResult.Yes Then

            AppUtils._registration.ResetState()

            If File.Exists(Application.StartupPath + StringLookup.GetString2(-871696038)) Then
                Try
                    File.Delete(Application.StartupPath + StringLookup.GetString2(-871696038))
                Catch ex As Exception

                End Try

            End If

            Me.txtLicDesc.Text = StringLookup.GetString2(-871721208)
            Me.txtLicKey.ReadOnly = False
            Me.txtLicKey.Clear()

            cmdLicInstallKey.Visible = True
            Me.cmdLicDelete.Visible = False
            lblLicenseStatus.Visible = False

            ShowTitleWithLicenseDetail()
            MsgBox(StringLookup.GetString2(-871721180), MsgBoxStyle.Information, AppUtils._appTitle)

        End If

    End Sub

    ''' <summary>
    ''' Opens a subfolder of the startup folder through the shell, only if that folder exists.
    ''' Launch errors are ignored.
    ''' </summary>
    Private Sub OpenAppFolder(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLicHelp.Click

        If Directory.Exists(Application.StartupPath + StringLookup.GetString2(-871721154)) Then
            Try
                Dim FolderProcess As New ProcessStartInfo
                FolderProcess.FileName = Application.StartupPath + StringLookup.GetString2(-871721154)
                FolderProcess.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(FolderProcess)

            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets the license tab from the registration Edition. Any Edition other than the three listed
    ''' leaves those controls as they were. The machine ID box is filled only while it is empty, so
    ''' the hash is computed at most once for each form.
    ''' </summary>
    Private Sub RefreshLicenseView()

        Select Case AppUtils._registration.Edition

            Case AppUtils.LicenseStatus.None
                Me.txtLicDesc.Text = StringLookup.GetString2(-871721208)
                Me.cmdLicDelete.Visible = False
                cmdLicInstallKey.Visible = True
                lblLicenseStatus.Text = StringLookup.GetString2(-871721014)
                lblLicenseStatus.Visible = True
                Me.txtLicKey.Clear()

            Case AppUtils.LicenseStatus.Timed
                Me.txtLicDesc.Text = StringLookup.GetString2(-871721066) + AppUtils._registration.StartDate.ToString(StringLookup.GetString2(-871721420)) + StringLookup.GetString2(-871721275) + AppUtils._registration.EndDate.ToString(StringLookup.GetString2(-871721420))
                ' Hex writes KeyIndex in uppercase with no padding. For example, KeyIndex 26 adds
                ' "1A" to the end of the content.
                Me.txtLicKey.Text = AppUtils._registration.LicenseContent + Hex(AppUtils._registration.KeyIndex)
                Me.txtLicKey.ReadOnly = True
                Me.cmdLicDelete.Visible = True
                cmdLicInstallKey.Visible = False
                lblLicenseStatus.Text = StringLookup.GetString2(-871713491)
                lblLicenseStatus.Visible = True
                ShowTitleWithLicenseDetail()

            Case AppUtils.LicenseStatus.Permanent
                Me.txtLicDesc.Text = StringLookup.GetString2(-871721047)
                Me.txtLicKey.Text = AppUtils._registration.LicenseContent + Hex(AppUtils._registration.KeyIndex)
                Me.txtLicKey.ReadOnly = True
                Me.cmdLicDelete.Visible = True
                cmdLicInstallKey.Visible = False
                lblLicenseStatus.Text = StringLookup.GetString2(-871721014)
                lblLicenseStatus.Visible = True
                ShowTitleWithLicenseDetail()

        End Select

        If txtLicPcIdEnc.Text = String.Empty Then
            txtLicPcIdEnc.Text = StringLookup.GetString2(-871722943)
            ' DoEvents processes pending messages so the placeholder is painted before ComputeHash
            ' blocks. Other queued UI events can also run at this point.
            Application.DoEvents()
            txtLicPcIdEnc.Text = AppUtils._registration.ComputeHash()
        End If

    End Sub

    ''' <summary>
    ''' Builds the window title from Tier and Edition. Tier Normal picks one mode word and any other
    ''' Tier picks another. Timed adds the date range, and any other Edition uses a separate text.
    ''' </summary>
    Public Sub ShowTitleWithLicenseDetail()

        Dim sMode As String

        If AppUtils._registration.Tier = AppUtils.LicenseMode.Normal Then
            sMode = StringLookup.GetString2(-871722907)
        Else
            sMode = StringLookup.GetString2(-871722903)
        End If

        Dim ciProvider As System.Globalization.CultureInfo

        If AppUtils._registration.Edition = AppUtils.LicenseStatus.Permanent Then
            ciProvider = New System.Globalization.CultureInfo(StringLookup.GetString2(-871695876))
            ' For Permanent, both dates must equal two fixed dates parsed with a fixed culture and
            ' format. Otherwise the End statement terminates the program.
            If AppUtils._registration.StartDate = Date.ParseExact(StringLookup.GetString2(-871695979), StringLookup.GetString2(-871696000), ciProvider) And AppUtils._registration.EndDate = Date.ParseExact(StringLookup.GetString2(-871695974), StringLookup.GetString2(-871696000), ciProvider) Then
                Me.Text = AppUtils._appTitle & StringLookup.GetString2(-871723004) & AppUtils._productName & StringLookup.GetString2(-871722993) & sMode & StringLookup.GetString2(-871722991)
            Else
                End
            End If
        ElseIf AppUtils._registration.Edition = AppUtils.LicenseStatus.Timed Then
            Me.Text = AppUtils._appTitle & StringLookup.GetString2(-871723004) & AppUtils._productName & StringLookup.GetString2(-871722993) & sMode & StringLookup.GetString2(-871722802) & AppUtils._registration.StartDate.ToString(StringLookup.GetString2(-871721420)) & StringLookup.GetString2(-871721275) & AppUtils._registration.EndDate.ToString(StringLookup.GetString2(-871721420)) & StringLookup.GetString2(-871722781)
        Else
            Me.Text = AppUtils._appTitle & StringLookup.GetString2(-871723004) & AppUtils._productName & StringLookup.GetString2(-871699583) & sMode & StringLookup.GetString2(-871722875)
        End If

    End Sub

    ''' <summary>
    ''' Same rebuild as for the E1 and E2 lists. RunSubtract's choice of Escape string depends on
    ''' this item order.
    ''' </summary>
    Private Sub RebuildC3EscapeItems(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboC3FieldEnclosureChar.SelectedIndexChanged

        Dim CurSel As Integer = cboC3EscapeEnclosureChar.SelectedIndex
        cboC3EscapeEnclosureChar.Items.Clear()

        If cboC3FieldEnclosureChar.SelectedIndex = 0 Then
            cboC3EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712477))
        Else
            cboC3EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712454))
        End If

        cboC3EscapeEnclosureChar.Items.Add(StringLookup.GetString2(-871712303))
        cboC3EscapeEnclosureChar.SelectedIndex = CurSel

    End Sub

    ''' <summary>
    ''' Unlike the C3 handler, this one clears the custom box each time Custom is chosen, and it
    ''' does not reload any fields.
    ''' </summary>
    Private Sub ToggleC1DelimiterBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboC1DelimitChar.SelectedIndexChanged

        If cboC1DelimitChar.SelectedIndex = AppUtils.FilterKind2.Custom Then
            txtC1CustomDelimitChar.Clear()
            txtC1CustomDelimitChar.Visible = True
            txtC1CustomDelimitChar.Focus()
        Else
            txtC1CustomDelimitChar.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause and no body. It does nothing unless it is wired to an event somewhere
    ''' else.
    ''' </summary>
    Private Sub NoOpHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' For None, disables the removal combo and its label and hides the text box. For any other
    ''' choice they are enabled. Only Custom clears and shows the text box and focuses it.
    ''' </summary>
    Private Sub ToggleC1CommentOptions(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboC1CommentChars.SelectedIndexChanged

        If cboC1CommentChars.SelectedIndex = AppUtils.FilterKind.None Then
            cboC1RemoveCommentLines.Enabled = False
            lblC1RemoveCommentLines.Enabled = False
            txtC1CommentChars.Visible = False
        Else
            cboC1RemoveCommentLines.Enabled = True
            lblC1RemoveCommentLines.Enabled = True
            If cboC1CommentChars.SelectedIndex = AppUtils.FilterKind.Custom Then
                txtC1CommentChars.Clear()
                txtC1CommentChars.Visible = True
                txtC1CommentChars.Focus()
            Else
                txtC1CommentChars.Visible = False
            End If
        End If

    End Sub

    Private Sub ToggleC2CommentOptions(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboC2CommentChars.SelectedIndexChanged

        ' Same pattern as ToggleC1CommentOptions, driven by cboC2CommentChars.
        If cboC2CommentChars.SelectedIndex = AppUtils.FilterKind.None Then
            cboC2RemoveCommentLines.Enabled = False
            lblC2RemoveCommentLines.Enabled = False
            txtC2CommentChars.Visible = False
        Else
            cboC2RemoveCommentLines.Enabled = True
            lblC2RemoveCommentLines.Enabled = True
            If cboC2CommentChars.SelectedIndex = AppUtils.FilterKind.Custom Then
                txtC2CommentChars.Clear()
                txtC2CommentChars.Visible = True
                txtC2CommentChars.Focus()
            Else
                txtC2CommentChars.Visible = False
            End If
        End If

    End Sub

#End Region

End Class
