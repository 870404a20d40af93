Imports vbAccelerator.Components.ListBarControl

Partial Public Class frmMain

#Region " Navigation bar "

    ''' <summary>
    ''' One group per panel container and one item per panel in it. Runs before InitializeLayout
    ''' moves the panels out of their containers. Each item's Tag holds its panel and its mode.
    ''' </summary>
    Private Sub InitializeListBar()
        AddListBarGroup("Excel tools", _
            New Object() {"Excel to CSV/TXT", pnlE1ExcelConvertToCsv, AppUtils.ModeFlag.Convert}, _
            New Object() {"Merge Excel to CSV/TXT", pnlE2ExcelMergeToCsv, AppUtils.ModeFlag.Extract}, _
            New Object() {"Excel analysis", pnlE3ExcelAnalysis, AppUtils.ModeFlag.Export})
        AddListBarGroup("CSV tools", _
            New Object() {"Merge CSV files", pnlC1CsvMergeToCsv, AppUtils.ModeFlag.Import}, _
            New Object() {"CSV to Excel", pnlC2CsvConvertToExcel, AppUtils.ModeFlag.Scan}, _
            New Object() {"Subtract CSV records", pnlC3CsvSubtractTocsv, AppUtils.ModeFlag.License}, _
            New Object() {"Remove rows/columns", pnlC4CsvRemoveRowsCols, AppUtils.ModeFlag.Archive}, _
            New Object() {"CSV analysis", pnlC5CsvAnalysis, AppUtils.ModeFlag.Analysis})
        AddListBarGroup("File tools", _
            New Object() {"File operations", pnlF1FileOperation, AppUtils.ModeFlag.FileOperation})
        AddListBarGroup("Administration", _
            New Object() {"Licence", pnlLicense, AppUtils.ModeFlag.KhongLuu}, _
            New Object() {"Settings", pnlSettings, AppUtils.ModeFlag.KhongLuu})
    End Sub

    Private Sub AddListBarGroup(ByVal caption As String, ByVal ParamArray items As Object()())
        Dim group As ListBarGroup = lbrMain.Groups.Add(caption)
        For Each entry As Object() In items
            group.Items.Add(CStr(entry(0))).Tag = New Object() {entry(1), entry(2)}
        Next
    End Sub

    ''' <summary>
    ''' Shows the clicked item's panel alone and sets the mode that Run and Reset dispatch on.
    ''' </summary>
    Private Sub lbrMain_ItemClicked(ByVal sender As Object, ByVal e As ItemClickedEventArgs) Handles lbrMain.ItemClicked
        Dim target As Panel = CType(CType(e.Item.Tag, Object())(0), Panel)
        For Each panel As Panel In New Panel() {pnlE1ExcelConvertToCsv, pnlE2ExcelMergeToCsv, pnlE3ExcelAnalysis, _
                pnlC1CsvMergeToCsv, pnlC2CsvConvertToExcel, pnlC3CsvSubtractTocsv, pnlC4CsvRemoveRowsCols, _
                pnlC5CsvAnalysis, pnlF1FileOperation, pnlLicense, pnlSettings}
            panel.Visible = panel Is target
        Next
        target.BringToFront()
        AppUtils._modeFlag = CType(CType(e.Item.Tag, Object())(1), AppUtils.ModeFlag)
        lblTopTitle.Text = e.Item.Caption
        Dim isTask As Boolean = Not (target Is pnlLicense OrElse target Is pnlSettings)
        pnlConsole.Visible = isTask
        cmdUsage.Visible = isTask
        If target Is pnlLicense Then
            RefreshLicenseView()
        ElseIf target Is pnlSettings Then
            DisplayErrorToggle()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Enables again what a run disabled: the task panels, the navigation bar and the console buttons.
    ''' </summary>
    Private Sub SetControlsEnabled(ByVal bEnabled As Boolean)
        For Each panel As Panel In New Panel() {pnlE1ExcelConvertToCsv, pnlE2ExcelMergeToCsv, pnlE3ExcelAnalysis, _
                pnlC1CsvMergeToCsv, pnlC2CsvConvertToExcel, pnlC3CsvSubtractTocsv, pnlC4CsvRemoveRowsCols, _
                pnlC5CsvAnalysis, pnlF1FileOperation}
            panel.Enabled = bEnabled
        Next
        lbrMain.Enabled = bEnabled
        cmdConsoleRun.Enabled = bEnabled
        cmdConsoleResetAll.Enabled = bEnabled
    End Sub

#Region " Settings "

    ''' <summary>
    ''' The encoding radios in the order of AppUtils.EncodingChoice.
    ''' </summary>
    Private Function EncodingRadios() As RadioButton()
        Return New RadioButton() {optSEncodeAscii, optSEncodeUtf8, optSEncodeUtf16LE, optSEncodeUtf16BE, _
            optSEncodeUtf32LE, optSEncodeUtf32BE, optSEncodeAnsi, optSEncodeOther}
    End Function

    ''' <summary>
    ''' Shows the saved output encoding on the settings panel, locked until Edit, and in the
    ''' status bar. Unsaved edits are dropped.
    ''' </summary>
    Private Sub DisplayErrorToggle()
        Dim choice As Integer = AppUtils._encodingChoice
        If choice < 0 OrElse choice > 7 Then choice = AppUtils.EncodingChoice.Utf8
        EncodingRadios()(choice).Checked = True
        ' The list's item i was built from GetEncodings()(i).
        cboSEncodingOther.SelectedIndex = Array.FindIndex(System.Text.Encoding.GetEncodings(), _
            Function(info) info.Name = AppUtils._encodingName)
        cboSEncodingOther.Enabled = optSEncodeOther.Checked
        chkSAddUtf8Bom.Checked = AppUtils._useByteOrderMark
        tabSettings.Enabled = False
        cmdSEdit.Enabled = True
        cmdSSave.Enabled = False
        cmdSCancel.Enabled = False
        DoStatusEncodingText(AppUtils.GetTextEncoding().WebName)
    End Sub

    Private Sub cmdSEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSEdit.Click
        tabSettings.Enabled = True
        cmdSEdit.Enabled = False
        cmdSSave.Enabled = True
        cmdSCancel.Enabled = True
    End Sub

    ''' <summary>
    ''' Keeps the chosen encoding in AppUtils and in the settings file, then locks the panel again.
    ''' </summary>
    Private Sub cmdSSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSSave.Click
        AppUtils._encodingChoice = Array.FindIndex(EncodingRadios(), Function(radio) radio.Checked)
        If optSEncodeOther.Checked AndAlso cboSEncodingOther.SelectedIndex >= 0 Then
            AppUtils._encodingName = System.Text.Encoding.GetEncodings()(cboSEncodingOther.SelectedIndex).Name
        End If
        AppUtils._useByteOrderMark = chkSAddUtf8Bom.Checked
        AppUtils.SaveConfig()
        DisplayErrorToggle()
    End Sub

    Private Sub cmdSCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSCancel.Click
        DisplayErrorToggle()
    End Sub

    Private Sub optSEncodeOther_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSEncodeOther.CheckedChanged
        cboSEncodingOther.Enabled = optSEncodeOther.Checked
    End Sub

#End Region

    ''' <summary>
    ''' Opens the usage window for the chosen task; one window, reused.
    ''' </summary>
    Private Sub cmdUsage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUsage.Click
        If _usageForm Is Nothing OrElse _usageForm.IsDisposed Then _usageForm = New frmUsage
        _usageForm.Text = lblTopTitle.Text
        _usageForm.Show()
        _usageForm.Activate()
    End Sub

End Class
