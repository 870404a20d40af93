Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Events"

    Private Sub SaveLicenseEntry()

        ' Run basic input checks here

        If GetDataGridView2().Rows.Count <= 0 Then
            If GetComboBox1().SelectedIndex = 0 Then
                MsgBox(StringLookup.GetString2(-871726280), MsgBoxStyle.Information, AppUtils._appTitle)
            Else
                MsgBox(StringLookup.GetString2(-871726117), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
            Exit Sub
        End If

        ' Existence is checked on the untrimmed text, but SourcePath below stores the trimmed
        ' text.
        If System.IO.File.Exists(GetTextBox2().Text) = False Then
            If GetComboBox1().SelectedIndex = 0 Then
                MsgBox(StringLookup.GetString2(-871721652), MsgBoxStyle.Information, AppUtils._appTitle)
            Else
                MsgBox(StringLookup.GetString2(-871721608), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
            GetTextBox2().Focus()
            Exit Sub
        End If

        ' CriteriaText is copied below only for the Specified criteria, so an empty box is
        ' rejected up front.
        If GetComboBox07().SelectedIndex = 4 Then
            If GetTextBox03().Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871723032), MsgBoxStyle.Information, AppUtils._appTitle)
                GetTextBox03().Focus()
                Exit Sub
            End If
        End If

        ' Index 5 is the entry that shows TextBox1 in ToggleCustomFilterBox, so that entry needs
        ' text.
        If GetComboBox2().SelectedIndex = 5 Then
            If GetTextBox1().Text = String.Empty Then
                MsgBox(StringLookup.GetString2(-871726386), MsgBoxStyle.Information, AppUtils._appTitle)
                GetTextBox1().Focus()
                Exit Sub
            End If
        End If

        ' Index 0 of ComboBox082 turns matching off. Otherwise index 4 of ComboBox092 needs text
        ' in TextBox04.
        If GetComboBox082().SelectedIndex > 0 Then
            If GetComboBox092().SelectedIndex = 4 Then
                If GetTextBox04().Text = String.Empty Then
                    MsgBox(StringLookup.GetString2(-871723126), MsgBoxStyle.Information, AppUtils._appTitle)
                    GetTextBox04().Focus()
                    Exit Sub
                End If
            End If
        End If

        Dim dirJigsFolder As String = GetTextBox05().Text
        ' Only spaces, CR and LF are trimmed here, not tabs. OutputFolder is set later from the
        ' raw text, trimmed of tabs as well, without this trailing-character removal.
        dirJigsFolder = dirJigsFolder.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf)

        ' Only a single trailing occurrence is removed before the existence check and the folder
        ' comparisons.
        If dirJigsFolder.EndsWith(StringLookup.GetString2(-871701495)) = True Then
            dirJigsFolder = dirJigsFolder.Substring(0, dirJigsFolder.Length - 1)
        End If

        If System.IO.Directory.Exists(dirJigsFolder) = False Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        ' The output folder may not be the folder of any listed input file that still exists. The
        ' comparison is an exact, case-sensitive string match. Rows whose file no longer exists
        ' are not checked.
        For Each dgvRow As DataGridViewRow In GetDataGridView2().Rows
            If File.Exists(dgvRow.Cells(0).Value.ToString) = True Then
                If dirJigsFolder = Path.GetDirectoryName(dgvRow.Cells(0).Value.ToString) Then
                    MsgBox(StringLookup.GetString2(-871721676), MsgBoxStyle.Information, AppUtils._appTitle)
                    GetTextBox05().Focus()
                    GetTextBox05().SelectionStart = 0
                    GetTextBox05().SelectionLength = GetTextBox05().Text.Length
                    Exit Sub
                End If
            End If
        Next

        ' Index 1 means only listed items are used, so an empty list is rejected.
        If GetComboBox6().SelectedIndex = 1 Then
            If GetListBox1().Items.Count <= 0 Then
                MsgBox(StringLookup.GetString2(-871721567), MsgBoxStyle.Information, AppUtils._appTitle)
                Exit Sub
            End If
        End If

        ' These controls are disabled before the run is set up and started. Nothing in this method
        ' enables them again.
        GetPanel02().Enabled = False
        CType(SideListBar(), Control).Enabled = False
        GetExportButton().Enabled = False
        GetImportButton().Enabled = False

        ' A new CsvSubtractor is made for each run, so no input list, filter items or results
        ' carry over from an earlier run.
        If Not _csvSubtractor Is Nothing Then
            _csvSubtractor = Nothing
        End If

        _csvSubtractor = New CsvSubtractor

        _csvSubtractor.InputFiles.Clear()

        For Each dgvRow As DataGridViewRow In GetDataGridView2().Rows
            ' A path listed more than once in the grid is added only once.
            If Not _csvSubtractor.InputFiles.Contains(dgvRow.Cells(0).Value.ToString) = True Then
                _csvSubtractor.InputFiles.Add(dgvRow.Cells(0).Value.ToString)
            End If
        Next

        _csvSubtractor.SourcePath = GetTextBox2().Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)
        _csvSubtractor.Criteria = CType(GetComboBox07().SelectedIndex, AppUtils.EditionKind)

        If _csvSubtractor.Criteria = AppUtils.EditionKind.Specified Then
            _csvSubtractor.CriteriaText = GetTextBox03().Text
        End If

        If GetOptionCheckBox().Checked = True Then
            If GetComboBox3().SelectedIndex = 0 Then
                _csvSubtractor.DataOption = AppUtils.DataSpec.Primary
            Else
                _csvSubtractor.DataOption = AppUtils.DataSpec.Secondary
            End If
        Else
            _csvSubtractor.DataOption = AppUtils.DataSpec.None
        End If

        _csvSubtractor.ExtensionOption = CType(GetComboBox2().SelectedIndex, AppUtils.FilterKind2)

        If _csvSubtractor.ExtensionOption = AppUtils.FilterKind2.CustomText Then
            _csvSubtractor.ExtensionText = GetTextBox1().Text
        End If

        _csvSubtractor.Scope = CType(GetComboBox11().SelectedIndex, AppUtils.ScopeKind)
        _csvSubtractor.Grouping = CType(GetComboBox102().SelectedIndex, AppUtils.GroupKind)

        ' The separator depends on grouping and scope only when grouping is at index 0. Any other
        ' grouping uses the other lookup string.
        If GetComboBox102().SelectedIndex = 0 Then
            If _csvSubtractor.Scope = AppUtils.ScopeKind.First Then
                _csvSubtractor.Separator = StringLookup.GetString2(-871701432)
            Else
                _csvSubtractor.Separator = StringLookup.GetString2(-871701416)
            End If
        Else
            _csvSubtractor.Separator = StringLookup.GetString2(-871701495)
        End If

        ' Matching off clears MatchText. For kinds other than Custom, MatchText keeps whatever the
        ' new instance holds.
        If GetComboBox082().SelectedIndex = 0 Then
            _csvSubtractor.MatchKind = AppUtils.FilterKind.None
            _csvSubtractor.MatchText = String.Empty
        Else
            _csvSubtractor.MatchKind = CType(GetComboBox092().SelectedIndex, AppUtils.FilterKind)
            If _csvSubtractor.MatchKind = AppUtils.FilterKind.Custom Then
                _csvSubtractor.MatchText = GetTextBox04().Text
            End If
        End If

        ' With a Primary or Secondary data option, list items are copied unchanged. Otherwise each
        ' item has the replacement below applied first. Both paths clear FilterItems before
        ' filling it.
        If _csvSubtractor.DataOption = AppUtils.DataSpec.Secondary Or _csvSubtractor.DataOption = AppUtils.DataSpec.Primary Then
            If GetComboBox6().SelectedIndex = 0 Then
                _csvSubtractor.FilterMode = CsvSubtractor.ListMode.All
                _csvSubtractor.FilterItems.Clear()
            Else
                _csvSubtractor.FilterMode = CsvSubtractor.ListMode.Selected
                _csvSubtractor.FilterItems.Clear()
                For Each sItem As String In GetListBox1().Items
                    _csvSubtractor.FilterItems.Add(sItem)
                Next
            End If
        ElseIf GetComboBox6().SelectedIndex = 0 Then
            _csvSubtractor.FilterMode = CsvSubtractor.ListMode.All
            _csvSubtractor.FilterItems.Clear()
        Else
            _csvSubtractor.FilterMode = CsvSubtractor.ListMode.Selected
            _csvSubtractor.FilterItems.Clear()
            For Each sItem As String In GetListBox1().Items
                sItem = sItem.Replace(StringLookup.GetString2(-871721395), StringLookup.GetString2(-871701505))
                _csvSubtractor.FilterItems.Add(sItem)
            Next
        End If

        _csvSubtractor.OutputFolder = GetTextBox05().Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)

        ' When slot A has no edition, it takes slot C's edition and text, and slot B takes slot
        ' C's edition.
        If AppUtils._registrationSlotA.Edition = AppUtils.LicenseStatus.None Then
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotA.LicenseText = AppUtils._registrationSlotC.LicenseText
            AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotA.LicenseText = AppUtils._registrationSlotC.LicenseText
        End If

        ' When slots C and D hold the same edition, A and B take C's edition and B also takes C's
        ' key index.
        If AppUtils._registrationSlotC.Edition = AppUtils._registrationSlotD.Edition Then
            AppUtils._registrationSlotA.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotC.Edition
            AppUtils._registrationSlotB.KeyIndex = AppUtils._registrationSlotC.KeyIndex
            AppUtils._registrationSlotB.Edition = AppUtils._registrationSlotC.Edition
        End If

        ' Only unlicensed runs show the summary. The box is modal, so Run starts after it is
        ' closed.
        If AppUtils._registration.Edition = AppUtils.LicenseStatus.None Then
            MsgBox(_csvSubtractor.GetSummary(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If

        _csvSubtractor.Run()

    End Sub

    ''' <summary>
    ''' The selection is saved, the two items are rebuilt and the selection is restored. This works
    ''' because the list always holds exactly two items again, so an index of -1, 0 or 1 stays
    ''' valid.
    ''' </summary>
    Private Sub RebuildPeriodItems(ByVal e As System.Object, ByVal m As System.EventArgs)

        Dim CurSel As Integer = GetComboBox4().SelectedIndex
        GetComboBox4().Items.Clear()

        If GetComboBox032().SelectedIndex = 0 Then
            GetComboBox4().Items.Add(StringLookup.GetString2(-871712477))
        Else
            GetComboBox4().Items.Add(StringLookup.GetString2(-871712454))
        End If

        GetComboBox4().Items.Add(StringLookup.GetString2(-871712303))
        GetComboBox4().SelectedIndex = CurSel

    End Sub

    ''' <summary>
    ''' Same rebuild as RebuildPeriodItems, driven by ComboBox04.
    ''' </summary>
    Private Sub RebuildUnitItems(ByVal e As System.Object, ByVal m As System.EventArgs)

        Dim CurSel As Integer = GetUnitComboBox().SelectedIndex
        GetUnitComboBox().Items.Clear()

        If GetComboBox04().SelectedIndex = 0 Then
            GetUnitComboBox().Items.Add(StringLookup.GetString2(-871712477))
        Else
            GetUnitComboBox().Items.Add(StringLookup.GetString2(-871712454))
        End If

        GetUnitComboBox().Items.Add(StringLookup.GetString2(-871712303))
        GetUnitComboBox().SelectedIndex = CurSel

    End Sub

    Private Sub ResetForm()

        ' Nothing changes unless the user answers Yes.
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            GetCheckBox5().Checked = False
            GetComboBox1().SelectedIndex = 0
            GetTextBox05().Clear()
            GetTextBox2().Clear()
            GetOptionCheckBox().Checked = False
            GetComboBox3().SelectedIndex = 0
            GetComboBox11().SelectedIndex = 0
            GetComboBox102().SelectedIndex = 0
            GetComboBox2().SelectedIndex = 0
            GetTextBox1().Clear()
            GetComboBox07().SelectedIndex = 0
            GetComboBox082().SelectedIndex = 0
            GetComboBox092().SelectedIndex = 0
            GetTextBox04().Clear()
            Call SelectAllItems(Nothing, Nothing)
            OutputTextBox().Clear()

            ' Results exist only if a run has already created the subtractor.
            If Not _csvSubtractor Is Nothing Then
                _csvSubtractor.ClearResults()
            End If

            DoStatusText(StringLookup.GetString2(-871710913))
        End If

    End Sub

    Private Sub ToggleCustomFilterBox(ByVal e As Object, ByVal m As System.EventArgs)

        If GetComboBox2().SelectedIndex = 5 Then
            GetTextBox1().Visible = True
            GetTextBox1().Focus()
        Else
            GetTextBox1().Visible = False
        End If

        Call RefreshExtensionOptions(Nothing, Nothing)

    End Sub

    Private Sub CheckLicenseStatus()

        Dim sDetail As String
        Dim eResult As AppUtils.ResultCode = AppUtils._registration.ValidateLicenseFile()

        If eResult = AppUtils.ResultCode.LicenseCorrupt Then

            ' The form is hidden first, so only the message boxes are seen before End terminates
            ' the application.
            Me.Visible = False

            sDetail = String.Empty

            ' The detail text appears only if the resource can be read. The generic message below
            ' is always shown before exit.
            If AppUtils.ReadResourceText(StringLookup.GetString2(-871721391), sDetail) = AppUtils.ResultCode.Success Then
                MsgBox(sDetail, MsgBoxStyle.Exclamation, AppUtils._appTitle)
            End If

            MsgBox(StringLookup.GetString2(-871721368), MsgBoxStyle.Exclamation, AppUtils._appTitle)
            End

        ElseIf eResult = AppUtils.ResultCode.LicenseExpired Then
            ' An expired license drops to edition None and tier Expired, so the title shows the
            ' expired mode, not the normal unlicensed one.
            MsgBox(StringLookup.GetString2(-871721459) & AppUtils._registration.StartDate.ToString(StringLookup.GetString2(-871721420)) & StringLookup.GetString2(-871721275) & AppUtils._registration.EndDate.ToString(StringLookup.GetString2(-871721420)) & StringLookup.GetString2(-871721272), MsgBoxStyle.Exclamation, AppUtils._appTitle)
            AppUtils._registration.Edition = AppUtils.LicenseStatus.None
            AppUtils._registration.Tier = AppUtils.LicenseMode.Expired
            ShowTitleWithLicenseDetail()

        ElseIf eResult = AppUtils.ResultCode.Success Then
            ShowTitleWithLicenseDetail()

        Else
            ' Every other result, including a missing license file, is treated as unlicensed with
            ' the Normal tier.
            AppUtils._registration.Edition = AppUtils.LicenseStatus.None
            AppUtils._registration.Tier = AppUtils.LicenseMode.Normal
            ShowTitleWithLicenseDetail()
        End If

    End Sub

    Private Sub OpenUrl(ByVal e As Object, ByVal m As System.EventArgs)

        ' No URL is configured when the section is empty. Start failures are ignored.
        If Not AppUtils._defaultSection = String.Empty Then
            Try
                Call System.Diagnostics.Process.Start(AppUtils._defaultSection)
            Catch ex As Exception

            End Try
        End If

    End Sub

    Private Sub CopyTextToClipboard(ByVal e As Object, ByVal m As System.EventArgs)

        Dim sTextToCopy As String = GetTextBox042().Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf)

        ' Clipboard calls can throw when another process holds the clipboard. The copy is then
        ' silently skipped.
        Try
            Call Clipboard.Clear()
            Call Clipboard.SetText(sTextToCopy)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub ActivateLicense(ByVal e As Object, ByVal m As System.EventArgs)

        ' A blank key, or one made only of whitespace, is ignored with no message.
        If Me.txtLicKey.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab) = String.Empty Then
            Exit Sub
        End If

        ' State is reset before the new key is loaded, so nothing from an earlier key survives a
        ' failed attempt.
        AppUtils._registration.ResetState()

        AppUtils._registration.LicenseContent = Me.txtLicKey.Text.Trim(" "c, Microsoft.VisualBasic.vbCr, Microsoft.VisualBasic.vbLf, Microsoft.VisualBasic.vbTab)

        Dim VerifyKeyAndData As AppUtils.ResultCode = AppUtils._registration.DecodeAndParseLicense(True)

        If VerifyKeyAndData = AppUtils.ResultCode.LicenseCorrupt Then
            ' If the detail resource cannot be read, a corrupt key shows no message at all.
            Dim sDetail As String = String.Empty
            If AppUtils.ReadResourceText(StringLookup.GetString2(-871721391), sDetail) = AppUtils.ResultCode.Success Then
                MsgBox(sDetail, MsgBoxStyle.Exclamation, AppUtils._appTitle)
                Exit Sub
            End If

        ElseIf VerifyKeyAndData = AppUtils.ResultCode.LicenseExpired Then
            Dim sTextToWrite As String = StringLookup.GetString2(-871721231) + AppUtils._registration.StartDate.ToString(StringLookup.GetString2(-871721420)) + StringLookup.GetString2(-871721275) + AppUtils._registration.EndDate.ToString(StringLookup.GetString2(-871721420)) + StringLookup.GetString2(-871702192)
            MsgBox(sTextToWrite, MsgBoxStyle.OkOnly, AppUtils._appTitle)
            ' The dates are cleared only after the message has shown them.
            AppUtils._registration.StartDate = Date.MinValue
            AppUtils._registration.EndDate = Date.MinValue

        ElseIf VerifyKeyAndData = AppUtils.ResultCode.Success Then

            ' Key valid, files written.
            AppUtils._registration.WriteLicenseFile()
            RefreshLicenseView()
            MsgBox(StringLookup.GetString2(-871721320), MsgBoxStyle.OkOnly, AppUtils._appTitle)
            AppUtils.CheckFileAssociation()

            ' The array is passed as the thread's single object argument, with index 0 False and
            ' index 1 True. As a background thread, it does not keep the process alive when the
            ' form closes.
            Dim bThreadEnterArr(1) As Boolean
            bThreadEnterArr(0) = False
            bThreadEnterArr(1) = True
            Dim regThread As New System.Threading.Thread(AddressOf AppUtils.RunLicenseCheck)
            regThread.IsBackground = True
            regThread.Start(bThreadEnterArr)

        Else
            AppUtils._retryCount += 1
            ' The wait grows with each failed attempt: 2 s after the first, 4 s after the second,
            ' 6 s after the third. Nothing in this method resets the counter. The sleep runs on
            ' the UI thread, so the form does not respond until it ends.
            Call System.Threading.Thread.Sleep(2000 * AppUtils._retryCount)

            MsgBox(StringLookup.GetString2(-871721286), MsgBoxStyle.OkOnly, AppUtils._appTitle)

        End If

    End Sub

    Private Sub RemoveLicense(ByVal e As Object, ByVal m As System.EventArgs) Handles cmdLicDelete.Click

        If MsgBox(StringLookup.GetString2(-871721125), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, AppUtils._appTitle) = MsgBoxResult.Yes Then

            AppUtils._registration.ResetState()

            ' Deletion failures are ignored. The state is already reset and the view below shows
            ' the unlicensed layout either way.
            If File.Exists(Application.StartupPath + StringLookup.GetString2(-871696038)) Then
                Try
                    File.Delete(Application.StartupPath + StringLookup.GetString2(-871696038))
                Catch ex As Exception

                End Try

            End If

            Me.txtLicDesc.Text = StringLookup.GetString2(-871721208)
            Me.txtLicKey.ReadOnly = False
            Me.txtLicKey.Clear()

            GetButton11().Visible = True
            Me.cmdLicDelete.Visible = False
            GetLabel142().Visible = False

            ShowTitleWithLicenseDetail()
            MsgBox(StringLookup.GetString2(-871721180), MsgBoxStyle.Information, AppUtils._appTitle)

        End If

    End Sub

    Private Sub OpenAppFolder(ByVal e As Object, ByVal m As System.EventArgs)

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

    Private Sub RefreshLicenseView()

        Select Case AppUtils._registration.Edition

            Case AppUtils.LicenseStatus.None
                Me.txtLicDesc.Text = StringLookup.GetString2(-871721208)
                Me.cmdLicDelete.Visible = False
                GetButton11().Visible = True
                GetLabel142().Text = StringLookup.GetString2(-871721014)
                GetLabel142().Visible = True
                Me.txtLicKey.Clear()

            Case AppUtils.LicenseStatus.Timed
                Me.txtLicDesc.Text = StringLookup.GetString2(-871721066) + AppUtils._registration.StartDate.ToString(StringLookup.GetString2(-871721420)) + StringLookup.GetString2(-871721275) + AppUtils._registration.EndDate.ToString(StringLookup.GetString2(-871721420))
                ' The key shown is the license content followed by KeyIndex in hex. For example,
                ' KeyIndex 26 appends "1A".
                Me.txtLicKey.Text = AppUtils._registration.LicenseContent + Hex(AppUtils._registration.KeyIndex)
                Me.txtLicKey.ReadOnly = True
                Me.cmdLicDelete.Visible = True
                GetButton11().Visible = False
                GetLabel142().Text = StringLookup.GetString2(-871713491)
                GetLabel142().Visible = True
                ShowTitleWithLicenseDetail()

            Case AppUtils.LicenseStatus.Permanent
                Me.txtLicDesc.Text = StringLookup.GetString2(-871721047)
                Me.txtLicKey.Text = AppUtils._registration.LicenseContent + Hex(AppUtils._registration.KeyIndex)
                Me.txtLicKey.ReadOnly = True
                Me.cmdLicDelete.Visible = True
                GetButton11().Visible = False
                GetLabel142().Text = StringLookup.GetString2(-871721014)
                GetLabel142().Visible = True
                ShowTitleWithLicenseDetail()

        End Select

        ' The hash is computed only while the box is empty, so it runs once. The placeholder is
        ' set first, and DoEvents lets it paint before ComputeHash blocks the UI thread.
        If GetTextBox042().Text = String.Empty Then
            GetTextBox042().Text = StringLookup.GetString2(-871722943)
            Application.DoEvents()
            GetTextBox042().Text = AppUtils._registration.ComputeHash()
        End If

    End Sub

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
            ' A Permanent edition is accepted only when its start and end dates equal these two
            ' fixed dates, parsed with one fixed culture and format. Any other pair ends the
            ' process at once through End, with no message.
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
    ''' Same rebuild, driven by scope. This keeps the grouping texts in step with the scope choice
    ''' used for the separator.
    ''' </summary>
    Private Sub RebuildSecondaryItems(ByVal e As Object, ByVal m As System.EventArgs)

        Dim CurSel As Integer = GetComboBox102().SelectedIndex
        GetComboBox102().Items.Clear()

        If GetComboBox11().SelectedIndex = 0 Then
            GetComboBox102().Items.Add(StringLookup.GetString2(-871712477))
        Else
            GetComboBox102().Items.Add(StringLookup.GetString2(-871712454))
        End If

        GetComboBox102().Items.Add(StringLookup.GetString2(-871712303))
        GetComboBox102().SelectedIndex = CurSel

    End Sub

    Private Sub ToggleCustomFieldBox(ByVal e As Object, ByVal m As System.EventArgs)

        ' The custom field box is cleared every time index 5 is chosen, so earlier text is not
        ' kept.
        If GetComboBox08().SelectedIndex = 5 Then
            GetTextBox052().Clear()
            GetTextBox052().Visible = True
            GetTextBox052().Focus()
        Else
            GetTextBox052().Visible = False
        End If

    End Sub

    Private Sub NoOpHandler(ByVal e As Object, ByVal m As System.EventArgs)

    End Sub

    Private Sub ToggleOptionControls(ByVal e As Object, ByVal m As System.EventArgs)

        ' Index 0 disables both captions and hides the box. Index 4 shows a cleared box and moves
        ' focus to it.
        If GetComboBox09().SelectedIndex = 0 Then
            GetOptionCaption().Enabled = False
            GetLabel172().Enabled = False
            GetTextBox06().Visible = False
        Else
            GetOptionCaption().Enabled = True
            GetLabel172().Enabled = True
            If GetComboBox09().SelectedIndex = 4 Then
                GetTextBox06().Clear()
                GetTextBox06().Visible = True
                GetTextBox06().Focus()
            Else
                GetTextBox06().Visible = False
            End If
        End If

    End Sub

    Private Sub ToggleSecondaryOptions(ByVal e As Object, ByVal m As System.EventArgs)

        ' Same pattern as ToggleOptionControls, driven by ComboBox05.
        If GetComboBox05().SelectedIndex = 0 Then
            GetSecondaryCaption().Enabled = False
            GetLabel09().Enabled = False
            GetTextBox02().Visible = False
        Else
            GetSecondaryCaption().Enabled = True
            GetLabel09().Enabled = True
            If GetComboBox05().SelectedIndex = 4 Then
                GetTextBox02().Clear()
                GetTextBox02().Visible = True
                GetTextBox02().Focus()
            Else
                GetTextBox02().Visible = False
            End If
        End If

    End Sub

#End Region

End Class
