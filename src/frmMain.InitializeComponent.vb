' Designer code of frmMain: creates, names and places every control of the form.
' InitializeLayout (frmMain.Layout.vb) runs at Load and then moves the eleven panels out of
' their four containers into spcMain.Panel2 and sizes them.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim colE1Folders As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colE2Folders As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colE2Files As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC1Folders As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC1Files As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC2Folders As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC2Files As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC3Folders As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC3Files As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC4Folders As System.Windows.Forms.DataGridViewTextBoxColumn
        Dim colC4Files As System.Windows.Forms.DataGridViewTextBoxColumn
        Me.spcMain = New System.Windows.Forms.SplitContainer()
        Me.lbrMain = New vbAccelerator.Components.ListBarControl.ListBar()
        Me.pnlE1ExcelConvertToCsv = New System.Windows.Forms.Panel()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.lblTopTitle = New System.Windows.Forms.Label()
        Me.tipMain = New System.Windows.Forms.ToolTip(Me._components)
        Me.pnlE2ExcelMergeToCsv = New System.Windows.Forms.Panel()
        Me.dgvE1Files = New System.Windows.Forms.DataGridView()
        Me.cmdE1DeleteFileItem = New System.Windows.Forms.Button()
        Me.cmdE1ClearAll = New System.Windows.Forms.Button()
        Me.ofdMain = New System.Windows.Forms.OpenFileDialog()
        Me.lstE1AllSheets = New System.Windows.Forms.ListBox()
        Me.lstE1TargetCommonSheets = New System.Windows.Forms.ListBox()
        Me.cmdE1RemoveCommonSheet = New System.Windows.Forms.Button()
        Me.cmdE1AddCommonSheet = New System.Windows.Forms.Button()
        Me.lblE1AllSheets = New System.Windows.Forms.Label()
        Me.lblE1TargetCommonSheets = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtE1OutputFolder = New System.Windows.Forms.TextBox()
        Me.fbdMain = New System.Windows.Forms.FolderBrowserDialog()
        Me.pnlConsole = New System.Windows.Forms.Panel()
        Me.txtConsoleDisplay = New System.Windows.Forms.TextBox()
        Me.lblE1Header = New System.Windows.Forms.Label()
        Me.cboE1DelimitChar = New System.Windows.Forms.ComboBox()
        Me.slbMain = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cboE1Header = New System.Windows.Forms.ComboBox()
        Me.ilsIconsLarge = New System.Windows.Forms.ImageList(Me._components)
        Me.cmdE1OutputFilePath = New System.Windows.Forms.Button()
        Me.cmdE1ViewOutputFilePath = New System.Windows.Forms.Button()
        Me.cmdE2ViewOutputFilePath = New System.Windows.Forms.Button()
        Me.cmdE2OutputFilePath = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtE2OutputFolder = New System.Windows.Forms.TextBox()
        Me.lblE2AllSheets = New System.Windows.Forms.Label()
        Me.lblE2TargetCommonSheets = New System.Windows.Forms.Label()
        Me.cmdE2RemoveCommonSheet = New System.Windows.Forms.Button()
        Me.cmdE2AddCommonSheet = New System.Windows.Forms.Button()
        Me.lstE2TargetCommonSheets = New System.Windows.Forms.ListBox()
        Me.lstE2AllSheets = New System.Windows.Forms.ListBox()
        Me.stsMain = New System.Windows.Forms.StatusStrip()
        Me.slbMain2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlC1CsvMergeToCsv = New System.Windows.Forms.Panel()
        Me.cmdC1ViewOutputFilePath = New System.Windows.Forms.Button()
        Me.cmdC1OutputFilePath = New System.Windows.Forms.Button()
        Me.cboC1Header = New System.Windows.Forms.ComboBox()
        Me.lblC1Header = New System.Windows.Forms.Label()
        Me.lblC1OutputFilePath = New System.Windows.Forms.Label()
        Me.txtC1OutputFilePath = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboE1Linefeed = New System.Windows.Forms.ComboBox()
        Me.sfdMain = New System.Windows.Forms.SaveFileDialog()
        Me.pnlC2CsvConvertToExcel = New System.Windows.Forms.Panel()
        Me.cboC2Header = New System.Windows.Forms.ComboBox()
        Me.lblC2Header = New System.Windows.Forms.Label()
        Me.cboC2DelimitChar = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tabC2Output = New System.Windows.Forms.TabControl()
        Me.tpgC2_1 = New System.Windows.Forms.TabPage()
        Me.tpgC2_2 = New System.Windows.Forms.TabPage()
        Me.cmdC21ViewOutputFolder = New System.Windows.Forms.Button()
        Me.cmdC2SelectOutputFolderPath = New System.Windows.Forms.Button()
        Me.txtC21OutputFolder = New System.Windows.Forms.TextBox()
        Me.cmdE1SelectFiles = New System.Windows.Forms.Button()
        Me.gpE1OutputOptions = New System.Windows.Forms.GroupBox()
        Me.chkE1SkipEmptyWorksheet = New System.Windows.Forms.CheckBox()
        Me.cboE1ExcelFileType = New System.Windows.Forms.ComboBox()
        Me.txtE1CustomDelimitChar = New System.Windows.Forms.TextBox()
        Me.cboE2ExcelFileType = New System.Windows.Forms.ComboBox()
        Me.dgvE2Folders = New System.Windows.Forms.DataGridView()
        Me.cmdE2DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cmdE2SelectFolder = New System.Windows.Forms.Button()
        Me.cmdE2DeleteFileItem = New System.Windows.Forms.Button()
        Me.cmdE2ClearAll = New System.Windows.Forms.Button()
        Me.cmdE2SelectFiles = New System.Windows.Forms.Button()
        Me.dgvE2Files = New System.Windows.Forms.DataGridView()
        Me.gpE2OutputOptions = New System.Windows.Forms.GroupBox()
        Me.txtE2CustomDelimitChar = New System.Windows.Forms.TextBox()
        Me.lblE2Header = New System.Windows.Forms.Label()
        Me.cboE2DelimitChar = New System.Windows.Forms.ComboBox()
        Me.cboE2Header = New System.Windows.Forms.ComboBox()
        Me.cboE2Linefeed = New System.Windows.Forms.ComboBox()
        Me.optE1ConvertToTXT = New System.Windows.Forms.RadioButton()
        Me.optE1ConvertToCSV = New System.Windows.Forms.RadioButton()
        Me.optE2MergeToTXT = New System.Windows.Forms.RadioButton()
        Me.optE2MergeToCSV = New System.Windows.Forms.RadioButton()
        Me.dgvC1Folders = New System.Windows.Forms.DataGridView()
        Me.cmdC1DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cmdC1SelectFolder = New System.Windows.Forms.Button()
        Me.cmdC1DeleteFileItem = New System.Windows.Forms.Button()
        Me.cmdC1SelectFiles = New System.Windows.Forms.Button()
        Me.dgvC1Files = New System.Windows.Forms.DataGridView()
        Me.dgvE1Folders = New System.Windows.Forms.DataGridView()
        Me.cmdE1DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cmdE1SelectFolder = New System.Windows.Forms.Button()
        Me.cboC1TargetFileType = New System.Windows.Forms.ComboBox()
        Me.cboC2TargetFileType = New System.Windows.Forms.ComboBox()
        Me.dgvC2Folders = New System.Windows.Forms.DataGridView()
        Me.cmdC2DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cmdC2SelectFolder = New System.Windows.Forms.Button()
        Me.cmdC2DeleteFileItem = New System.Windows.Forms.Button()
        Me.cmdC2ClearAll = New System.Windows.Forms.Button()
        Me.cmdC2SelectFiles = New System.Windows.Forms.Button()
        Me.dgvC2Files = New System.Windows.Forms.DataGridView()
        Me.txtC2CustomDelimitChar = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblPC22OutputFilePath = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cboC21SheetName = New System.Windows.Forms.ComboBox()
        Me.txtC21CustomSheetName = New System.Windows.Forms.TextBox()
        Me.optC2ConvertToXls = New System.Windows.Forms.RadioButton()
        Me.optC2ConvertToXlsx = New System.Windows.Forms.RadioButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmdC22ViewOutputFolder = New System.Windows.Forms.Button()
        Me.cmdC22OutputFilePath = New System.Windows.Forms.Button()
        Me.txtC22OutputFilePath = New System.Windows.Forms.TextBox()
        Me.cmdUsage = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cboE1FieldEnclosure = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cboE1FieldEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.cboE2FieldEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cboE2FieldEnclosure = New System.Windows.Forms.ComboBox()
        Me.lblC1FieldEnclosureChar = New System.Windows.Forms.Label()
        Me.cboC1FieldEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.lblC1Linefeed = New System.Windows.Forms.Label()
        Me.cboC1Linefeed = New System.Windows.Forms.ComboBox()
        Me.pnlLicense = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cmdLicHelp = New System.Windows.Forms.Button()
        Me.cmdLicCopyPcId = New System.Windows.Forms.Button()
        Me.cmdLicPurchase = New System.Windows.Forms.Button()
        Me.cmdLicInstallKey = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtLicPcIdEnc = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.lblLicenseStatus = New System.Windows.Forms.Label()
        Me.txtC1CustomDelimitChar = New System.Windows.Forms.TextBox()
        Me.cboC1DelimitChar = New System.Windows.Forms.ComboBox()
        Me.lblC1DelimitChar = New System.Windows.Forms.Label()
        Me.cboC1CommentChars = New System.Windows.Forms.ComboBox()
        Me.txtC1CommentChars = New System.Windows.Forms.TextBox()
        Me.chkC1RemoveEmptyLines = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cboC1EscapeEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.txtC1CustomLinefeed = New System.Windows.Forms.TextBox()
        Me.lblC1RemoveCommentLines = New System.Windows.Forms.Label()
        Me.cboC1RemoveCommentLines = New System.Windows.Forms.ComboBox()
        Me.lblC1CommentChars = New System.Windows.Forms.Label()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.cmdSCancel = New System.Windows.Forms.Button()
        Me.cmdSSave = New System.Windows.Forms.Button()
        Me.cmdSEdit = New System.Windows.Forms.Button()
        Me.tabSettings = New System.Windows.Forms.TabControl()
        Me.tpgSEncoding = New System.Windows.Forms.TabPage()
        Me.optSEncodeOther = New System.Windows.Forms.RadioButton()
        Me.optSEncodeAnsi = New System.Windows.Forms.RadioButton()
        Me.optSEncodeAscii = New System.Windows.Forms.RadioButton()
        Me.optSEncodeUtf32BE = New System.Windows.Forms.RadioButton()
        Me.optSEncodeUtf32LE = New System.Windows.Forms.RadioButton()
        Me.optSEncodeUtf8 = New System.Windows.Forms.RadioButton()
        Me.optSEncodeUtf16BE = New System.Windows.Forms.RadioButton()
        Me.optSEncodeUtf16LE = New System.Windows.Forms.RadioButton()
        Me.cboSEncodingOther = New System.Windows.Forms.ComboBox()
        Me.chkSAddUtf8Bom = New System.Windows.Forms.CheckBox()
        Me.ToolTipCsvTextPreview = New System.Windows.Forms.ToolTip(Me._components)
        Me.slbEncoding = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmdC1ClearAll = New System.Windows.Forms.Button()
        Me.txtC2CustomLinefeed = New System.Windows.Forms.TextBox()
        Me.cboC2Linefeed = New System.Windows.Forms.ComboBox()
        Me.cboC2EscapeEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cboC2FieldEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.lblC2CommentChars = New System.Windows.Forms.Label()
        Me.txtC2CommentChars = New System.Windows.Forms.TextBox()
        Me.cboC2CommentChars = New System.Windows.Forms.ComboBox()
        Me.lblC21WorkSheetnameMaxLen = New System.Windows.Forms.Label()
        Me.lblC2RemoveCommentLines = New System.Windows.Forms.Label()
        Me.cboC2RemoveCommentLines = New System.Windows.Forms.ComboBox()
        Me.pnlC3CsvSubtractTocsv = New System.Windows.Forms.Panel()
        Me.txtC3CustomLinefeed = New System.Windows.Forms.TextBox()
        Me.cboC3Linefeed = New System.Windows.Forms.ComboBox()
        Me.lblC3RemoveCommentLines = New System.Windows.Forms.Label()
        Me.cboC3RemoveCommentLines = New System.Windows.Forms.ComboBox()
        Me.lblC3CommentChars = New System.Windows.Forms.Label()
        Me.txtC3CommentChars = New System.Windows.Forms.TextBox()
        Me.cboC3CommentChars = New System.Windows.Forms.ComboBox()
        Me.cboC3EscapeEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cboC3FieldEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cmdC3ViewOutputFolder = New System.Windows.Forms.Button()
        Me.cmdC3OutputFolder = New System.Windows.Forms.Button()
        Me.txtC3OutputFolder = New System.Windows.Forms.TextBox()
        Me.cmdC3RemoveField = New System.Windows.Forms.Button()
        Me.lblC3TotalFields = New System.Windows.Forms.Label()
        Me.lblC3SelectedFieldToMatch = New System.Windows.Forms.Label()
        Me.cmdC3AddField = New System.Windows.Forms.Button()
        Me.lstC3SelectedFields = New System.Windows.Forms.ListBox()
        Me.lstC3AllFields = New System.Windows.Forms.ListBox()
        Me.txtC3CustomDelimitChar = New System.Windows.Forms.TextBox()
        Me.cmdC3SubtractCsvFilePath = New System.Windows.Forms.Button()
        Me.txtC3SubtractCsvFilePath = New System.Windows.Forms.TextBox()
        Me.cboC3TargetFileType = New System.Windows.Forms.ComboBox()
        Me.lblC3SubtractCsvFilePath = New System.Windows.Forms.Label()
        Me.dgvC3Folders = New System.Windows.Forms.DataGridView()
        Me.cmdC3DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cmdC3SelectFolder = New System.Windows.Forms.Button()
        Me.cmdC3DeleteFileItem = New System.Windows.Forms.Button()
        Me.cmdC3ClearAll = New System.Windows.Forms.Button()
        Me.cmdC3SelectFiles = New System.Windows.Forms.Button()
        Me.dgvC3Files = New System.Windows.Forms.DataGridView()
        Me.cboC3DelimitChar = New System.Windows.Forms.ComboBox()
        Me.cboC3Header = New System.Windows.Forms.ComboBox()
        Me.lblC3Header = New System.Windows.Forms.Label()
        Me.cboE1EscapeEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cboE2EscapeEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.gpC1CsvFileFormat = New System.Windows.Forms.GroupBox()
        Me.gpC1OutputOptions = New System.Windows.Forms.GroupBox()
        Me.gpC2CsvFileFormat = New System.Windows.Forms.GroupBox()
        Me.gpC2OutputOptions = New System.Windows.Forms.GroupBox()
        Me.gpC3CsvFileFormat = New System.Windows.Forms.GroupBox()
        Me.gpC3OutputOptions = New System.Windows.Forms.GroupBox()
        Me.cboC3RemoveRecords = New System.Windows.Forms.ComboBox()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.gpE1ExcelFiles = New System.Windows.Forms.GroupBox()
        Me.colFiles = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboE1ConvertSheets = New System.Windows.Forms.ComboBox()
        Me.cboE2MergeSheets = New System.Windows.Forms.ComboBox()
        Me.gpE2ExcelFiles = New System.Windows.Forms.GroupBox()
        Me.chkE1SubFolders = New System.Windows.Forms.CheckBox()
        Me.chkE2SubFolders = New System.Windows.Forms.CheckBox()
        Me.chkC1SubFolders = New System.Windows.Forms.CheckBox()
        Me.chkC2SubFolders = New System.Windows.Forms.CheckBox()
        Me.chkC3SubFolders = New System.Windows.Forms.CheckBox()
        Me.pnlC4CsvRemoveRowsCols = New System.Windows.Forms.Panel()
        Me.chkC4SubFolders = New System.Windows.Forms.CheckBox()
        Me.cboC4TargetFileType = New System.Windows.Forms.ComboBox()
        Me.dgvC4Folders = New System.Windows.Forms.DataGridView()
        Me.cboC4DelimitChar = New System.Windows.Forms.ComboBox()
        Me.cmdC4DeleteFolderItem = New System.Windows.Forms.Button()
        Me.txtC4CustomLinefeed = New System.Windows.Forms.TextBox()
        Me.cmdC4SelectFolder = New System.Windows.Forms.Button()
        Me.cmdC4DeleteFileItem = New System.Windows.Forms.Button()
        Me.txtC4CustomDelimitChar = New System.Windows.Forms.TextBox()
        Me.cmdC4ClearAll = New System.Windows.Forms.Button()
        Me.cmdC4SelectFiles = New System.Windows.Forms.Button()
        Me.dgvC4Files = New System.Windows.Forms.DataGridView()
        Me.cboC4Linefeed = New System.Windows.Forms.ComboBox()
        Me.cboC4FieldEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cboC4EscapeEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cmdC4ViewOutputFolder = New System.Windows.Forms.Button()
        Me.cmdC4OutputFolderPath = New System.Windows.Forms.Button()
        Me.txtC4OutputFolderPath = New System.Windows.Forms.TextBox()
        Me.cboC4CommentChars = New System.Windows.Forms.ComboBox()
        Me.txtC4CommentChars = New System.Windows.Forms.TextBox()
        Me.lblC4Header = New System.Windows.Forms.Label()
        Me.cboC4Header = New System.Windows.Forms.ComboBox()
        Me.tabC4RemoveTarget = New System.Windows.Forms.TabControl()
        Me.tpgRemoveRows = New System.Windows.Forms.TabPage()
        Me.tpgRemoveCols = New System.Windows.Forms.TabPage()
        Me.cmdC4RemoveField = New System.Windows.Forms.Button()
        Me.cmdC4AddField = New System.Windows.Forms.Button()
        Me.lstC4AllFields = New System.Windows.Forms.ListBox()
        Me.lstC4SelectedFields = New System.Windows.Forms.ListBox()
        Me.txtC4RemoveLastXRows = New System.Windows.Forms.TextBox()
        Me.optC4RemoveLastXRows = New System.Windows.Forms.RadioButton()
        Me.txtC4RemoveFirstXRows = New System.Windows.Forms.TextBox()
        Me.optC4RemoveFirstXRows = New System.Windows.Forms.RadioButton()
        Me.optC4RemoveEmptyDataRows = New System.Windows.Forms.RadioButton()
        Me.txtC4KeepLastXRows = New System.Windows.Forms.TextBox()
        Me.optC4KeepLastXRows = New System.Windows.Forms.RadioButton()
        Me.txtC4KeepFirstXRows = New System.Windows.Forms.TextBox()
        Me.optC4KeepFirstXRows = New System.Windows.Forms.RadioButton()
        Me.chkC4Header = New System.Windows.Forms.CheckBox()
        Me.chkC1Header = New System.Windows.Forms.CheckBox()
        Me.chkC2Header = New System.Windows.Forms.CheckBox()
        Me.chkC3Header = New System.Windows.Forms.CheckBox()
        Me.chkE1Header = New System.Windows.Forms.CheckBox()
        Me.chkE2Header = New System.Windows.Forms.CheckBox()
        Me.txtC4RemoveMidXRowsTo = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtC4RemoveMidXRowsFrom = New System.Windows.Forms.TextBox()
        Me.optC4RemoveMidXRows = New System.Windows.Forms.RadioButton()
        Me.txtC4KeepMidXRowsto = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtC4KeepMidXRowsFrom = New System.Windows.Forms.TextBox()
        Me.optC4KeepMidXRows = New System.Windows.Forms.RadioButton()
        Me.optC4RemoveEmptyLines = New System.Windows.Forms.RadioButton()
        Me.optC4RemoveComment = New System.Windows.Forms.RadioButton()
        Me.pnlE3ExcelAnalysis = New System.Windows.Forms.Panel()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkE3Header = New System.Windows.Forms.CheckBox()
        Me.chkE3Subfolders = New System.Windows.Forms.CheckBox()
        Me.cmdE3SelectFolder = New System.Windows.Forms.Button()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.dgvE3Files = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboE3AnalyseSheets = New System.Windows.Forms.ComboBox()
        Me.cmdE3SelectFiles = New System.Windows.Forms.Button()
        Me.cmdE3ClearAll = New System.Windows.Forms.Button()
        Me.cmdE3DeleteFileItem = New System.Windows.Forms.Button()
        Me.lblE3AllSheets = New System.Windows.Forms.Label()
        Me.lblE3TargetCommonSheets = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.cmdE3RemoveCommonSheet = New System.Windows.Forms.Button()
        Me.cmdE3DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cmdE3AddCommonSheet = New System.Windows.Forms.Button()
        Me.cboE3ExcelFileType = New System.Windows.Forms.ComboBox()
        Me.lstE3TargetCommonSheets = New System.Windows.Forms.ListBox()
        Me.dgvE3Folders = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lstE3AllSheets = New System.Windows.Forms.ListBox()
        Me.txtE3ReportFilePath = New System.Windows.Forms.TextBox()
        Me.lblE3ReportFilePath = New System.Windows.Forms.Label()
        Me.cmdE3BrowseReportFilePath = New System.Windows.Forms.Button()
        Me.cmdE3ReportFilePath = New System.Windows.Forms.Button()
        Me.cmdE3ShowAnalysisReport = New System.Windows.Forms.Button()
        Me.optE3ShowReportDirectly = New System.Windows.Forms.RadioButton()
        Me.optE3SaveReportToCsv = New System.Windows.Forms.RadioButton()
        Me.cmdConsoleRun = New System.Windows.Forms.Button()
        Me.cmdConsoleResetAll = New System.Windows.Forms.Button()
        Me.pnlC5CsvAnalysis = New System.Windows.Forms.Panel()
        Me.gpC5CsvFileFormat = New System.Windows.Forms.GroupBox()
        Me.chkC5Header = New System.Windows.Forms.CheckBox()
        Me.chkC5SubFolders = New System.Windows.Forms.CheckBox()
        Me.cmdC5SelectFolder = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmdC5ClearAll = New System.Windows.Forms.Button()
        Me.cboC5CommentChars = New System.Windows.Forms.ComboBox()
        Me.txtC5CommentChars = New System.Windows.Forms.TextBox()
        Me.cboC5DelimitChar = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cboC5FieldEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cboC5TargetFileType = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.dgvC5Folders = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtC5CustomDelimitChar = New System.Windows.Forms.TextBox()
        Me.cmdC5DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cboC5EscapeEnclosureChar = New System.Windows.Forms.ComboBox()
        Me.cmdC5DeleteFileItem = New System.Windows.Forms.Button()
        Me.txtC5CustomLinefeed = New System.Windows.Forms.TextBox()
        Me.cmdC5SelectFiles = New System.Windows.Forms.Button()
        Me.cboC5Linefeed = New System.Windows.Forms.ComboBox()
        Me.dgvC5Files = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.optC5SaveReportToCsv = New System.Windows.Forms.RadioButton()
        Me.optC5ShowReportDirectly = New System.Windows.Forms.RadioButton()
        Me.cmdC5ShowAnalysisReport = New System.Windows.Forms.Button()
        Me.txtC5ReportFilePath = New System.Windows.Forms.TextBox()
        Me.lblC5ReportFilePath = New System.Windows.Forms.Label()
        Me.cmdC5BrowseReportFilePath = New System.Windows.Forms.Button()
        Me.cmdC5ReportFilePath = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.pnlDevGpAdmin = New System.Windows.Forms.Panel()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.pnlDevGpToolC = New System.Windows.Forms.Panel()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.pnlDevGpToolE = New System.Windows.Forms.Panel()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.pnlDevGpToolF = New System.Windows.Forms.Panel()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.pnlF1FileOperation = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkF1Subfolders = New System.Windows.Forms.CheckBox()
        Me.cmdF1SelectFolder = New System.Windows.Forms.Button()
        Me.cmdF1ClearAll = New System.Windows.Forms.Button()
        Me.dgvF1Folders = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmdF1DeleteFolderItem = New System.Windows.Forms.Button()
        Me.cmdF1DeleteFileItem = New System.Windows.Forms.Button()
        Me.cmdF1SelectFiles = New System.Windows.Forms.Button()
        Me.dgvF1Files = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblF1OutputFolder = New System.Windows.Forms.Label()
        Me.txtF1OutputFolder = New System.Windows.Forms.TextBox()
        Me.cboF1Operation = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.cboF1Condition2 = New System.Windows.Forms.ComboBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.cboF1Condition = New System.Windows.Forms.ComboBox()
        Me.txtF1Value = New System.Windows.Forms.TextBox()
        Me.lblF1Value1 = New System.Windows.Forms.Label()
        Me.dtpF1DateValue = New System.Windows.Forms.DateTimePicker()
        Me.cboF1RenameApproach = New System.Windows.Forms.ComboBox()
        Me.lblF1RenameApproach = New System.Windows.Forms.Label()
        Me.txtF1Rename2 = New System.Windows.Forms.TextBox()
        Me.lblF1Rename2 = New System.Windows.Forms.Label()
        Me.txtF1Rename1 = New System.Windows.Forms.TextBox()
        Me.lblF1Rename1 = New System.Windows.Forms.Label()
        Me.chkF1RenIncExt = New System.Windows.Forms.CheckBox()
        Me.cmdF1ViewOutputFolder = New System.Windows.Forms.Button()
        Me.cmdF1OutputFolderPath = New System.Windows.Forms.Button()
        Me.chkF1CaseSensitive = New System.Windows.Forms.CheckBox()
        Me.lblF1DeleteWarning = New System.Windows.Forms.Label()
        Me.lblF1ConditionNote = New System.Windows.Forms.Label()
        Me.chkF1RenCaseSensitive = New System.Windows.Forms.CheckBox()
        Me.txtLicDesc = New System.Windows.Forms.TextBox()
        Me.cmdLicDelete = New System.Windows.Forms.Button()
        Me.txtLicKey = New System.Windows.Forms.TextBox()
        colE1Folders = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colE2Folders = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colE2Files = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC1Folders = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC1Files = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC2Folders = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC2Files = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC3Folders = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC3Files = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC4Folders = New System.Windows.Forms.DataGridViewTextBoxColumn()
        colC4Files = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        Me.pnlE1ExcelConvertToCsv.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlE2ExcelMergeToCsv.SuspendLayout()
        Me.pnlConsole.SuspendLayout()
        Me.stsMain.SuspendLayout()
        Me.pnlC1CsvMergeToCsv.SuspendLayout()
        Me.pnlC2CsvConvertToExcel.SuspendLayout()
        Me.tabC2Output.SuspendLayout()
        Me.tpgC2_1.SuspendLayout()
        Me.tpgC2_2.SuspendLayout()
        Me.gpE1OutputOptions.SuspendLayout()
        Me.gpE2OutputOptions.SuspendLayout()
        Me.pnlLicense.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.tabSettings.SuspendLayout()
        Me.tpgSEncoding.SuspendLayout()
        Me.pnlC3CsvSubtractTocsv.SuspendLayout()
        Me.gpC1CsvFileFormat.SuspendLayout()
        Me.gpC1OutputOptions.SuspendLayout()
        Me.gpC2CsvFileFormat.SuspendLayout()
        Me.gpC2OutputOptions.SuspendLayout()
        Me.gpC3CsvFileFormat.SuspendLayout()
        Me.gpC3OutputOptions.SuspendLayout()
        Me.gpE1ExcelFiles.SuspendLayout()
        Me.gpE2ExcelFiles.SuspendLayout()
        Me.pnlC4CsvRemoveRowsCols.SuspendLayout()
        Me.tabC4RemoveTarget.SuspendLayout()
        Me.tpgRemoveRows.SuspendLayout()
        Me.tpgRemoveCols.SuspendLayout()
        Me.pnlE3ExcelAnalysis.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.pnlC5CsvAnalysis.SuspendLayout()
        Me.gpC5CsvFileFormat.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.pnlDevGpAdmin.SuspendLayout()
        Me.pnlDevGpToolC.SuspendLayout()
        Me.pnlDevGpToolE.SuspendLayout()
        Me.pnlDevGpToolF.SuspendLayout()
        Me.pnlF1FileOperation.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.dgvE1Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvE2Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvE2Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC1Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC1Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvE1Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC2Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC2Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC3Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC3Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC4Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC4Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvE3Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvE3Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC5Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvC5Files, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvF1Folders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvF1Files, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.spcMain.Panel1.Controls.Add(Me.lbrMain)
        Me.spcMain.Panel2.Controls.Add(Me.pnlTop)
        Me.spcMain.Panel2.Controls.Add(Me.pnlConsole)
        Me.spcMain.Panel2.Controls.Add(Me.pnlDevGpAdmin)
        Me.spcMain.Panel2.Controls.Add(Me.pnlDevGpToolC)
        Me.spcMain.Panel2.Controls.Add(Me.pnlDevGpToolE)
        Me.spcMain.Panel2.Controls.Add(Me.pnlDevGpToolF)
        Me.spcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcMain.Location = New System.Drawing.Point(0, 0)
        Me.spcMain.Name = "spcMain"
        Me.spcMain.Size = New System.Drawing.Size(1000, 678)
        Me.spcMain.SplitterDistance = 190
        Me.lbrMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbrMain.Name = "lbrMain"
        Me.lbrMain.Size = New System.Drawing.Size(190, 678)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.gpE1ExcelFiles)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.cboE1ConvertSheets)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.lblE1AllSheets)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.lstE1AllSheets)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.cmdE1AddCommonSheet)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.cmdE1RemoveCommonSheet)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.lblE1TargetCommonSheets)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.lstE1TargetCommonSheets)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.gpE1OutputOptions)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.Label4)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.txtE1OutputFolder)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.cmdE1OutputFilePath)
        Me.pnlE1ExcelConvertToCsv.Controls.Add(Me.cmdE1ViewOutputFilePath)
        Me.pnlE1ExcelConvertToCsv.Location = New System.Drawing.Point(0, 25)
        Me.pnlE1ExcelConvertToCsv.Name = "pnlE1ExcelConvertToCsv"
        Me.pnlE1ExcelConvertToCsv.Size = New System.Drawing.Size(806, 528)
        Me.pnlTop.Controls.Add(Me.lblTopTitle)
        Me.pnlTop.Controls.Add(Me.cmdUsage)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(806, 40)
        Me.lblTopTitle.AutoSize = False
        Me.lblTopTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopTitle.Location = New System.Drawing.Point(8, 12)
        Me.lblTopTitle.Name = "lblTopTitle"
        Me.lblTopTitle.Size = New System.Drawing.Size(680, 17)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.gpE2ExcelFiles)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.cboE2MergeSheets)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.lblE2AllSheets)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.lstE2AllSheets)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.cmdE2AddCommonSheet)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.cmdE2RemoveCommonSheet)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.lblE2TargetCommonSheets)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.lstE2TargetCommonSheets)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.gpE2OutputOptions)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.Label6)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.txtE2OutputFolder)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.cmdE2OutputFilePath)
        Me.pnlE2ExcelMergeToCsv.Controls.Add(Me.cmdE2ViewOutputFilePath)
        Me.pnlE2ExcelMergeToCsv.Location = New System.Drawing.Point(0, 25)
        Me.pnlE2ExcelMergeToCsv.Name = "pnlE2ExcelMergeToCsv"
        Me.pnlE2ExcelMergeToCsv.Size = New System.Drawing.Size(806, 528)
        Me.dgvE1Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colFiles})
        Me.dgvE1Files.AllowUserToAddRows = False
        Me.dgvE1Files.AllowUserToDeleteRows = False
        Me.dgvE1Files.AllowUserToResizeRows = False
        Me.dgvE1Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvE1Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvE1Files.ReadOnly = True
        Me.dgvE1Files.RowHeadersVisible = False
        Me.dgvE1Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvE1Files.Location = New System.Drawing.Point(310, 46)
        Me.dgvE1Files.Name = "dgvE1Files"
        Me.dgvE1Files.Size = New System.Drawing.Size(475, 120)
        Me.cmdE1DeleteFileItem.Location = New System.Drawing.Point(410, 171)
        Me.cmdE1DeleteFileItem.Name = "cmdE1DeleteFileItem"
        Me.cmdE1DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdE1DeleteFileItem.Text = "Remove File"
        Me.cmdE1ClearAll.Location = New System.Drawing.Point(510, 171)
        Me.cmdE1ClearAll.Name = "cmdE1ClearAll"
        Me.cmdE1ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdE1ClearAll.Text = "Clear All"
        Me.ofdMain.FileName = ""
        Me.lstE1AllSheets.IntegralHeight = False
        Me.lstE1AllSheets.Location = New System.Drawing.Point(5, 268)
        Me.lstE1AllSheets.Name = "lstE1AllSheets"
        Me.lstE1AllSheets.Size = New System.Drawing.Size(180, 150)
        Me.lstE1TargetCommonSheets.IntegralHeight = False
        Me.lstE1TargetCommonSheets.Location = New System.Drawing.Point(275, 268)
        Me.lstE1TargetCommonSheets.Name = "lstE1TargetCommonSheets"
        Me.lstE1TargetCommonSheets.Size = New System.Drawing.Size(180, 150)
        Me.cmdE1RemoveCommonSheet.Location = New System.Drawing.Point(190, 322)
        Me.cmdE1RemoveCommonSheet.Name = "cmdE1RemoveCommonSheet"
        Me.cmdE1RemoveCommonSheet.Size = New System.Drawing.Size(80, 27)
        Me.cmdE1RemoveCommonSheet.Text = "< Remove"
        Me.cmdE1AddCommonSheet.Location = New System.Drawing.Point(190, 290)
        Me.cmdE1AddCommonSheet.Name = "cmdE1AddCommonSheet"
        Me.cmdE1AddCommonSheet.Size = New System.Drawing.Size(80, 27)
        Me.cmdE1AddCommonSheet.Text = "Add >"
        Me.lblE1AllSheets.AutoSize = False
        Me.lblE1AllSheets.Location = New System.Drawing.Point(5, 250)
        Me.lblE1AllSheets.Name = "lblE1AllSheets"
        Me.lblE1AllSheets.Size = New System.Drawing.Size(180, 17)
        Me.lblE1TargetCommonSheets.AutoSize = True
        Me.lblE1TargetCommonSheets.Location = New System.Drawing.Point(275, 250)
        Me.lblE1TargetCommonSheets.Name = "lblE1TargetCommonSheets"
        Me.lblE1TargetCommonSheets.Size = New System.Drawing.Size(100, 13)
        Me.lblE1TargetCommonSheets.Text = "Selected sheets:"
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 437)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 13)
        Me.Label4.Text = "Output folder:"
        Me.txtE1OutputFolder.Location = New System.Drawing.Point(95, 434)
        Me.txtE1OutputFolder.Name = "txtE1OutputFolder"
        Me.txtE1OutputFolder.Size = New System.Drawing.Size(495, 20)
        Me.pnlConsole.Controls.Add(Me.txtConsoleDisplay)
        Me.pnlConsole.Controls.Add(Me.cmdConsoleRun)
        Me.pnlConsole.Controls.Add(Me.cmdConsoleResetAll)
        Me.pnlConsole.Location = New System.Drawing.Point(0, 578)
        Me.pnlConsole.Name = "pnlConsole"
        Me.pnlConsole.Size = New System.Drawing.Size(806, 100)
        Me.txtConsoleDisplay.Multiline = True
        Me.txtConsoleDisplay.ReadOnly = True
        Me.txtConsoleDisplay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtConsoleDisplay.Location = New System.Drawing.Point(1, 1)
        Me.txtConsoleDisplay.Name = "txtConsoleDisplay"
        Me.txtConsoleDisplay.Size = New System.Drawing.Size(696, 98)
        Me.lblE1Header.AutoSize = True
        Me.lblE1Header.Location = New System.Drawing.Point(10, 125)
        Me.lblE1Header.Name = "lblE1Header"
        Me.lblE1Header.Size = New System.Drawing.Size(46, 13)
        Me.lblE1Header.Text = "Header:"
        Me.cboE1DelimitChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1DelimitChar.Location = New System.Drawing.Point(10, 70)
        Me.cboE1DelimitChar.Name = "cboE1DelimitChar"
        Me.cboE1DelimitChar.Size = New System.Drawing.Size(100, 21)
        Me.slbMain.Name = "slbMain"
        Me.slbMain.Size = New System.Drawing.Size(0, 17)
        Me.slbMain.Visible = False
        Me.cboE1Header.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1Header.Location = New System.Drawing.Point(110, 122)
        Me.cboE1Header.Name = "cboE1Header"
        Me.cboE1Header.Size = New System.Drawing.Size(205, 21)
        Me.ilsIconsLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilsIconsLarge.ImageSize = New System.Drawing.Size(32, 32)
        Me.ilsIconsLarge.TransparentColor = System.Drawing.Color.Transparent
        Me.cmdE1OutputFilePath.Location = New System.Drawing.Point(600, 432)
        Me.cmdE1OutputFilePath.Name = "cmdE1OutputFilePath"
        Me.cmdE1OutputFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdE1OutputFilePath.Text = "Browse..."
        Me.cmdE1ViewOutputFilePath.Location = New System.Drawing.Point(700, 432)
        Me.cmdE1ViewOutputFilePath.Name = "cmdE1ViewOutputFilePath"
        Me.cmdE1ViewOutputFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdE1ViewOutputFilePath.Text = "Open Folder"
        Me.cmdE2ViewOutputFilePath.Location = New System.Drawing.Point(700, 432)
        Me.cmdE2ViewOutputFilePath.Name = "cmdE2ViewOutputFilePath"
        Me.cmdE2ViewOutputFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdE2ViewOutputFilePath.Text = "Open Folder"
        Me.cmdE2OutputFilePath.Location = New System.Drawing.Point(600, 432)
        Me.cmdE2OutputFilePath.Name = "cmdE2OutputFilePath"
        Me.cmdE2OutputFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdE2OutputFilePath.Text = "Browse..."
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 437)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.Text = "Output folder:"
        Me.txtE2OutputFolder.Location = New System.Drawing.Point(95, 434)
        Me.txtE2OutputFolder.Name = "txtE2OutputFolder"
        Me.txtE2OutputFolder.Size = New System.Drawing.Size(495, 20)
        Me.lblE2AllSheets.AutoSize = False
        Me.lblE2AllSheets.Location = New System.Drawing.Point(5, 250)
        Me.lblE2AllSheets.Name = "lblE2AllSheets"
        Me.lblE2AllSheets.Size = New System.Drawing.Size(180, 17)
        Me.lblE2TargetCommonSheets.AutoSize = True
        Me.lblE2TargetCommonSheets.Location = New System.Drawing.Point(275, 250)
        Me.lblE2TargetCommonSheets.Name = "lblE2TargetCommonSheets"
        Me.lblE2TargetCommonSheets.Size = New System.Drawing.Size(100, 13)
        Me.lblE2TargetCommonSheets.Text = "Selected sheets:"
        Me.cmdE2RemoveCommonSheet.Location = New System.Drawing.Point(190, 322)
        Me.cmdE2RemoveCommonSheet.Name = "cmdE2RemoveCommonSheet"
        Me.cmdE2RemoveCommonSheet.Size = New System.Drawing.Size(80, 27)
        Me.cmdE2RemoveCommonSheet.Text = "< Remove"
        Me.cmdE2AddCommonSheet.Location = New System.Drawing.Point(190, 290)
        Me.cmdE2AddCommonSheet.Name = "cmdE2AddCommonSheet"
        Me.cmdE2AddCommonSheet.Size = New System.Drawing.Size(80, 27)
        Me.cmdE2AddCommonSheet.Text = "Add >"
        Me.lstE2TargetCommonSheets.IntegralHeight = False
        Me.lstE2TargetCommonSheets.Location = New System.Drawing.Point(275, 268)
        Me.lstE2TargetCommonSheets.Name = "lstE2TargetCommonSheets"
        Me.lstE2TargetCommonSheets.Size = New System.Drawing.Size(180, 150)
        Me.lstE2AllSheets.IntegralHeight = False
        Me.lstE2AllSheets.Location = New System.Drawing.Point(5, 268)
        Me.lstE2AllSheets.Name = "lstE2AllSheets"
        Me.lstE2AllSheets.Size = New System.Drawing.Size(180, 150)
        Me.stsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.slbMain, Me.slbMain2, Me.slbEncoding})
        Me.stsMain.Location = New System.Drawing.Point(0, 678)
        Me.stsMain.Name = "stsMain"
        Me.stsMain.Size = New System.Drawing.Size(1000, 22)
        Me.slbMain2.Name = "slbMain2"
        Me.slbMain2.AutoSize = False
        Me.slbMain2.Size = New System.Drawing.Size(830, 17)
        Me.slbMain2.Spring = True
        Me.slbMain2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.Label14)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.cboC1TargetFileType)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.chkC1SubFolders)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.dgvC1Folders)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.cmdC1SelectFolder)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.cmdC1DeleteFolderItem)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.dgvC1Files)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.cmdC1SelectFiles)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.cmdC1DeleteFileItem)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.cmdC1ClearAll)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.gpC1CsvFileFormat)
        Me.pnlC1CsvMergeToCsv.Controls.Add(Me.gpC1OutputOptions)
        Me.pnlC1CsvMergeToCsv.Location = New System.Drawing.Point(0, 25)
        Me.pnlC1CsvMergeToCsv.Name = "pnlC1CsvMergeToCsv"
        Me.pnlC1CsvMergeToCsv.Size = New System.Drawing.Size(806, 528)
        Me.cmdC1ViewOutputFilePath.Location = New System.Drawing.Point(110, 100)
        Me.cmdC1ViewOutputFilePath.Name = "cmdC1ViewOutputFilePath"
        Me.cmdC1ViewOutputFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdC1ViewOutputFilePath.Text = "Open Folder"
        Me.cmdC1OutputFilePath.Location = New System.Drawing.Point(10, 100)
        Me.cmdC1OutputFilePath.Name = "cmdC1OutputFilePath"
        Me.cmdC1OutputFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdC1OutputFilePath.Text = "Browse..."
        Me.cboC1Header.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1Header.Location = New System.Drawing.Point(110, 47)
        Me.cboC1Header.Name = "cboC1Header"
        Me.cboC1Header.Size = New System.Drawing.Size(200, 21)
        Me.lblC1Header.AutoSize = True
        Me.lblC1Header.Location = New System.Drawing.Point(10, 50)
        Me.lblC1Header.Name = "lblC1Header"
        Me.lblC1Header.Size = New System.Drawing.Size(46, 13)
        Me.lblC1Header.Text = "Header:"
        Me.lblC1OutputFilePath.AutoSize = True
        Me.lblC1OutputFilePath.Location = New System.Drawing.Point(10, 52)
        Me.lblC1OutputFilePath.Name = "lblC1OutputFilePath"
        Me.lblC1OutputFilePath.Size = New System.Drawing.Size(76, 13)
        Me.lblC1OutputFilePath.Text = "Output file:"
        Me.txtC1OutputFilePath.Location = New System.Drawing.Point(10, 70)
        Me.txtC1OutputFilePath.Name = "txtC1OutputFilePath"
        Me.txtC1OutputFilePath.Size = New System.Drawing.Size(310, 20)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 13)
        Me.Label14.Text = "File type:"
        Me.cboE1Linefeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1Linefeed.Location = New System.Drawing.Point(165, 70)
        Me.cboE1Linefeed.Name = "cboE1Linefeed"
        Me.cboE1Linefeed.Size = New System.Drawing.Size(150, 21)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.cboC2TargetFileType)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.chkC2SubFolders)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.dgvC2Folders)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.cmdC2SelectFolder)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.cmdC2DeleteFolderItem)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.dgvC2Files)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.cmdC2SelectFiles)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.cmdC2DeleteFileItem)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.cmdC2ClearAll)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.gpC2CsvFileFormat)
        Me.pnlC2CsvConvertToExcel.Controls.Add(Me.gpC2OutputOptions)
        Me.pnlC2CsvConvertToExcel.Location = New System.Drawing.Point(0, 25)
        Me.pnlC2CsvConvertToExcel.Name = "pnlC2CsvConvertToExcel"
        Me.pnlC2CsvConvertToExcel.Size = New System.Drawing.Size(806, 528)
        Me.cboC2Header.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2Header.Location = New System.Drawing.Point(110, 47)
        Me.cboC2Header.Name = "cboC2Header"
        Me.cboC2Header.Size = New System.Drawing.Size(200, 21)
        Me.lblC2Header.AutoSize = True
        Me.lblC2Header.Location = New System.Drawing.Point(10, 50)
        Me.lblC2Header.Name = "lblC2Header"
        Me.lblC2Header.Size = New System.Drawing.Size(46, 13)
        Me.lblC2Header.Text = "Header:"
        Me.cboC2DelimitChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2DelimitChar.Location = New System.Drawing.Point(110, 76)
        Me.cboC2DelimitChar.Name = "cboC2DelimitChar"
        Me.cboC2DelimitChar.Size = New System.Drawing.Size(110, 21)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 79)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 13)
        Me.Label19.Text = "Delimiter:"
        Me.tabC2Output.Controls.Add(Me.tpgC2_1)
        Me.tabC2Output.Controls.Add(Me.tpgC2_2)
        Me.tabC2Output.Location = New System.Drawing.Point(10, 45)
        Me.tabC2Output.Name = "tabC2Output"
        Me.tabC2Output.Size = New System.Drawing.Size(380, 178)
        Me.tpgC2_1.Controls.Add(Me.Label24)
        Me.tpgC2_1.Controls.Add(Me.txtC21OutputFolder)
        Me.tpgC2_1.Controls.Add(Me.cmdC2SelectOutputFolderPath)
        Me.tpgC2_1.Controls.Add(Me.cmdC21ViewOutputFolder)
        Me.tpgC2_1.Controls.Add(Me.Label26)
        Me.tpgC2_1.Controls.Add(Me.cboC21SheetName)
        Me.tpgC2_1.Controls.Add(Me.txtC21CustomSheetName)
        Me.tpgC2_1.Controls.Add(Me.lblC21WorkSheetnameMaxLen)
        Me.tpgC2_1.Location = New System.Drawing.Point(4, 22)
        Me.tpgC2_1.Name = "tpgC2_1"
        Me.tpgC2_1.Size = New System.Drawing.Size(372, 152)
        Me.tpgC2_1.Text = "One workbook per file"
        Me.tpgC2_2.Controls.Add(Me.lblPC22OutputFilePath)
        Me.tpgC2_2.Controls.Add(Me.txtC22OutputFilePath)
        Me.tpgC2_2.Controls.Add(Me.cmdC22OutputFilePath)
        Me.tpgC2_2.Controls.Add(Me.cmdC22ViewOutputFolder)
        Me.tpgC2_2.Location = New System.Drawing.Point(4, 22)
        Me.tpgC2_2.Name = "tpgC2_2"
        Me.tpgC2_2.Size = New System.Drawing.Size(372, 152)
        Me.tpgC2_2.Text = "One workbook for all files"
        Me.cmdC21ViewOutputFolder.Location = New System.Drawing.Point(284, 24)
        Me.cmdC21ViewOutputFolder.Name = "cmdC21ViewOutputFolder"
        Me.cmdC21ViewOutputFolder.Size = New System.Drawing.Size(80, 27)
        Me.cmdC21ViewOutputFolder.Text = "Open Folder"
        Me.cmdC2SelectOutputFolderPath.Location = New System.Drawing.Point(200, 24)
        Me.cmdC2SelectOutputFolderPath.Name = "cmdC2SelectOutputFolderPath"
        Me.cmdC2SelectOutputFolderPath.Size = New System.Drawing.Size(80, 27)
        Me.cmdC2SelectOutputFolderPath.Text = "Browse..."
        Me.txtC21OutputFolder.Location = New System.Drawing.Point(6, 26)
        Me.txtC21OutputFolder.Name = "txtC21OutputFolder"
        Me.txtC21OutputFolder.Size = New System.Drawing.Size(190, 20)
        Me.cmdE1SelectFiles.Location = New System.Drawing.Point(310, 171)
        Me.cmdE1SelectFiles.Name = "cmdE1SelectFiles"
        Me.cmdE1SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdE1SelectFiles.Text = "Select Files"
        Me.gpE1OutputOptions.Controls.Add(Me.optE1ConvertToCSV)
        Me.gpE1OutputOptions.Controls.Add(Me.optE1ConvertToTXT)
        Me.gpE1OutputOptions.Controls.Add(Me.chkE1SkipEmptyWorksheet)
        Me.gpE1OutputOptions.Controls.Add(Me.cboE1DelimitChar)
        Me.gpE1OutputOptions.Controls.Add(Me.txtE1CustomDelimitChar)
        Me.gpE1OutputOptions.Controls.Add(Me.cboE1Linefeed)
        Me.gpE1OutputOptions.Controls.Add(Me.chkE1Header)
        Me.gpE1OutputOptions.Controls.Add(Me.lblE1Header)
        Me.gpE1OutputOptions.Controls.Add(Me.cboE1Header)
        Me.gpE1OutputOptions.Controls.Add(Me.Label29)
        Me.gpE1OutputOptions.Controls.Add(Me.cboE1FieldEnclosure)
        Me.gpE1OutputOptions.Controls.Add(Me.Label32)
        Me.gpE1OutputOptions.Controls.Add(Me.cboE1FieldEnclosureChar)
        Me.gpE1OutputOptions.Controls.Add(Me.cboE1EscapeEnclosureChar)
        Me.gpE1OutputOptions.Location = New System.Drawing.Point(465, 213)
        Me.gpE1OutputOptions.Name = "gpE1OutputOptions"
        Me.gpE1OutputOptions.Size = New System.Drawing.Size(335, 207)
        Me.gpE1OutputOptions.Text = "Output options"
        Me.chkE1SkipEmptyWorksheet.AutoSize = True
        Me.chkE1SkipEmptyWorksheet.Location = New System.Drawing.Point(10, 45)
        Me.chkE1SkipEmptyWorksheet.Name = "chkE1SkipEmptyWorksheet"
        Me.chkE1SkipEmptyWorksheet.Size = New System.Drawing.Size(150, 17)
        Me.chkE1SkipEmptyWorksheet.Text = "Skip empty worksheets"
        Me.cboE1ExcelFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1ExcelFileType.Location = New System.Drawing.Point(10, 18)
        Me.cboE1ExcelFileType.Name = "cboE1ExcelFileType"
        Me.cboE1ExcelFileType.Size = New System.Drawing.Size(150, 21)
        Me.txtE1CustomDelimitChar.Location = New System.Drawing.Point(115, 70)
        Me.txtE1CustomDelimitChar.Name = "txtE1CustomDelimitChar"
        Me.txtE1CustomDelimitChar.Size = New System.Drawing.Size(40, 20)
        Me.cboE2ExcelFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2ExcelFileType.Location = New System.Drawing.Point(10, 18)
        Me.cboE2ExcelFileType.Name = "cboE2ExcelFileType"
        Me.cboE2ExcelFileType.Size = New System.Drawing.Size(150, 21)
        Me.dgvE2Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colE2Folders})
        Me.dgvE2Folders.AllowUserToAddRows = False
        Me.dgvE2Folders.AllowUserToDeleteRows = False
        Me.dgvE2Folders.AllowUserToResizeRows = False
        Me.dgvE2Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvE2Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvE2Folders.ReadOnly = True
        Me.dgvE2Folders.RowHeadersVisible = False
        Me.dgvE2Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvE2Folders.Location = New System.Drawing.Point(10, 46)
        Me.dgvE2Folders.Name = "dgvE2Folders"
        Me.dgvE2Folders.Size = New System.Drawing.Size(290, 120)
        Me.cmdE2DeleteFolderItem.Location = New System.Drawing.Point(110, 171)
        Me.cmdE2DeleteFolderItem.Name = "cmdE2DeleteFolderItem"
        Me.cmdE2DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdE2DeleteFolderItem.Text = "Remove Folder"
        Me.cmdE2SelectFolder.Location = New System.Drawing.Point(10, 171)
        Me.cmdE2SelectFolder.Name = "cmdE2SelectFolder"
        Me.cmdE2SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdE2SelectFolder.Text = "Select Folder"
        Me.cmdE2DeleteFileItem.Location = New System.Drawing.Point(410, 171)
        Me.cmdE2DeleteFileItem.Name = "cmdE2DeleteFileItem"
        Me.cmdE2DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdE2DeleteFileItem.Text = "Remove File"
        Me.cmdE2ClearAll.Location = New System.Drawing.Point(510, 171)
        Me.cmdE2ClearAll.Name = "cmdE2ClearAll"
        Me.cmdE2ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdE2ClearAll.Text = "Clear All"
        Me.cmdE2SelectFiles.Location = New System.Drawing.Point(310, 171)
        Me.cmdE2SelectFiles.Name = "cmdE2SelectFiles"
        Me.cmdE2SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdE2SelectFiles.Text = "Select Files"
        Me.dgvE2Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colE2Files})
        Me.dgvE2Files.AllowUserToAddRows = False
        Me.dgvE2Files.AllowUserToDeleteRows = False
        Me.dgvE2Files.AllowUserToResizeRows = False
        Me.dgvE2Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvE2Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvE2Files.ReadOnly = True
        Me.dgvE2Files.RowHeadersVisible = False
        Me.dgvE2Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvE2Files.Location = New System.Drawing.Point(310, 46)
        Me.dgvE2Files.Name = "dgvE2Files"
        Me.dgvE2Files.Size = New System.Drawing.Size(475, 120)
        Me.gpE2OutputOptions.Controls.Add(Me.optE2MergeToCSV)
        Me.gpE2OutputOptions.Controls.Add(Me.optE2MergeToTXT)
        Me.gpE2OutputOptions.Controls.Add(Me.cboE2DelimitChar)
        Me.gpE2OutputOptions.Controls.Add(Me.txtE2CustomDelimitChar)
        Me.gpE2OutputOptions.Controls.Add(Me.cboE2Linefeed)
        Me.gpE2OutputOptions.Controls.Add(Me.chkE2Header)
        Me.gpE2OutputOptions.Controls.Add(Me.lblE2Header)
        Me.gpE2OutputOptions.Controls.Add(Me.cboE2Header)
        Me.gpE2OutputOptions.Controls.Add(Me.Label34)
        Me.gpE2OutputOptions.Controls.Add(Me.cboE2FieldEnclosure)
        Me.gpE2OutputOptions.Controls.Add(Me.Label33)
        Me.gpE2OutputOptions.Controls.Add(Me.cboE2FieldEnclosureChar)
        Me.gpE2OutputOptions.Controls.Add(Me.cboE2EscapeEnclosureChar)
        Me.gpE2OutputOptions.Location = New System.Drawing.Point(465, 213)
        Me.gpE2OutputOptions.Name = "gpE2OutputOptions"
        Me.gpE2OutputOptions.Size = New System.Drawing.Size(335, 207)
        Me.gpE2OutputOptions.Text = "Output options"
        Me.txtE2CustomDelimitChar.Location = New System.Drawing.Point(115, 70)
        Me.txtE2CustomDelimitChar.Name = "txtE2CustomDelimitChar"
        Me.txtE2CustomDelimitChar.Size = New System.Drawing.Size(40, 20)
        Me.lblE2Header.AutoSize = True
        Me.lblE2Header.Location = New System.Drawing.Point(10, 125)
        Me.lblE2Header.Name = "lblE2Header"
        Me.lblE2Header.Size = New System.Drawing.Size(46, 13)
        Me.lblE2Header.Text = "Header:"
        Me.cboE2DelimitChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2DelimitChar.Location = New System.Drawing.Point(10, 70)
        Me.cboE2DelimitChar.Name = "cboE2DelimitChar"
        Me.cboE2DelimitChar.Size = New System.Drawing.Size(100, 21)
        Me.cboE2Header.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2Header.Location = New System.Drawing.Point(110, 122)
        Me.cboE2Header.Name = "cboE2Header"
        Me.cboE2Header.Size = New System.Drawing.Size(205, 21)
        Me.cboE2Linefeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2Linefeed.Location = New System.Drawing.Point(165, 70)
        Me.cboE2Linefeed.Name = "cboE2Linefeed"
        Me.cboE2Linefeed.Size = New System.Drawing.Size(150, 21)
        Me.optE1ConvertToTXT.AutoSize = True
        Me.optE1ConvertToTXT.Location = New System.Drawing.Point(150, 20)
        Me.optE1ConvertToTXT.Name = "optE1ConvertToTXT"
        Me.optE1ConvertToTXT.Size = New System.Drawing.Size(108, 17)
        Me.optE1ConvertToTXT.Text = "Convert to TXT"
        Me.optE1ConvertToCSV.AutoSize = True
        Me.optE1ConvertToCSV.Checked = True
        Me.optE1ConvertToCSV.Location = New System.Drawing.Point(10, 20)
        Me.optE1ConvertToCSV.Name = "optE1ConvertToCSV"
        Me.optE1ConvertToCSV.Size = New System.Drawing.Size(108, 17)
        Me.optE1ConvertToCSV.Text = "Convert to CSV"
        Me.optE2MergeToTXT.AutoSize = True
        Me.optE2MergeToTXT.Location = New System.Drawing.Point(150, 20)
        Me.optE2MergeToTXT.Name = "optE2MergeToTXT"
        Me.optE2MergeToTXT.Size = New System.Drawing.Size(96, 17)
        Me.optE2MergeToTXT.Text = "Merge to TXT"
        Me.optE2MergeToCSV.AutoSize = True
        Me.optE2MergeToCSV.Checked = True
        Me.optE2MergeToCSV.Location = New System.Drawing.Point(10, 20)
        Me.optE2MergeToCSV.Name = "optE2MergeToCSV"
        Me.optE2MergeToCSV.Size = New System.Drawing.Size(96, 17)
        Me.optE2MergeToCSV.Text = "Merge to CSV"
        Me.dgvC1Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC1Folders})
        Me.dgvC1Folders.AllowUserToAddRows = False
        Me.dgvC1Folders.AllowUserToDeleteRows = False
        Me.dgvC1Folders.AllowUserToResizeRows = False
        Me.dgvC1Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC1Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC1Folders.ReadOnly = True
        Me.dgvC1Folders.RowHeadersVisible = False
        Me.dgvC1Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC1Folders.Location = New System.Drawing.Point(5, 33)
        Me.dgvC1Folders.Name = "dgvC1Folders"
        Me.dgvC1Folders.Size = New System.Drawing.Size(290, 120)
        Me.cmdC1DeleteFolderItem.Location = New System.Drawing.Point(105, 158)
        Me.cmdC1DeleteFolderItem.Name = "cmdC1DeleteFolderItem"
        Me.cmdC1DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC1DeleteFolderItem.Text = "Remove Folder"
        Me.cmdC1SelectFolder.Location = New System.Drawing.Point(5, 158)
        Me.cmdC1SelectFolder.Name = "cmdC1SelectFolder"
        Me.cmdC1SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdC1SelectFolder.Text = "Select Folder"
        Me.cmdC1DeleteFileItem.Location = New System.Drawing.Point(405, 158)
        Me.cmdC1DeleteFileItem.Name = "cmdC1DeleteFileItem"
        Me.cmdC1DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC1DeleteFileItem.Text = "Remove File"
        Me.cmdC1SelectFiles.Location = New System.Drawing.Point(305, 158)
        Me.cmdC1SelectFiles.Name = "cmdC1SelectFiles"
        Me.cmdC1SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdC1SelectFiles.Text = "Select Files"
        Me.dgvC1Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC1Files})
        Me.dgvC1Files.AllowUserToAddRows = False
        Me.dgvC1Files.AllowUserToDeleteRows = False
        Me.dgvC1Files.AllowUserToResizeRows = False
        Me.dgvC1Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC1Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC1Files.ReadOnly = True
        Me.dgvC1Files.RowHeadersVisible = False
        Me.dgvC1Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC1Files.Location = New System.Drawing.Point(305, 33)
        Me.dgvC1Files.Name = "dgvC1Files"
        Me.dgvC1Files.Size = New System.Drawing.Size(495, 120)
        Me.dgvE1Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colE1Folders})
        Me.dgvE1Folders.AllowUserToAddRows = False
        Me.dgvE1Folders.AllowUserToDeleteRows = False
        Me.dgvE1Folders.AllowUserToResizeRows = False
        Me.dgvE1Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvE1Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvE1Folders.ReadOnly = True
        Me.dgvE1Folders.RowHeadersVisible = False
        Me.dgvE1Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvE1Folders.Location = New System.Drawing.Point(10, 46)
        Me.dgvE1Folders.Name = "dgvE1Folders"
        Me.dgvE1Folders.Size = New System.Drawing.Size(290, 120)
        Me.cmdE1DeleteFolderItem.Location = New System.Drawing.Point(110, 171)
        Me.cmdE1DeleteFolderItem.Name = "cmdE1DeleteFolderItem"
        Me.cmdE1DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdE1DeleteFolderItem.Text = "Remove Folder"
        Me.cmdE1SelectFolder.Location = New System.Drawing.Point(10, 171)
        Me.cmdE1SelectFolder.Name = "cmdE1SelectFolder"
        Me.cmdE1SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdE1SelectFolder.Text = "Select Folder"
        Me.cboC1TargetFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1TargetFileType.Location = New System.Drawing.Point(70, 5)
        Me.cboC1TargetFileType.Name = "cboC1TargetFileType"
        Me.cboC1TargetFileType.Size = New System.Drawing.Size(150, 21)
        Me.cboC2TargetFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2TargetFileType.Location = New System.Drawing.Point(5, 5)
        Me.cboC2TargetFileType.Name = "cboC2TargetFileType"
        Me.cboC2TargetFileType.Size = New System.Drawing.Size(150, 21)
        Me.dgvC2Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC2Folders})
        Me.dgvC2Folders.AllowUserToAddRows = False
        Me.dgvC2Folders.AllowUserToDeleteRows = False
        Me.dgvC2Folders.AllowUserToResizeRows = False
        Me.dgvC2Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC2Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC2Folders.ReadOnly = True
        Me.dgvC2Folders.RowHeadersVisible = False
        Me.dgvC2Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC2Folders.Location = New System.Drawing.Point(5, 33)
        Me.dgvC2Folders.Name = "dgvC2Folders"
        Me.dgvC2Folders.Size = New System.Drawing.Size(290, 120)
        Me.cmdC2DeleteFolderItem.Location = New System.Drawing.Point(105, 158)
        Me.cmdC2DeleteFolderItem.Name = "cmdC2DeleteFolderItem"
        Me.cmdC2DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC2DeleteFolderItem.Text = "Remove Folder"
        Me.cmdC2SelectFolder.Location = New System.Drawing.Point(5, 158)
        Me.cmdC2SelectFolder.Name = "cmdC2SelectFolder"
        Me.cmdC2SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdC2SelectFolder.Text = "Select Folder"
        Me.cmdC2DeleteFileItem.Location = New System.Drawing.Point(405, 158)
        Me.cmdC2DeleteFileItem.Name = "cmdC2DeleteFileItem"
        Me.cmdC2DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC2DeleteFileItem.Text = "Remove File"
        Me.cmdC2ClearAll.Location = New System.Drawing.Point(505, 158)
        Me.cmdC2ClearAll.Name = "cmdC2ClearAll"
        Me.cmdC2ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdC2ClearAll.Text = "Clear All"
        Me.cmdC2SelectFiles.Location = New System.Drawing.Point(305, 158)
        Me.cmdC2SelectFiles.Name = "cmdC2SelectFiles"
        Me.cmdC2SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdC2SelectFiles.Text = "Select Files"
        Me.dgvC2Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC2Files})
        Me.dgvC2Files.AllowUserToAddRows = False
        Me.dgvC2Files.AllowUserToDeleteRows = False
        Me.dgvC2Files.AllowUserToResizeRows = False
        Me.dgvC2Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC2Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC2Files.ReadOnly = True
        Me.dgvC2Files.RowHeadersVisible = False
        Me.dgvC2Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC2Files.Location = New System.Drawing.Point(305, 33)
        Me.dgvC2Files.Name = "dgvC2Files"
        Me.dgvC2Files.Size = New System.Drawing.Size(495, 120)
        Me.txtC2CustomDelimitChar.Location = New System.Drawing.Point(225, 76)
        Me.txtC2CustomDelimitChar.Name = "txtC2CustomDelimitChar"
        Me.txtC2CustomDelimitChar.Size = New System.Drawing.Size(50, 20)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(6, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(88, 13)
        Me.Label24.Text = "Output folder:"
        Me.lblPC22OutputFilePath.AutoSize = True
        Me.lblPC22OutputFilePath.Location = New System.Drawing.Point(6, 8)
        Me.lblPC22OutputFilePath.Name = "lblPC22OutputFilePath"
        Me.lblPC22OutputFilePath.Size = New System.Drawing.Size(76, 13)
        Me.lblPC22OutputFilePath.Text = "Output file:"
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 65)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(70, 13)
        Me.Label26.Text = "Sheet name:"
        Me.cboC21SheetName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC21SheetName.Location = New System.Drawing.Point(85, 62)
        Me.cboC21SheetName.Name = "cboC21SheetName"
        Me.cboC21SheetName.Size = New System.Drawing.Size(130, 21)
        Me.txtC21CustomSheetName.Location = New System.Drawing.Point(220, 62)
        Me.txtC21CustomSheetName.Name = "txtC21CustomSheetName"
        Me.txtC21CustomSheetName.Size = New System.Drawing.Size(144, 20)
        Me.optC2ConvertToXls.AutoSize = True
        Me.optC2ConvertToXls.Location = New System.Drawing.Point(95, 20)
        Me.optC2ConvertToXls.Name = "optC2ConvertToXls"
        Me.optC2ConvertToXls.Size = New System.Drawing.Size(144, 17)
        Me.optC2ConvertToXls.Text = "Excel 97-2003 (.xls)"
        Me.optC2ConvertToXlsx.AutoSize = True
        Me.optC2ConvertToXlsx.Location = New System.Drawing.Point(240, 20)
        Me.optC2ConvertToXlsx.Name = "optC2ConvertToXlsx"
        Me.optC2ConvertToXlsx.Size = New System.Drawing.Size(138, 17)
        Me.optC2ConvertToXlsx.Text = "Excel 2007+ (.xlsx)"
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 22)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(82, 13)
        Me.Label23.Text = "Excel format:"
        Me.cmdC22ViewOutputFolder.Location = New System.Drawing.Point(284, 24)
        Me.cmdC22ViewOutputFolder.Name = "cmdC22ViewOutputFolder"
        Me.cmdC22ViewOutputFolder.Size = New System.Drawing.Size(80, 27)
        Me.cmdC22ViewOutputFolder.Text = "Open Folder"
        Me.cmdC22OutputFilePath.Location = New System.Drawing.Point(200, 24)
        Me.cmdC22OutputFilePath.Name = "cmdC22OutputFilePath"
        Me.cmdC22OutputFilePath.Size = New System.Drawing.Size(80, 27)
        Me.cmdC22OutputFilePath.Text = "Browse..."
        Me.txtC22OutputFilePath.Location = New System.Drawing.Point(6, 26)
        Me.txtC22OutputFilePath.Name = "txtC22OutputFilePath"
        Me.txtC22OutputFilePath.Size = New System.Drawing.Size(190, 20)
        Me.cmdUsage.Location = New System.Drawing.Point(700, 7)
        Me.cmdUsage.Name = "cmdUsage"
        Me.cmdUsage.Size = New System.Drawing.Size(100, 27)
        Me.cmdUsage.Text = "How to Use"
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 152)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(94, 13)
        Me.Label29.Text = "Enclose fields:"
        Me.cboE1FieldEnclosure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1FieldEnclosure.Location = New System.Drawing.Point(110, 149)
        Me.cboE1FieldEnclosure.Name = "cboE1FieldEnclosure"
        Me.cboE1FieldEnclosure.Size = New System.Drawing.Size(205, 21)
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 179)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(94, 13)
        Me.Label32.Text = "Enclosure char:"
        Me.cboE1FieldEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1FieldEnclosureChar.Location = New System.Drawing.Point(110, 176)
        Me.cboE1FieldEnclosureChar.Name = "cboE1FieldEnclosureChar"
        Me.cboE1FieldEnclosureChar.Size = New System.Drawing.Size(90, 21)
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 179)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(94, 13)
        Me.Label33.Text = "Enclosure char:"
        Me.cboE2FieldEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2FieldEnclosureChar.Location = New System.Drawing.Point(110, 176)
        Me.cboE2FieldEnclosureChar.Name = "cboE2FieldEnclosureChar"
        Me.cboE2FieldEnclosureChar.Size = New System.Drawing.Size(90, 21)
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(10, 152)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(94, 13)
        Me.Label34.Text = "Enclose fields:"
        Me.cboE2FieldEnclosure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2FieldEnclosure.Location = New System.Drawing.Point(110, 149)
        Me.cboE2FieldEnclosure.Name = "cboE2FieldEnclosure"
        Me.cboE2FieldEnclosure.Size = New System.Drawing.Size(205, 21)
        Me.lblC1FieldEnclosureChar.AutoSize = True
        Me.lblC1FieldEnclosureChar.Location = New System.Drawing.Point(10, 108)
        Me.lblC1FieldEnclosureChar.Name = "lblC1FieldEnclosureChar"
        Me.lblC1FieldEnclosureChar.Size = New System.Drawing.Size(94, 13)
        Me.lblC1FieldEnclosureChar.Text = "Enclosure char:"
        Me.cboC1FieldEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1FieldEnclosureChar.Location = New System.Drawing.Point(110, 105)
        Me.cboC1FieldEnclosureChar.Name = "cboC1FieldEnclosureChar"
        Me.cboC1FieldEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.lblC1Linefeed.AutoSize = True
        Me.lblC1Linefeed.Location = New System.Drawing.Point(10, 137)
        Me.lblC1Linefeed.Name = "lblC1Linefeed"
        Me.lblC1Linefeed.Size = New System.Drawing.Size(70, 13)
        Me.lblC1Linefeed.Text = "Line break:"
        Me.cboC1Linefeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1Linefeed.Location = New System.Drawing.Point(110, 134)
        Me.cboC1Linefeed.Name = "cboC1Linefeed"
        Me.cboC1Linefeed.Size = New System.Drawing.Size(110, 21)
        Me.pnlLicense.Controls.Add(Me.GroupBox2)
        Me.pnlLicense.Controls.Add(Me.GroupBox3)
        Me.pnlLicense.Location = New System.Drawing.Point(0, 25)
        Me.pnlLicense.Name = "pnlLicense"
        Me.pnlLicense.Size = New System.Drawing.Size(806, 628)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.txtLicDesc)
        Me.GroupBox2.Controls.Add(Me.lblLicenseStatus)
        Me.GroupBox2.Controls.Add(Me.cmdLicDelete)
        Me.GroupBox2.Location = New System.Drawing.Point(5, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(795, 170)
        Me.GroupBox2.Text = "Licence"
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(10, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(100, 13)
        Me.Label36.Text = "Licence details:"
        Me.GroupBox3.Controls.Add(Me.Label39)
        Me.GroupBox3.Controls.Add(Me.txtLicPcIdEnc)
        Me.GroupBox3.Controls.Add(Me.cmdLicCopyPcId)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Controls.Add(Me.txtLicKey)
        Me.GroupBox3.Controls.Add(Me.cmdLicInstallKey)
        Me.GroupBox3.Controls.Add(Me.cmdLicPurchase)
        Me.GroupBox3.Controls.Add(Me.cmdLicHelp)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 180)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(795, 145)
        Me.GroupBox3.Text = "Activation"
        Me.cmdLicHelp.Location = New System.Drawing.Point(220, 100)
        Me.cmdLicHelp.Name = "cmdLicHelp"
        Me.cmdLicHelp.Size = New System.Drawing.Size(115, 27)
        Me.cmdLicHelp.Text = "Help"
        Me.cmdLicCopyPcId.Location = New System.Drawing.Point(670, 23)
        Me.cmdLicCopyPcId.Name = "cmdLicCopyPcId"
        Me.cmdLicCopyPcId.Size = New System.Drawing.Size(115, 27)
        Me.cmdLicCopyPcId.Text = "Copy PC ID"
        Me.cmdLicPurchase.Location = New System.Drawing.Point(100, 100)
        Me.cmdLicPurchase.Name = "cmdLicPurchase"
        Me.cmdLicPurchase.Size = New System.Drawing.Size(115, 27)
        Me.cmdLicPurchase.Text = "Purchase"
        Me.cmdLicInstallKey.Location = New System.Drawing.Point(670, 58)
        Me.cmdLicInstallKey.Name = "cmdLicInstallKey"
        Me.cmdLicInstallKey.Size = New System.Drawing.Size(115, 27)
        Me.cmdLicInstallKey.Text = "Install Key"
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(10, 28)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(40, 13)
        Me.Label39.Text = "PC ID:"
        Me.txtLicPcIdEnc.ReadOnly = True
        Me.txtLicPcIdEnc.Location = New System.Drawing.Point(100, 25)
        Me.txtLicPcIdEnc.Name = "txtLicPcIdEnc"
        Me.txtLicPcIdEnc.Size = New System.Drawing.Size(560, 20)
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(10, 63)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(76, 13)
        Me.Label40.Text = "Licence key:"
        Me.lblLicenseStatus.AutoSize = False
        Me.lblLicenseStatus.Location = New System.Drawing.Point(10, 132)
        Me.lblLicenseStatus.Name = "lblLicenseStatus"
        Me.lblLicenseStatus.Size = New System.Drawing.Size(560, 17)
        Me.txtC1CustomDelimitChar.Location = New System.Drawing.Point(225, 76)
        Me.txtC1CustomDelimitChar.Name = "txtC1CustomDelimitChar"
        Me.txtC1CustomDelimitChar.Size = New System.Drawing.Size(50, 20)
        Me.cboC1DelimitChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1DelimitChar.Location = New System.Drawing.Point(110, 76)
        Me.cboC1DelimitChar.Name = "cboC1DelimitChar"
        Me.cboC1DelimitChar.Size = New System.Drawing.Size(110, 21)
        Me.lblC1DelimitChar.AutoSize = True
        Me.lblC1DelimitChar.Location = New System.Drawing.Point(10, 79)
        Me.lblC1DelimitChar.Name = "lblC1DelimitChar"
        Me.lblC1DelimitChar.Size = New System.Drawing.Size(64, 13)
        Me.lblC1DelimitChar.Text = "Delimiter:"
        Me.cboC1CommentChars.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1CommentChars.Location = New System.Drawing.Point(110, 163)
        Me.cboC1CommentChars.Name = "cboC1CommentChars"
        Me.cboC1CommentChars.Size = New System.Drawing.Size(110, 21)
        Me.txtC1CommentChars.Location = New System.Drawing.Point(225, 163)
        Me.txtC1CommentChars.Name = "txtC1CommentChars"
        Me.txtC1CommentChars.Size = New System.Drawing.Size(50, 20)
        Me.chkC1RemoveEmptyLines.AutoSize = True
        Me.chkC1RemoveEmptyLines.Location = New System.Drawing.Point(10, 22)
        Me.chkC1RemoveEmptyLines.Name = "chkC1RemoveEmptyLines"
        Me.chkC1RemoveEmptyLines.Size = New System.Drawing.Size(132, 17)
        Me.chkC1RemoveEmptyLines.Text = "Remove empty lines"
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(235, 108)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(76, 13)
        Me.Label37.Text = "Escape char:"
        Me.cboC1EscapeEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1EscapeEnclosureChar.Location = New System.Drawing.Point(320, 105)
        Me.cboC1EscapeEnclosureChar.Name = "cboC1EscapeEnclosureChar"
        Me.cboC1EscapeEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.txtC1CustomLinefeed.Location = New System.Drawing.Point(225, 134)
        Me.txtC1CustomLinefeed.Name = "txtC1CustomLinefeed"
        Me.txtC1CustomLinefeed.Size = New System.Drawing.Size(50, 20)
        Me.lblC1RemoveCommentLines.AutoSize = True
        Me.lblC1RemoveCommentLines.Location = New System.Drawing.Point(10, 195)
        Me.lblC1RemoveCommentLines.Name = "lblC1RemoveCommentLines"
        Me.lblC1RemoveCommentLines.Size = New System.Drawing.Size(88, 13)
        Me.lblC1RemoveCommentLines.Text = "Comment lines:"
        Me.cboC1RemoveCommentLines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC1RemoveCommentLines.Location = New System.Drawing.Point(110, 192)
        Me.cboC1RemoveCommentLines.Name = "cboC1RemoveCommentLines"
        Me.cboC1RemoveCommentLines.Size = New System.Drawing.Size(200, 21)
        Me.lblC1CommentChars.AutoSize = True
        Me.lblC1CommentChars.Location = New System.Drawing.Point(10, 166)
        Me.lblC1CommentChars.Name = "lblC1CommentChars"
        Me.lblC1CommentChars.Size = New System.Drawing.Size(88, 13)
        Me.lblC1CommentChars.Text = "Comment chars:"
        Me.pnlSettings.Controls.Add(Me.tabSettings)
        Me.pnlSettings.Controls.Add(Me.cmdSEdit)
        Me.pnlSettings.Controls.Add(Me.cmdSSave)
        Me.pnlSettings.Controls.Add(Me.cmdSCancel)
        Me.pnlSettings.Location = New System.Drawing.Point(0, 25)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(806, 628)
        Me.cmdSCancel.Location = New System.Drawing.Point(205, 315)
        Me.cmdSCancel.Name = "cmdSCancel"
        Me.cmdSCancel.Size = New System.Drawing.Size(95, 27)
        Me.cmdSCancel.Text = "Cancel"
        Me.cmdSSave.Location = New System.Drawing.Point(105, 315)
        Me.cmdSSave.Name = "cmdSSave"
        Me.cmdSSave.Size = New System.Drawing.Size(95, 27)
        Me.cmdSSave.Text = "Save"
        Me.cmdSEdit.Location = New System.Drawing.Point(5, 315)
        Me.cmdSEdit.Name = "cmdSEdit"
        Me.cmdSEdit.Size = New System.Drawing.Size(95, 27)
        Me.cmdSEdit.Text = "Edit"
        Me.tabSettings.Controls.Add(Me.tpgSEncoding)
        Me.tabSettings.Location = New System.Drawing.Point(5, 5)
        Me.tabSettings.Name = "tabSettings"
        Me.tabSettings.Size = New System.Drawing.Size(795, 300)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeUtf8)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeUtf16LE)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeUtf16BE)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeUtf32LE)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeUtf32BE)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeAscii)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeAnsi)
        Me.tpgSEncoding.Controls.Add(Me.optSEncodeOther)
        Me.tpgSEncoding.Controls.Add(Me.cboSEncodingOther)
        Me.tpgSEncoding.Controls.Add(Me.chkSAddUtf8Bom)
        Me.tpgSEncoding.Location = New System.Drawing.Point(4, 22)
        Me.tpgSEncoding.Name = "tpgSEncoding"
        Me.tpgSEncoding.Size = New System.Drawing.Size(787, 274)
        Me.tpgSEncoding.Text = "Output encoding"
        Me.optSEncodeOther.AutoSize = True
        Me.optSEncodeOther.Location = New System.Drawing.Point(15, 190)
        Me.optSEncodeOther.Name = "optSEncodeOther"
        Me.optSEncodeOther.Size = New System.Drawing.Size(60, 17)
        Me.optSEncodeOther.Text = "Other:"
        Me.optSEncodeAnsi.AutoSize = True
        Me.optSEncodeAnsi.Location = New System.Drawing.Point(15, 165)
        Me.optSEncodeAnsi.Name = "optSEncodeAnsi"
        Me.optSEncodeAnsi.Size = New System.Drawing.Size(138, 17)
        Me.optSEncodeAnsi.Text = "ANSI (Windows-1252)"
        Me.optSEncodeAscii.AutoSize = True
        Me.optSEncodeAscii.Location = New System.Drawing.Point(15, 140)
        Me.optSEncodeAscii.Name = "optSEncodeAscii"
        Me.optSEncodeAscii.Size = New System.Drawing.Size(54, 17)
        Me.optSEncodeAscii.Text = "ASCII"
        Me.optSEncodeUtf32BE.AutoSize = True
        Me.optSEncodeUtf32BE.Location = New System.Drawing.Point(15, 115)
        Me.optSEncodeUtf32BE.Name = "optSEncodeUtf32BE"
        Me.optSEncodeUtf32BE.Size = New System.Drawing.Size(78, 17)
        Me.optSEncodeUtf32BE.Text = "UTF-32 BE"
        Me.optSEncodeUtf32LE.AutoSize = True
        Me.optSEncodeUtf32LE.Location = New System.Drawing.Point(15, 90)
        Me.optSEncodeUtf32LE.Name = "optSEncodeUtf32LE"
        Me.optSEncodeUtf32LE.Size = New System.Drawing.Size(78, 17)
        Me.optSEncodeUtf32LE.Text = "UTF-32 LE"
        Me.optSEncodeUtf8.AutoSize = True
        Me.optSEncodeUtf8.Checked = True
        Me.optSEncodeUtf8.Location = New System.Drawing.Point(15, 15)
        Me.optSEncodeUtf8.Name = "optSEncodeUtf8"
        Me.optSEncodeUtf8.Size = New System.Drawing.Size(54, 17)
        Me.optSEncodeUtf8.Text = "UTF-8"
        Me.optSEncodeUtf16BE.AutoSize = True
        Me.optSEncodeUtf16BE.Location = New System.Drawing.Point(15, 65)
        Me.optSEncodeUtf16BE.Name = "optSEncodeUtf16BE"
        Me.optSEncodeUtf16BE.Size = New System.Drawing.Size(78, 17)
        Me.optSEncodeUtf16BE.Text = "UTF-16 BE"
        Me.optSEncodeUtf16LE.AutoSize = True
        Me.optSEncodeUtf16LE.Location = New System.Drawing.Point(15, 40)
        Me.optSEncodeUtf16LE.Name = "optSEncodeUtf16LE"
        Me.optSEncodeUtf16LE.Size = New System.Drawing.Size(138, 17)
        Me.optSEncodeUtf16LE.Text = "UTF-16 LE (Unicode)"
        Me.cboSEncodingOther.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSEncodingOther.Location = New System.Drawing.Point(100, 188)
        Me.cboSEncodingOther.Name = "cboSEncodingOther"
        Me.cboSEncodingOther.Size = New System.Drawing.Size(400, 21)
        Me.chkSAddUtf8Bom.AutoSize = True
        Me.chkSAddUtf8Bom.Location = New System.Drawing.Point(15, 225)
        Me.chkSAddUtf8Bom.Name = "chkSAddUtf8Bom"
        Me.chkSAddUtf8Bom.Size = New System.Drawing.Size(306, 17)
        Me.chkSAddUtf8Bom.Text = "Write a byte order mark (BOM) for UTF encodings"
        Me.slbEncoding.Name = "slbEncoding"
        Me.slbEncoding.AutoSize = False
        Me.slbEncoding.Size = New System.Drawing.Size(150, 17)
        Me.slbEncoding.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdC1ClearAll.Location = New System.Drawing.Point(505, 158)
        Me.cmdC1ClearAll.Name = "cmdC1ClearAll"
        Me.cmdC1ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdC1ClearAll.Text = "Clear All"
        Me.txtC2CustomLinefeed.Location = New System.Drawing.Point(110, 134)
        Me.txtC2CustomLinefeed.Name = "txtC2CustomLinefeed"
        Me.txtC2CustomLinefeed.Size = New System.Drawing.Size(50, 20)
        Me.cboC2Linefeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2Linefeed.Location = New System.Drawing.Point(10, 134)
        Me.cboC2Linefeed.Name = "cboC2Linefeed"
        Me.cboC2Linefeed.Size = New System.Drawing.Size(95, 21)
        Me.cboC2EscapeEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2EscapeEnclosureChar.Location = New System.Drawing.Point(110, 105)
        Me.cboC2EscapeEnclosureChar.Name = "cboC2EscapeEnclosureChar"
        Me.cboC2EscapeEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.cboC2FieldEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2FieldEnclosureChar.Location = New System.Drawing.Point(10, 105)
        Me.cboC2FieldEnclosureChar.Name = "cboC2FieldEnclosureChar"
        Me.cboC2FieldEnclosureChar.Size = New System.Drawing.Size(95, 21)
        Me.lblC2CommentChars.AutoSize = True
        Me.lblC2CommentChars.Location = New System.Drawing.Point(10, 166)
        Me.lblC2CommentChars.Name = "lblC2CommentChars"
        Me.lblC2CommentChars.Size = New System.Drawing.Size(88, 13)
        Me.lblC2CommentChars.Text = "Comment chars:"
        Me.txtC2CommentChars.Location = New System.Drawing.Point(225, 163)
        Me.txtC2CommentChars.Name = "txtC2CommentChars"
        Me.txtC2CommentChars.Size = New System.Drawing.Size(50, 20)
        Me.cboC2CommentChars.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2CommentChars.Location = New System.Drawing.Point(110, 163)
        Me.cboC2CommentChars.Name = "cboC2CommentChars"
        Me.cboC2CommentChars.Size = New System.Drawing.Size(110, 21)
        Me.lblC21WorkSheetnameMaxLen.AutoSize = True
        Me.lblC21WorkSheetnameMaxLen.Location = New System.Drawing.Point(85, 90)
        Me.lblC21WorkSheetnameMaxLen.Name = "lblC21WorkSheetnameMaxLen"
        Me.lblC21WorkSheetnameMaxLen.Size = New System.Drawing.Size(142, 13)
        Me.lblC21WorkSheetnameMaxLen.Text = "(31 characters at most)"
        Me.lblC2RemoveCommentLines.AutoSize = True
        Me.lblC2RemoveCommentLines.Location = New System.Drawing.Point(10, 195)
        Me.lblC2RemoveCommentLines.Name = "lblC2RemoveCommentLines"
        Me.lblC2RemoveCommentLines.Size = New System.Drawing.Size(88, 13)
        Me.lblC2RemoveCommentLines.Text = "Comment lines:"
        Me.cboC2RemoveCommentLines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC2RemoveCommentLines.Location = New System.Drawing.Point(110, 192)
        Me.cboC2RemoveCommentLines.Name = "cboC2RemoveCommentLines"
        Me.cboC2RemoveCommentLines.Size = New System.Drawing.Size(200, 21)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cboC3TargetFileType)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.chkC3SubFolders)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.dgvC3Folders)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3SelectFolder)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3DeleteFolderItem)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.dgvC3Files)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3SelectFiles)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3DeleteFileItem)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3ClearAll)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.lblC3SubtractCsvFilePath)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.txtC3SubtractCsvFilePath)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3SubtractCsvFilePath)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.gpC3CsvFileFormat)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cboC3RemoveRecords)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.lblC3TotalFields)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.lstC3AllFields)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3AddField)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.cmdC3RemoveField)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.lblC3SelectedFieldToMatch)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.lstC3SelectedFields)
        Me.pnlC3CsvSubtractTocsv.Controls.Add(Me.gpC3OutputOptions)
        Me.pnlC3CsvSubtractTocsv.Location = New System.Drawing.Point(0, 25)
        Me.pnlC3CsvSubtractTocsv.Name = "pnlC3CsvSubtractTocsv"
        Me.pnlC3CsvSubtractTocsv.Size = New System.Drawing.Size(806, 528)
        Me.txtC3CustomLinefeed.Location = New System.Drawing.Point(110, 134)
        Me.txtC3CustomLinefeed.Name = "txtC3CustomLinefeed"
        Me.txtC3CustomLinefeed.Size = New System.Drawing.Size(50, 20)
        Me.cboC3Linefeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3Linefeed.Location = New System.Drawing.Point(10, 134)
        Me.cboC3Linefeed.Name = "cboC3Linefeed"
        Me.cboC3Linefeed.Size = New System.Drawing.Size(95, 21)
        Me.lblC3RemoveCommentLines.AutoSize = True
        Me.lblC3RemoveCommentLines.Location = New System.Drawing.Point(10, 195)
        Me.lblC3RemoveCommentLines.Name = "lblC3RemoveCommentLines"
        Me.lblC3RemoveCommentLines.Size = New System.Drawing.Size(88, 13)
        Me.lblC3RemoveCommentLines.Text = "Comment lines:"
        Me.cboC3RemoveCommentLines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3RemoveCommentLines.Location = New System.Drawing.Point(110, 192)
        Me.cboC3RemoveCommentLines.Name = "cboC3RemoveCommentLines"
        Me.cboC3RemoveCommentLines.Size = New System.Drawing.Size(200, 21)
        Me.lblC3CommentChars.AutoSize = True
        Me.lblC3CommentChars.Location = New System.Drawing.Point(10, 166)
        Me.lblC3CommentChars.Name = "lblC3CommentChars"
        Me.lblC3CommentChars.Size = New System.Drawing.Size(88, 13)
        Me.lblC3CommentChars.Text = "Comment chars:"
        Me.txtC3CommentChars.Location = New System.Drawing.Point(225, 163)
        Me.txtC3CommentChars.Name = "txtC3CommentChars"
        Me.txtC3CommentChars.Size = New System.Drawing.Size(50, 20)
        Me.cboC3CommentChars.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3CommentChars.Location = New System.Drawing.Point(110, 163)
        Me.cboC3CommentChars.Name = "cboC3CommentChars"
        Me.cboC3CommentChars.Size = New System.Drawing.Size(110, 21)
        Me.cboC3EscapeEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3EscapeEnclosureChar.Location = New System.Drawing.Point(110, 105)
        Me.cboC3EscapeEnclosureChar.Name = "cboC3EscapeEnclosureChar"
        Me.cboC3EscapeEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.cboC3FieldEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3FieldEnclosureChar.Location = New System.Drawing.Point(10, 105)
        Me.cboC3FieldEnclosureChar.Name = "cboC3FieldEnclosureChar"
        Me.cboC3FieldEnclosureChar.Size = New System.Drawing.Size(95, 21)
        Me.cmdC3ViewOutputFolder.Location = New System.Drawing.Point(300, 20)
        Me.cmdC3ViewOutputFolder.Name = "cmdC3ViewOutputFolder"
        Me.cmdC3ViewOutputFolder.Size = New System.Drawing.Size(90, 27)
        Me.cmdC3ViewOutputFolder.Text = "Open Folder"
        Me.cmdC3OutputFolder.Location = New System.Drawing.Point(205, 20)
        Me.cmdC3OutputFolder.Name = "cmdC3OutputFolder"
        Me.cmdC3OutputFolder.Size = New System.Drawing.Size(90, 27)
        Me.cmdC3OutputFolder.Text = "Browse..."
        Me.txtC3OutputFolder.Location = New System.Drawing.Point(10, 22)
        Me.txtC3OutputFolder.Name = "txtC3OutputFolder"
        Me.txtC3OutputFolder.Size = New System.Drawing.Size(190, 20)
        Me.cmdC3RemoveField.Location = New System.Drawing.Point(555, 322)
        Me.cmdC3RemoveField.Name = "cmdC3RemoveField"
        Me.cmdC3RemoveField.Size = New System.Drawing.Size(80, 27)
        Me.cmdC3RemoveField.Text = "< Remove"
        Me.lblC3TotalFields.AutoSize = True
        Me.lblC3TotalFields.Location = New System.Drawing.Point(400, 250)
        Me.lblC3TotalFields.Name = "lblC3TotalFields"
        Me.lblC3TotalFields.Size = New System.Drawing.Size(46, 13)
        Me.lblC3TotalFields.Text = "Fields:"
        Me.lblC3SelectedFieldToMatch.AutoSize = True
        Me.lblC3SelectedFieldToMatch.Location = New System.Drawing.Point(640, 250)
        Me.lblC3SelectedFieldToMatch.Name = "lblC3SelectedFieldToMatch"
        Me.lblC3SelectedFieldToMatch.Size = New System.Drawing.Size(100, 13)
        Me.lblC3SelectedFieldToMatch.Text = "Fields to match:"
        Me.cmdC3AddField.Location = New System.Drawing.Point(555, 290)
        Me.cmdC3AddField.Name = "cmdC3AddField"
        Me.cmdC3AddField.Size = New System.Drawing.Size(80, 27)
        Me.cmdC3AddField.Text = "Add >"
        Me.lstC3SelectedFields.IntegralHeight = False
        Me.lstC3SelectedFields.Location = New System.Drawing.Point(640, 268)
        Me.lstC3SelectedFields.Name = "lstC3SelectedFields"
        Me.lstC3SelectedFields.Size = New System.Drawing.Size(160, 120)
        Me.lstC3AllFields.IntegralHeight = False
        Me.lstC3AllFields.Location = New System.Drawing.Point(400, 268)
        Me.lstC3AllFields.Name = "lstC3AllFields"
        Me.lstC3AllFields.Size = New System.Drawing.Size(150, 120)
        Me.txtC3CustomDelimitChar.Location = New System.Drawing.Point(110, 76)
        Me.txtC3CustomDelimitChar.Name = "txtC3CustomDelimitChar"
        Me.txtC3CustomDelimitChar.Size = New System.Drawing.Size(50, 20)
        Me.cmdC3SubtractCsvFilePath.Location = New System.Drawing.Point(705, 191)
        Me.cmdC3SubtractCsvFilePath.Name = "cmdC3SubtractCsvFilePath"
        Me.cmdC3SubtractCsvFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdC3SubtractCsvFilePath.Text = "Browse..."
        Me.txtC3SubtractCsvFilePath.Location = New System.Drawing.Point(185, 193)
        Me.txtC3SubtractCsvFilePath.Name = "txtC3SubtractCsvFilePath"
        Me.txtC3SubtractCsvFilePath.Size = New System.Drawing.Size(512, 20)
        Me.cboC3TargetFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3TargetFileType.Location = New System.Drawing.Point(5, 5)
        Me.cboC3TargetFileType.Name = "cboC3TargetFileType"
        Me.cboC3TargetFileType.Size = New System.Drawing.Size(150, 21)
        Me.lblC3SubtractCsvFilePath.AutoSize = True
        Me.lblC3SubtractCsvFilePath.Location = New System.Drawing.Point(5, 196)
        Me.lblC3SubtractCsvFilePath.Name = "lblC3SubtractCsvFilePath"
        Me.lblC3SubtractCsvFilePath.Size = New System.Drawing.Size(178, 13)
        Me.lblC3SubtractCsvFilePath.Text = "Records to remove (CSV file):"
        Me.dgvC3Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC3Folders})
        Me.dgvC3Folders.AllowUserToAddRows = False
        Me.dgvC3Folders.AllowUserToDeleteRows = False
        Me.dgvC3Folders.AllowUserToResizeRows = False
        Me.dgvC3Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC3Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC3Folders.ReadOnly = True
        Me.dgvC3Folders.RowHeadersVisible = False
        Me.dgvC3Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC3Folders.Location = New System.Drawing.Point(5, 33)
        Me.dgvC3Folders.Name = "dgvC3Folders"
        Me.dgvC3Folders.Size = New System.Drawing.Size(290, 120)
        Me.cmdC3DeleteFolderItem.Location = New System.Drawing.Point(105, 158)
        Me.cmdC3DeleteFolderItem.Name = "cmdC3DeleteFolderItem"
        Me.cmdC3DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC3DeleteFolderItem.Text = "Remove Folder"
        Me.cmdC3SelectFolder.Location = New System.Drawing.Point(5, 158)
        Me.cmdC3SelectFolder.Name = "cmdC3SelectFolder"
        Me.cmdC3SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdC3SelectFolder.Text = "Select Folder"
        Me.cmdC3DeleteFileItem.Location = New System.Drawing.Point(405, 158)
        Me.cmdC3DeleteFileItem.Name = "cmdC3DeleteFileItem"
        Me.cmdC3DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC3DeleteFileItem.Text = "Remove File"
        Me.cmdC3ClearAll.Location = New System.Drawing.Point(505, 158)
        Me.cmdC3ClearAll.Name = "cmdC3ClearAll"
        Me.cmdC3ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdC3ClearAll.Text = "Clear All"
        Me.cmdC3SelectFiles.Location = New System.Drawing.Point(305, 158)
        Me.cmdC3SelectFiles.Name = "cmdC3SelectFiles"
        Me.cmdC3SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdC3SelectFiles.Text = "Select Files"
        Me.dgvC3Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC3Files})
        Me.dgvC3Files.AllowUserToAddRows = False
        Me.dgvC3Files.AllowUserToDeleteRows = False
        Me.dgvC3Files.AllowUserToResizeRows = False
        Me.dgvC3Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC3Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC3Files.ReadOnly = True
        Me.dgvC3Files.RowHeadersVisible = False
        Me.dgvC3Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC3Files.Location = New System.Drawing.Point(305, 33)
        Me.dgvC3Files.Name = "dgvC3Files"
        Me.dgvC3Files.Size = New System.Drawing.Size(495, 120)
        Me.cboC3DelimitChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3DelimitChar.Location = New System.Drawing.Point(10, 76)
        Me.cboC3DelimitChar.Name = "cboC3DelimitChar"
        Me.cboC3DelimitChar.Size = New System.Drawing.Size(95, 21)
        Me.cboC3Header.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3Header.Location = New System.Drawing.Point(110, 47)
        Me.cboC3Header.Name = "cboC3Header"
        Me.cboC3Header.Size = New System.Drawing.Size(200, 21)
        Me.lblC3Header.AutoSize = True
        Me.lblC3Header.Location = New System.Drawing.Point(10, 50)
        Me.lblC3Header.Name = "lblC3Header"
        Me.lblC3Header.Size = New System.Drawing.Size(46, 13)
        Me.lblC3Header.Text = "Header:"
        Me.cboE1EscapeEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1EscapeEnclosureChar.Location = New System.Drawing.Point(205, 176)
        Me.cboE1EscapeEnclosureChar.Name = "cboE1EscapeEnclosureChar"
        Me.cboE1EscapeEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.cboE2EscapeEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2EscapeEnclosureChar.Location = New System.Drawing.Point(205, 176)
        Me.cboE2EscapeEnclosureChar.Name = "cboE2EscapeEnclosureChar"
        Me.cboE2EscapeEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.gpC1CsvFileFormat.Controls.Add(Me.chkC1Header)
        Me.gpC1CsvFileFormat.Controls.Add(Me.lblC1Header)
        Me.gpC1CsvFileFormat.Controls.Add(Me.cboC1Header)
        Me.gpC1CsvFileFormat.Controls.Add(Me.lblC1DelimitChar)
        Me.gpC1CsvFileFormat.Controls.Add(Me.cboC1DelimitChar)
        Me.gpC1CsvFileFormat.Controls.Add(Me.txtC1CustomDelimitChar)
        Me.gpC1CsvFileFormat.Controls.Add(Me.lblC1FieldEnclosureChar)
        Me.gpC1CsvFileFormat.Controls.Add(Me.cboC1FieldEnclosureChar)
        Me.gpC1CsvFileFormat.Controls.Add(Me.lblC1Linefeed)
        Me.gpC1CsvFileFormat.Controls.Add(Me.cboC1Linefeed)
        Me.gpC1CsvFileFormat.Controls.Add(Me.txtC1CustomLinefeed)
        Me.gpC1CsvFileFormat.Controls.Add(Me.lblC1CommentChars)
        Me.gpC1CsvFileFormat.Controls.Add(Me.cboC1CommentChars)
        Me.gpC1CsvFileFormat.Controls.Add(Me.txtC1CommentChars)
        Me.gpC1CsvFileFormat.Controls.Add(Me.lblC1RemoveCommentLines)
        Me.gpC1CsvFileFormat.Controls.Add(Me.cboC1RemoveCommentLines)
        Me.gpC1CsvFileFormat.Controls.Add(Me.Label37)
        Me.gpC1CsvFileFormat.Controls.Add(Me.cboC1EscapeEnclosureChar)
        Me.gpC1CsvFileFormat.Location = New System.Drawing.Point(5, 190)
        Me.gpC1CsvFileFormat.Name = "gpC1CsvFileFormat"
        Me.gpC1CsvFileFormat.Size = New System.Drawing.Size(460, 232)
        Me.gpC1CsvFileFormat.Text = "CSV file format"
        Me.gpC1OutputOptions.Controls.Add(Me.chkC1RemoveEmptyLines)
        Me.gpC1OutputOptions.Controls.Add(Me.lblC1OutputFilePath)
        Me.gpC1OutputOptions.Controls.Add(Me.txtC1OutputFilePath)
        Me.gpC1OutputOptions.Controls.Add(Me.cmdC1OutputFilePath)
        Me.gpC1OutputOptions.Controls.Add(Me.cmdC1ViewOutputFilePath)
        Me.gpC1OutputOptions.Location = New System.Drawing.Point(470, 190)
        Me.gpC1OutputOptions.Name = "gpC1OutputOptions"
        Me.gpC1OutputOptions.Size = New System.Drawing.Size(330, 232)
        Me.gpC1OutputOptions.Text = "Output options"
        Me.gpC2CsvFileFormat.Controls.Add(Me.chkC2Header)
        Me.gpC2CsvFileFormat.Controls.Add(Me.lblC2Header)
        Me.gpC2CsvFileFormat.Controls.Add(Me.cboC2Header)
        Me.gpC2CsvFileFormat.Controls.Add(Me.Label19)
        Me.gpC2CsvFileFormat.Controls.Add(Me.cboC2DelimitChar)
        Me.gpC2CsvFileFormat.Controls.Add(Me.txtC2CustomDelimitChar)
        Me.gpC2CsvFileFormat.Controls.Add(Me.cboC2FieldEnclosureChar)
        Me.gpC2CsvFileFormat.Controls.Add(Me.cboC2EscapeEnclosureChar)
        Me.gpC2CsvFileFormat.Controls.Add(Me.cboC2Linefeed)
        Me.gpC2CsvFileFormat.Controls.Add(Me.txtC2CustomLinefeed)
        Me.gpC2CsvFileFormat.Controls.Add(Me.lblC2CommentChars)
        Me.gpC2CsvFileFormat.Controls.Add(Me.cboC2CommentChars)
        Me.gpC2CsvFileFormat.Controls.Add(Me.txtC2CommentChars)
        Me.gpC2CsvFileFormat.Controls.Add(Me.lblC2RemoveCommentLines)
        Me.gpC2CsvFileFormat.Controls.Add(Me.cboC2RemoveCommentLines)
        Me.gpC2CsvFileFormat.Location = New System.Drawing.Point(5, 190)
        Me.gpC2CsvFileFormat.Name = "gpC2CsvFileFormat"
        Me.gpC2CsvFileFormat.Size = New System.Drawing.Size(390, 232)
        Me.gpC2CsvFileFormat.Text = "CSV file format"
        Me.gpC2OutputOptions.Controls.Add(Me.Label23)
        Me.gpC2OutputOptions.Controls.Add(Me.optC2ConvertToXls)
        Me.gpC2OutputOptions.Controls.Add(Me.optC2ConvertToXlsx)
        Me.gpC2OutputOptions.Controls.Add(Me.tabC2Output)
        Me.gpC2OutputOptions.Location = New System.Drawing.Point(400, 190)
        Me.gpC2OutputOptions.Name = "gpC2OutputOptions"
        Me.gpC2OutputOptions.Size = New System.Drawing.Size(400, 232)
        Me.gpC2OutputOptions.Text = "Output options"
        Me.gpC3CsvFileFormat.Controls.Add(Me.chkC3Header)
        Me.gpC3CsvFileFormat.Controls.Add(Me.lblC3Header)
        Me.gpC3CsvFileFormat.Controls.Add(Me.cboC3Header)
        Me.gpC3CsvFileFormat.Controls.Add(Me.cboC3DelimitChar)
        Me.gpC3CsvFileFormat.Controls.Add(Me.txtC3CustomDelimitChar)
        Me.gpC3CsvFileFormat.Controls.Add(Me.cboC3FieldEnclosureChar)
        Me.gpC3CsvFileFormat.Controls.Add(Me.cboC3EscapeEnclosureChar)
        Me.gpC3CsvFileFormat.Controls.Add(Me.cboC3Linefeed)
        Me.gpC3CsvFileFormat.Controls.Add(Me.txtC3CustomLinefeed)
        Me.gpC3CsvFileFormat.Controls.Add(Me.lblC3CommentChars)
        Me.gpC3CsvFileFormat.Controls.Add(Me.cboC3CommentChars)
        Me.gpC3CsvFileFormat.Controls.Add(Me.txtC3CommentChars)
        Me.gpC3CsvFileFormat.Controls.Add(Me.lblC3RemoveCommentLines)
        Me.gpC3CsvFileFormat.Controls.Add(Me.cboC3RemoveCommentLines)
        Me.gpC3CsvFileFormat.Location = New System.Drawing.Point(5, 220)
        Me.gpC3CsvFileFormat.Name = "gpC3CsvFileFormat"
        Me.gpC3CsvFileFormat.Size = New System.Drawing.Size(390, 232)
        Me.gpC3CsvFileFormat.Text = "CSV file format"
        Me.gpC3OutputOptions.Controls.Add(Me.txtC3OutputFolder)
        Me.gpC3OutputOptions.Controls.Add(Me.cmdC3OutputFolder)
        Me.gpC3OutputOptions.Controls.Add(Me.cmdC3ViewOutputFolder)
        Me.gpC3OutputOptions.Location = New System.Drawing.Point(400, 395)
        Me.gpC3OutputOptions.Name = "gpC3OutputOptions"
        Me.gpC3OutputOptions.Size = New System.Drawing.Size(400, 57)
        Me.gpC3OutputOptions.Text = "Output folder"
        Me.cboC3RemoveRecords.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC3RemoveRecords.Location = New System.Drawing.Point(400, 222)
        Me.cboC3RemoveRecords.Name = "cboC3RemoveRecords"
        Me.cboC3RemoveRecords.Size = New System.Drawing.Size(200, 21)
        Me.gpE1ExcelFiles.Controls.Add(Me.cboE1ExcelFileType)
        Me.gpE1ExcelFiles.Controls.Add(Me.chkE1SubFolders)
        Me.gpE1ExcelFiles.Controls.Add(Me.dgvE1Folders)
        Me.gpE1ExcelFiles.Controls.Add(Me.cmdE1SelectFolder)
        Me.gpE1ExcelFiles.Controls.Add(Me.cmdE1DeleteFolderItem)
        Me.gpE1ExcelFiles.Controls.Add(Me.dgvE1Files)
        Me.gpE1ExcelFiles.Controls.Add(Me.cmdE1SelectFiles)
        Me.gpE1ExcelFiles.Controls.Add(Me.cmdE1DeleteFileItem)
        Me.gpE1ExcelFiles.Controls.Add(Me.cmdE1ClearAll)
        Me.gpE1ExcelFiles.Location = New System.Drawing.Point(5, 3)
        Me.gpE1ExcelFiles.Name = "gpE1ExcelFiles"
        Me.gpE1ExcelFiles.Size = New System.Drawing.Size(795, 207)
        Me.gpE1ExcelFiles.Text = "Excel files"
        Me.colFiles.HeaderText = "Files"
        Me.colFiles.Name = "colFiles"
        Me.colFiles.ReadOnly = True
        Me.colFiles.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cboE1ConvertSheets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE1ConvertSheets.Location = New System.Drawing.Point(5, 220)
        Me.cboE1ConvertSheets.Name = "cboE1ConvertSheets"
        Me.cboE1ConvertSheets.Size = New System.Drawing.Size(200, 21)
        Me.cboE2MergeSheets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE2MergeSheets.Location = New System.Drawing.Point(5, 220)
        Me.cboE2MergeSheets.Name = "cboE2MergeSheets"
        Me.cboE2MergeSheets.Size = New System.Drawing.Size(200, 21)
        Me.gpE2ExcelFiles.Controls.Add(Me.cboE2ExcelFileType)
        Me.gpE2ExcelFiles.Controls.Add(Me.chkE2SubFolders)
        Me.gpE2ExcelFiles.Controls.Add(Me.dgvE2Folders)
        Me.gpE2ExcelFiles.Controls.Add(Me.cmdE2SelectFolder)
        Me.gpE2ExcelFiles.Controls.Add(Me.cmdE2DeleteFolderItem)
        Me.gpE2ExcelFiles.Controls.Add(Me.dgvE2Files)
        Me.gpE2ExcelFiles.Controls.Add(Me.cmdE2SelectFiles)
        Me.gpE2ExcelFiles.Controls.Add(Me.cmdE2DeleteFileItem)
        Me.gpE2ExcelFiles.Controls.Add(Me.cmdE2ClearAll)
        Me.gpE2ExcelFiles.Location = New System.Drawing.Point(5, 3)
        Me.gpE2ExcelFiles.Name = "gpE2ExcelFiles"
        Me.gpE2ExcelFiles.Size = New System.Drawing.Size(795, 207)
        Me.gpE2ExcelFiles.Text = "Excel files"
        Me.chkE1SubFolders.AutoSize = True
        Me.chkE1SubFolders.Location = New System.Drawing.Point(175, 20)
        Me.chkE1SubFolders.Name = "chkE1SubFolders"
        Me.chkE1SubFolders.Size = New System.Drawing.Size(138, 17)
        Me.chkE1SubFolders.Text = "Include sub-folders"
        Me.chkE2SubFolders.AutoSize = True
        Me.chkE2SubFolders.Location = New System.Drawing.Point(175, 20)
        Me.chkE2SubFolders.Name = "chkE2SubFolders"
        Me.chkE2SubFolders.Size = New System.Drawing.Size(138, 17)
        Me.chkE2SubFolders.Text = "Include sub-folders"
        Me.chkC1SubFolders.AutoSize = True
        Me.chkC1SubFolders.Location = New System.Drawing.Point(235, 7)
        Me.chkC1SubFolders.Name = "chkC1SubFolders"
        Me.chkC1SubFolders.Size = New System.Drawing.Size(138, 17)
        Me.chkC1SubFolders.Text = "Include sub-folders"
        Me.chkC2SubFolders.AutoSize = True
        Me.chkC2SubFolders.Location = New System.Drawing.Point(170, 7)
        Me.chkC2SubFolders.Name = "chkC2SubFolders"
        Me.chkC2SubFolders.Size = New System.Drawing.Size(138, 17)
        Me.chkC2SubFolders.Text = "Include sub-folders"
        Me.chkC3SubFolders.AutoSize = True
        Me.chkC3SubFolders.Location = New System.Drawing.Point(170, 7)
        Me.chkC3SubFolders.Name = "chkC3SubFolders"
        Me.chkC3SubFolders.Size = New System.Drawing.Size(138, 17)
        Me.chkC3SubFolders.Text = "Include sub-folders"
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cboC4TargetFileType)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.chkC4SubFolders)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.dgvC4Folders)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cmdC4SelectFolder)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cmdC4DeleteFolderItem)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.dgvC4Files)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cmdC4SelectFiles)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cmdC4DeleteFileItem)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cmdC4ClearAll)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.chkC4Header)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.lblC4Header)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cboC4Header)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cboC4DelimitChar)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.txtC4CustomDelimitChar)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cboC4FieldEnclosureChar)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cboC4EscapeEnclosureChar)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cboC4Linefeed)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.txtC4CustomLinefeed)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cboC4CommentChars)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.txtC4CommentChars)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.tabC4RemoveTarget)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.txtC4OutputFolderPath)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cmdC4OutputFolderPath)
        Me.pnlC4CsvRemoveRowsCols.Controls.Add(Me.cmdC4ViewOutputFolder)
        Me.pnlC4CsvRemoveRowsCols.Location = New System.Drawing.Point(0, 25)
        Me.pnlC4CsvRemoveRowsCols.Name = "pnlC4CsvRemoveRowsCols"
        Me.pnlC4CsvRemoveRowsCols.Size = New System.Drawing.Size(806, 528)
        Me.chkC4SubFolders.AutoSize = True
        Me.chkC4SubFolders.Location = New System.Drawing.Point(170, 7)
        Me.chkC4SubFolders.Name = "chkC4SubFolders"
        Me.chkC4SubFolders.Size = New System.Drawing.Size(138, 17)
        Me.chkC4SubFolders.Text = "Include sub-folders"
        Me.cboC4TargetFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC4TargetFileType.Location = New System.Drawing.Point(5, 5)
        Me.cboC4TargetFileType.Name = "cboC4TargetFileType"
        Me.cboC4TargetFileType.Size = New System.Drawing.Size(150, 21)
        Me.dgvC4Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC4Folders})
        Me.dgvC4Folders.AllowUserToAddRows = False
        Me.dgvC4Folders.AllowUserToDeleteRows = False
        Me.dgvC4Folders.AllowUserToResizeRows = False
        Me.dgvC4Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC4Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC4Folders.ReadOnly = True
        Me.dgvC4Folders.RowHeadersVisible = False
        Me.dgvC4Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC4Folders.Location = New System.Drawing.Point(5, 33)
        Me.dgvC4Folders.Name = "dgvC4Folders"
        Me.dgvC4Folders.Size = New System.Drawing.Size(290, 120)
        Me.cboC4DelimitChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC4DelimitChar.Location = New System.Drawing.Point(5, 249)
        Me.cboC4DelimitChar.Name = "cboC4DelimitChar"
        Me.cboC4DelimitChar.Size = New System.Drawing.Size(90, 21)
        Me.cmdC4DeleteFolderItem.Location = New System.Drawing.Point(105, 158)
        Me.cmdC4DeleteFolderItem.Name = "cmdC4DeleteFolderItem"
        Me.cmdC4DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC4DeleteFolderItem.Text = "Remove Folder"
        Me.txtC4CustomLinefeed.Location = New System.Drawing.Point(100, 307)
        Me.txtC4CustomLinefeed.Name = "txtC4CustomLinefeed"
        Me.txtC4CustomLinefeed.Size = New System.Drawing.Size(50, 20)
        Me.cmdC4SelectFolder.Location = New System.Drawing.Point(5, 158)
        Me.cmdC4SelectFolder.Name = "cmdC4SelectFolder"
        Me.cmdC4SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdC4SelectFolder.Text = "Select Folder"
        Me.cmdC4DeleteFileItem.Location = New System.Drawing.Point(405, 158)
        Me.cmdC4DeleteFileItem.Name = "cmdC4DeleteFileItem"
        Me.cmdC4DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC4DeleteFileItem.Text = "Remove File"
        Me.txtC4CustomDelimitChar.Location = New System.Drawing.Point(100, 249)
        Me.txtC4CustomDelimitChar.Name = "txtC4CustomDelimitChar"
        Me.txtC4CustomDelimitChar.Size = New System.Drawing.Size(50, 20)
        Me.cmdC4ClearAll.Location = New System.Drawing.Point(505, 158)
        Me.cmdC4ClearAll.Name = "cmdC4ClearAll"
        Me.cmdC4ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdC4ClearAll.Text = "Clear All"
        Me.cmdC4SelectFiles.Location = New System.Drawing.Point(305, 158)
        Me.cmdC4SelectFiles.Name = "cmdC4SelectFiles"
        Me.cmdC4SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdC4SelectFiles.Text = "Select Files"
        Me.dgvC4Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {colC4Files})
        Me.dgvC4Files.AllowUserToAddRows = False
        Me.dgvC4Files.AllowUserToDeleteRows = False
        Me.dgvC4Files.AllowUserToResizeRows = False
        Me.dgvC4Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC4Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC4Files.ReadOnly = True
        Me.dgvC4Files.RowHeadersVisible = False
        Me.dgvC4Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC4Files.Location = New System.Drawing.Point(305, 33)
        Me.dgvC4Files.Name = "dgvC4Files"
        Me.dgvC4Files.Size = New System.Drawing.Size(495, 120)
        Me.cboC4Linefeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC4Linefeed.Location = New System.Drawing.Point(5, 307)
        Me.cboC4Linefeed.Name = "cboC4Linefeed"
        Me.cboC4Linefeed.Size = New System.Drawing.Size(90, 21)
        Me.cboC4FieldEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC4FieldEnclosureChar.Location = New System.Drawing.Point(5, 278)
        Me.cboC4FieldEnclosureChar.Name = "cboC4FieldEnclosureChar"
        Me.cboC4FieldEnclosureChar.Size = New System.Drawing.Size(90, 21)
        Me.cboC4EscapeEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC4EscapeEnclosureChar.Location = New System.Drawing.Point(100, 278)
        Me.cboC4EscapeEnclosureChar.Name = "cboC4EscapeEnclosureChar"
        Me.cboC4EscapeEnclosureChar.Size = New System.Drawing.Size(90, 21)
        Me.cmdC4ViewOutputFolder.Location = New System.Drawing.Point(700, 438)
        Me.cmdC4ViewOutputFolder.Name = "cmdC4ViewOutputFolder"
        Me.cmdC4ViewOutputFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdC4ViewOutputFolder.Text = "Open Folder"
        Me.cmdC4OutputFolderPath.Location = New System.Drawing.Point(600, 438)
        Me.cmdC4OutputFolderPath.Name = "cmdC4OutputFolderPath"
        Me.cmdC4OutputFolderPath.Size = New System.Drawing.Size(95, 27)
        Me.cmdC4OutputFolderPath.Text = "Browse..."
        Me.txtC4OutputFolderPath.Location = New System.Drawing.Point(5, 440)
        Me.txtC4OutputFolderPath.Name = "txtC4OutputFolderPath"
        Me.txtC4OutputFolderPath.Size = New System.Drawing.Size(585, 20)
        Me.cboC4CommentChars.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC4CommentChars.Location = New System.Drawing.Point(5, 336)
        Me.cboC4CommentChars.Name = "cboC4CommentChars"
        Me.cboC4CommentChars.Size = New System.Drawing.Size(90, 21)
        Me.txtC4CommentChars.Location = New System.Drawing.Point(100, 336)
        Me.txtC4CommentChars.Name = "txtC4CommentChars"
        Me.txtC4CommentChars.Size = New System.Drawing.Size(50, 20)
        Me.lblC4Header.AutoSize = True
        Me.lblC4Header.Location = New System.Drawing.Point(5, 223)
        Me.lblC4Header.Name = "lblC4Header"
        Me.lblC4Header.Size = New System.Drawing.Size(46, 13)
        Me.lblC4Header.Text = "Header:"
        Me.cboC4Header.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC4Header.Location = New System.Drawing.Point(100, 220)
        Me.cboC4Header.Name = "cboC4Header"
        Me.cboC4Header.Size = New System.Drawing.Size(195, 21)
        Me.tabC4RemoveTarget.Controls.Add(Me.tpgRemoveRows)
        Me.tabC4RemoveTarget.Controls.Add(Me.tpgRemoveCols)
        Me.tabC4RemoveTarget.Location = New System.Drawing.Point(305, 192)
        Me.tabC4RemoveTarget.Name = "tabC4RemoveTarget"
        Me.tabC4RemoveTarget.Size = New System.Drawing.Size(495, 235)
        Me.tpgRemoveRows.Controls.Add(Me.optC4RemoveFirstXRows)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4RemoveFirstXRows)
        Me.tpgRemoveRows.Controls.Add(Me.optC4RemoveLastXRows)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4RemoveLastXRows)
        Me.tpgRemoveRows.Controls.Add(Me.optC4RemoveMidXRows)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4RemoveMidXRowsFrom)
        Me.tpgRemoveRows.Controls.Add(Me.Label9)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4RemoveMidXRowsTo)
        Me.tpgRemoveRows.Controls.Add(Me.optC4KeepFirstXRows)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4KeepFirstXRows)
        Me.tpgRemoveRows.Controls.Add(Me.optC4KeepLastXRows)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4KeepLastXRows)
        Me.tpgRemoveRows.Controls.Add(Me.optC4KeepMidXRows)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4KeepMidXRowsFrom)
        Me.tpgRemoveRows.Controls.Add(Me.Label3)
        Me.tpgRemoveRows.Controls.Add(Me.txtC4KeepMidXRowsto)
        Me.tpgRemoveRows.Controls.Add(Me.optC4RemoveEmptyDataRows)
        Me.tpgRemoveRows.Controls.Add(Me.optC4RemoveEmptyLines)
        Me.tpgRemoveRows.Controls.Add(Me.optC4RemoveComment)
        Me.tpgRemoveRows.Location = New System.Drawing.Point(4, 22)
        Me.tpgRemoveRows.Name = "tpgRemoveRows"
        Me.tpgRemoveRows.Size = New System.Drawing.Size(487, 209)
        Me.tpgRemoveRows.Text = "Remove rows"
        Me.tpgRemoveCols.Controls.Add(Me.lstC4AllFields)
        Me.tpgRemoveCols.Controls.Add(Me.cmdC4AddField)
        Me.tpgRemoveCols.Controls.Add(Me.cmdC4RemoveField)
        Me.tpgRemoveCols.Controls.Add(Me.lstC4SelectedFields)
        Me.tpgRemoveCols.Location = New System.Drawing.Point(4, 22)
        Me.tpgRemoveCols.Name = "tpgRemoveCols"
        Me.tpgRemoveCols.Size = New System.Drawing.Size(487, 209)
        Me.tpgRemoveCols.Text = "Remove columns"
        Me.cmdC4RemoveField.Location = New System.Drawing.Point(192, 95)
        Me.cmdC4RemoveField.Name = "cmdC4RemoveField"
        Me.cmdC4RemoveField.Size = New System.Drawing.Size(90, 27)
        Me.cmdC4RemoveField.Text = "< Remove"
        Me.cmdC4AddField.Location = New System.Drawing.Point(192, 60)
        Me.cmdC4AddField.Name = "cmdC4AddField"
        Me.cmdC4AddField.Size = New System.Drawing.Size(90, 27)
        Me.cmdC4AddField.Text = "Add >"
        Me.lstC4AllFields.IntegralHeight = False
        Me.lstC4AllFields.Location = New System.Drawing.Point(6, 8)
        Me.lstC4AllFields.Name = "lstC4AllFields"
        Me.lstC4AllFields.Size = New System.Drawing.Size(180, 190)
        Me.lstC4SelectedFields.IntegralHeight = False
        Me.lstC4SelectedFields.Location = New System.Drawing.Point(288, 8)
        Me.lstC4SelectedFields.Name = "lstC4SelectedFields"
        Me.lstC4SelectedFields.Size = New System.Drawing.Size(190, 190)
        Me.txtC4RemoveLastXRows.Location = New System.Drawing.Point(150, 36)
        Me.txtC4RemoveLastXRows.Name = "txtC4RemoveLastXRows"
        Me.txtC4RemoveLastXRows.Size = New System.Drawing.Size(50, 20)
        Me.optC4RemoveLastXRows.AutoSize = True
        Me.optC4RemoveLastXRows.Location = New System.Drawing.Point(6, 38)
        Me.optC4RemoveLastXRows.Name = "optC4RemoveLastXRows"
        Me.optC4RemoveLastXRows.Size = New System.Drawing.Size(126, 17)
        Me.optC4RemoveLastXRows.Text = "Remove last rows:"
        Me.txtC4RemoveFirstXRows.Location = New System.Drawing.Point(150, 8)
        Me.txtC4RemoveFirstXRows.Name = "txtC4RemoveFirstXRows"
        Me.txtC4RemoveFirstXRows.Size = New System.Drawing.Size(50, 20)
        Me.optC4RemoveFirstXRows.AutoSize = True
        Me.optC4RemoveFirstXRows.Location = New System.Drawing.Point(6, 10)
        Me.optC4RemoveFirstXRows.Name = "optC4RemoveFirstXRows"
        Me.optC4RemoveFirstXRows.Size = New System.Drawing.Size(132, 17)
        Me.optC4RemoveFirstXRows.Text = "Remove first rows:"
        Me.optC4RemoveEmptyDataRows.AutoSize = True
        Me.optC4RemoveEmptyDataRows.Location = New System.Drawing.Point(300, 10)
        Me.optC4RemoveEmptyDataRows.Name = "optC4RemoveEmptyDataRows"
        Me.optC4RemoveEmptyDataRows.Size = New System.Drawing.Size(156, 17)
        Me.optC4RemoveEmptyDataRows.Text = "Remove empty data rows"
        Me.txtC4KeepLastXRows.Location = New System.Drawing.Point(150, 120)
        Me.txtC4KeepLastXRows.Name = "txtC4KeepLastXRows"
        Me.txtC4KeepLastXRows.Size = New System.Drawing.Size(50, 20)
        Me.optC4KeepLastXRows.AutoSize = True
        Me.optC4KeepLastXRows.Location = New System.Drawing.Point(6, 122)
        Me.optC4KeepLastXRows.Name = "optC4KeepLastXRows"
        Me.optC4KeepLastXRows.Size = New System.Drawing.Size(114, 17)
        Me.optC4KeepLastXRows.Text = "Keep last rows:"
        Me.txtC4KeepFirstXRows.Location = New System.Drawing.Point(150, 92)
        Me.txtC4KeepFirstXRows.Name = "txtC4KeepFirstXRows"
        Me.txtC4KeepFirstXRows.Size = New System.Drawing.Size(50, 20)
        Me.optC4KeepFirstXRows.AutoSize = True
        Me.optC4KeepFirstXRows.Location = New System.Drawing.Point(6, 94)
        Me.optC4KeepFirstXRows.Name = "optC4KeepFirstXRows"
        Me.optC4KeepFirstXRows.Size = New System.Drawing.Size(120, 17)
        Me.optC4KeepFirstXRows.Text = "Keep first rows:"
        Me.chkC4Header.AutoSize = True
        Me.chkC4Header.Location = New System.Drawing.Point(5, 195)
        Me.chkC4Header.Name = "chkC4Header"
        Me.chkC4Header.Size = New System.Drawing.Size(150, 17)
        Me.chkC4Header.Text = "First row is a header"
        Me.chkC1Header.AutoSize = True
        Me.chkC1Header.Location = New System.Drawing.Point(10, 22)
        Me.chkC1Header.Name = "chkC1Header"
        Me.chkC1Header.Size = New System.Drawing.Size(150, 17)
        Me.chkC1Header.Text = "First row is a header"
        Me.chkC2Header.AutoSize = True
        Me.chkC2Header.Location = New System.Drawing.Point(10, 22)
        Me.chkC2Header.Name = "chkC2Header"
        Me.chkC2Header.Size = New System.Drawing.Size(150, 17)
        Me.chkC2Header.Text = "First row is a header"
        Me.chkC3Header.AutoSize = True
        Me.chkC3Header.Location = New System.Drawing.Point(10, 22)
        Me.chkC3Header.Name = "chkC3Header"
        Me.chkC3Header.Size = New System.Drawing.Size(150, 17)
        Me.chkC3Header.Text = "First row is a header"
        Me.chkE1Header.AutoSize = True
        Me.chkE1Header.Location = New System.Drawing.Point(10, 99)
        Me.chkE1Header.Name = "chkE1Header"
        Me.chkE1Header.Size = New System.Drawing.Size(192, 17)
        Me.chkE1Header.Text = "First row holds column names"
        Me.chkE2Header.AutoSize = True
        Me.chkE2Header.Location = New System.Drawing.Point(10, 99)
        Me.chkE2Header.Name = "chkE2Header"
        Me.chkE2Header.Size = New System.Drawing.Size(192, 17)
        Me.chkE2Header.Text = "First row holds column names"
        Me.txtC4RemoveMidXRowsTo.Location = New System.Drawing.Point(230, 64)
        Me.txtC4RemoveMidXRowsTo.Name = "txtC4RemoveMidXRowsTo"
        Me.txtC4RemoveMidXRowsTo.Size = New System.Drawing.Size(50, 20)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(207, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.Text = "to"
        Me.txtC4RemoveMidXRowsFrom.Location = New System.Drawing.Point(150, 64)
        Me.txtC4RemoveMidXRowsFrom.Name = "txtC4RemoveMidXRowsFrom"
        Me.txtC4RemoveMidXRowsFrom.Size = New System.Drawing.Size(50, 20)
        Me.optC4RemoveMidXRows.AutoSize = True
        Me.optC4RemoveMidXRows.Location = New System.Drawing.Point(6, 66)
        Me.optC4RemoveMidXRows.Name = "optC4RemoveMidXRows"
        Me.optC4RemoveMidXRows.Size = New System.Drawing.Size(120, 17)
        Me.optC4RemoveMidXRows.Text = "Remove rows from"
        Me.txtC4KeepMidXRowsto.Location = New System.Drawing.Point(230, 148)
        Me.txtC4KeepMidXRowsto.Name = "txtC4KeepMidXRowsto"
        Me.txtC4KeepMidXRowsto.Size = New System.Drawing.Size(50, 20)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(207, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.Text = "to"
        Me.txtC4KeepMidXRowsFrom.Location = New System.Drawing.Point(150, 148)
        Me.txtC4KeepMidXRowsFrom.Name = "txtC4KeepMidXRowsFrom"
        Me.txtC4KeepMidXRowsFrom.Size = New System.Drawing.Size(50, 20)
        Me.optC4KeepMidXRows.AutoSize = True
        Me.optC4KeepMidXRows.Location = New System.Drawing.Point(6, 150)
        Me.optC4KeepMidXRows.Name = "optC4KeepMidXRows"
        Me.optC4KeepMidXRows.Size = New System.Drawing.Size(108, 17)
        Me.optC4KeepMidXRows.Text = "Keep rows from"
        Me.optC4RemoveEmptyLines.AutoSize = True
        Me.optC4RemoveEmptyLines.Location = New System.Drawing.Point(300, 38)
        Me.optC4RemoveEmptyLines.Name = "optC4RemoveEmptyLines"
        Me.optC4RemoveEmptyLines.Size = New System.Drawing.Size(132, 17)
        Me.optC4RemoveEmptyLines.Text = "Remove empty lines"
        Me.optC4RemoveComment.AutoSize = True
        Me.optC4RemoveComment.Location = New System.Drawing.Point(300, 66)
        Me.optC4RemoveComment.Name = "optC4RemoveComment"
        Me.optC4RemoveComment.Size = New System.Drawing.Size(144, 17)
        Me.optC4RemoveComment.Text = "Remove comment lines"
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.GroupBox9)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.Label69)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.cboE3AnalyseSheets)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.chkE3Header)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.lblE3AllSheets)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.lstE3AllSheets)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.cmdE3AddCommonSheet)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.cmdE3RemoveCommonSheet)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.lblE3TargetCommonSheets)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.lstE3TargetCommonSheets)
        Me.pnlE3ExcelAnalysis.Controls.Add(Me.GroupBox10)
        Me.pnlE3ExcelAnalysis.Location = New System.Drawing.Point(0, 25)
        Me.pnlE3ExcelAnalysis.Name = "pnlE3ExcelAnalysis"
        Me.pnlE3ExcelAnalysis.Size = New System.Drawing.Size(806, 528)
        Me.GroupBox9.Controls.Add(Me.Label65)
        Me.GroupBox9.Controls.Add(Me.cboE3ExcelFileType)
        Me.GroupBox9.Controls.Add(Me.chkE3Subfolders)
        Me.GroupBox9.Controls.Add(Me.dgvE3Folders)
        Me.GroupBox9.Controls.Add(Me.cmdE3SelectFolder)
        Me.GroupBox9.Controls.Add(Me.cmdE3DeleteFolderItem)
        Me.GroupBox9.Controls.Add(Me.dgvE3Files)
        Me.GroupBox9.Controls.Add(Me.cmdE3SelectFiles)
        Me.GroupBox9.Controls.Add(Me.cmdE3DeleteFileItem)
        Me.GroupBox9.Controls.Add(Me.cmdE3ClearAll)
        Me.GroupBox9.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(795, 207)
        Me.GroupBox9.Text = "Excel files"
        Me.GroupBox10.Controls.Add(Me.optE3ShowReportDirectly)
        Me.GroupBox10.Controls.Add(Me.optE3SaveReportToCsv)
        Me.GroupBox10.Controls.Add(Me.lblE3ReportFilePath)
        Me.GroupBox10.Controls.Add(Me.txtE3ReportFilePath)
        Me.GroupBox10.Controls.Add(Me.cmdE3ReportFilePath)
        Me.GroupBox10.Controls.Add(Me.cmdE3BrowseReportFilePath)
        Me.GroupBox10.Controls.Add(Me.cmdE3ShowAnalysisReport)
        Me.GroupBox10.Location = New System.Drawing.Point(465, 246)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(335, 172)
        Me.GroupBox10.Text = "Report"
        Me.chkE3Header.AutoSize = True
        Me.chkE3Header.Location = New System.Drawing.Point(275, 222)
        Me.chkE3Header.Name = "chkE3Header"
        Me.chkE3Header.Size = New System.Drawing.Size(192, 17)
        Me.chkE3Header.Text = "First row holds column names"
        Me.chkE3Subfolders.AutoSize = True
        Me.chkE3Subfolders.Location = New System.Drawing.Point(240, 20)
        Me.chkE3Subfolders.Name = "chkE3Subfolders"
        Me.chkE3Subfolders.Size = New System.Drawing.Size(138, 17)
        Me.chkE3Subfolders.Text = "Include sub-folders"
        Me.cmdE3SelectFolder.Location = New System.Drawing.Point(10, 171)
        Me.cmdE3SelectFolder.Name = "cmdE3SelectFolder"
        Me.cmdE3SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdE3SelectFolder.Text = "Select Folder"
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(10, 21)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(64, 13)
        Me.Label65.Text = "File type:"
        Me.dgvE3Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn12})
        Me.dgvE3Files.AllowUserToAddRows = False
        Me.dgvE3Files.AllowUserToDeleteRows = False
        Me.dgvE3Files.AllowUserToResizeRows = False
        Me.dgvE3Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvE3Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvE3Files.ReadOnly = True
        Me.dgvE3Files.RowHeadersVisible = False
        Me.dgvE3Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvE3Files.Location = New System.Drawing.Point(310, 46)
        Me.dgvE3Files.Name = "dgvE3Files"
        Me.dgvE3Files.Size = New System.Drawing.Size(475, 120)
        Me.DataGridViewTextBoxColumn12.HeaderText = "Files"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cboE3AnalyseSheets.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE3AnalyseSheets.Location = New System.Drawing.Point(60, 220)
        Me.cboE3AnalyseSheets.Name = "cboE3AnalyseSheets"
        Me.cboE3AnalyseSheets.Size = New System.Drawing.Size(200, 21)
        Me.cmdE3SelectFiles.Location = New System.Drawing.Point(310, 171)
        Me.cmdE3SelectFiles.Name = "cmdE3SelectFiles"
        Me.cmdE3SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdE3SelectFiles.Text = "Select Files"
        Me.cmdE3ClearAll.Location = New System.Drawing.Point(510, 171)
        Me.cmdE3ClearAll.Name = "cmdE3ClearAll"
        Me.cmdE3ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdE3ClearAll.Text = "Clear All"
        Me.cmdE3DeleteFileItem.Location = New System.Drawing.Point(410, 171)
        Me.cmdE3DeleteFileItem.Name = "cmdE3DeleteFileItem"
        Me.cmdE3DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdE3DeleteFileItem.Text = "Remove File"
        Me.lblE3AllSheets.AutoSize = False
        Me.lblE3AllSheets.Location = New System.Drawing.Point(5, 250)
        Me.lblE3AllSheets.Name = "lblE3AllSheets"
        Me.lblE3AllSheets.Size = New System.Drawing.Size(180, 17)
        Me.lblE3TargetCommonSheets.AutoSize = True
        Me.lblE3TargetCommonSheets.Location = New System.Drawing.Point(275, 250)
        Me.lblE3TargetCommonSheets.Name = "lblE3TargetCommonSheets"
        Me.lblE3TargetCommonSheets.Size = New System.Drawing.Size(100, 13)
        Me.lblE3TargetCommonSheets.Text = "Selected sheets:"
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(5, 223)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(46, 13)
        Me.Label69.Text = "Sheets:"
        Me.cmdE3RemoveCommonSheet.Location = New System.Drawing.Point(190, 322)
        Me.cmdE3RemoveCommonSheet.Name = "cmdE3RemoveCommonSheet"
        Me.cmdE3RemoveCommonSheet.Size = New System.Drawing.Size(80, 27)
        Me.cmdE3RemoveCommonSheet.Text = "< Remove"
        Me.cmdE3DeleteFolderItem.Location = New System.Drawing.Point(110, 171)
        Me.cmdE3DeleteFolderItem.Name = "cmdE3DeleteFolderItem"
        Me.cmdE3DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdE3DeleteFolderItem.Text = "Remove Folder"
        Me.cmdE3AddCommonSheet.Location = New System.Drawing.Point(190, 290)
        Me.cmdE3AddCommonSheet.Name = "cmdE3AddCommonSheet"
        Me.cmdE3AddCommonSheet.Size = New System.Drawing.Size(80, 27)
        Me.cmdE3AddCommonSheet.Text = "Add >"
        Me.cboE3ExcelFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboE3ExcelFileType.Location = New System.Drawing.Point(75, 18)
        Me.cboE3ExcelFileType.Name = "cboE3ExcelFileType"
        Me.cboE3ExcelFileType.Size = New System.Drawing.Size(150, 21)
        Me.lstE3TargetCommonSheets.IntegralHeight = False
        Me.lstE3TargetCommonSheets.Location = New System.Drawing.Point(275, 268)
        Me.lstE3TargetCommonSheets.Name = "lstE3TargetCommonSheets"
        Me.lstE3TargetCommonSheets.Size = New System.Drawing.Size(180, 150)
        Me.dgvE3Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn13})
        Me.dgvE3Folders.AllowUserToAddRows = False
        Me.dgvE3Folders.AllowUserToDeleteRows = False
        Me.dgvE3Folders.AllowUserToResizeRows = False
        Me.dgvE3Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvE3Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvE3Folders.ReadOnly = True
        Me.dgvE3Folders.RowHeadersVisible = False
        Me.dgvE3Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvE3Folders.Location = New System.Drawing.Point(10, 46)
        Me.dgvE3Folders.Name = "dgvE3Folders"
        Me.dgvE3Folders.Size = New System.Drawing.Size(290, 120)
        Me.DataGridViewTextBoxColumn13.HeaderText = "Folders"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.lstE3AllSheets.IntegralHeight = False
        Me.lstE3AllSheets.Location = New System.Drawing.Point(5, 268)
        Me.lstE3AllSheets.Name = "lstE3AllSheets"
        Me.lstE3AllSheets.Size = New System.Drawing.Size(180, 150)
        Me.txtE3ReportFilePath.Location = New System.Drawing.Point(10, 92)
        Me.txtE3ReportFilePath.Name = "txtE3ReportFilePath"
        Me.txtE3ReportFilePath.Size = New System.Drawing.Size(315, 20)
        Me.lblE3ReportFilePath.AutoSize = True
        Me.lblE3ReportFilePath.Location = New System.Drawing.Point(10, 74)
        Me.lblE3ReportFilePath.Name = "lblE3ReportFilePath"
        Me.lblE3ReportFilePath.Size = New System.Drawing.Size(76, 13)
        Me.lblE3ReportFilePath.Text = "Report file:"
        Me.cmdE3BrowseReportFilePath.Location = New System.Drawing.Point(110, 125)
        Me.cmdE3BrowseReportFilePath.Name = "cmdE3BrowseReportFilePath"
        Me.cmdE3BrowseReportFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdE3BrowseReportFilePath.Text = "Open Folder"
        Me.cmdE3ReportFilePath.Location = New System.Drawing.Point(10, 125)
        Me.cmdE3ReportFilePath.Name = "cmdE3ReportFilePath"
        Me.cmdE3ReportFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdE3ReportFilePath.Text = "Browse..."
        Me.cmdE3ShowAnalysisReport.Location = New System.Drawing.Point(210, 125)
        Me.cmdE3ShowAnalysisReport.Name = "cmdE3ShowAnalysisReport"
        Me.cmdE3ShowAnalysisReport.Size = New System.Drawing.Size(115, 27)
        Me.cmdE3ShowAnalysisReport.Text = "Show Report"
        Me.optE3ShowReportDirectly.AutoSize = True
        Me.optE3ShowReportDirectly.Checked = True
        Me.optE3ShowReportDirectly.Location = New System.Drawing.Point(10, 20)
        Me.optE3ShowReportDirectly.Name = "optE3ShowReportDirectly"
        Me.optE3ShowReportDirectly.Size = New System.Drawing.Size(168, 17)
        Me.optE3ShowReportDirectly.Text = "Show the report directly"
        Me.optE3SaveReportToCsv.AutoSize = True
        Me.optE3SaveReportToCsv.Location = New System.Drawing.Point(10, 44)
        Me.optE3SaveReportToCsv.Name = "optE3SaveReportToCsv"
        Me.optE3SaveReportToCsv.Size = New System.Drawing.Size(198, 17)
        Me.optE3SaveReportToCsv.Text = "Save the report to a CSV file"
        Me.cmdConsoleRun.Location = New System.Drawing.Point(702, 10)
        Me.cmdConsoleRun.Name = "cmdConsoleRun"
        Me.cmdConsoleRun.Size = New System.Drawing.Size(100, 35)
        Me.cmdConsoleRun.Text = "Run"
        Me.cmdConsoleResetAll.Location = New System.Drawing.Point(702, 50)
        Me.cmdConsoleResetAll.Name = "cmdConsoleResetAll"
        Me.cmdConsoleResetAll.Size = New System.Drawing.Size(100, 35)
        Me.cmdConsoleResetAll.Text = "Reset All"
        Me.pnlC5CsvAnalysis.Controls.Add(Me.Label38)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.cboC5TargetFileType)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.chkC5SubFolders)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.dgvC5Folders)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.cmdC5SelectFolder)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.cmdC5DeleteFolderItem)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.dgvC5Files)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.cmdC5SelectFiles)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.cmdC5DeleteFileItem)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.cmdC5ClearAll)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.gpC5CsvFileFormat)
        Me.pnlC5CsvAnalysis.Controls.Add(Me.GroupBox4)
        Me.pnlC5CsvAnalysis.Location = New System.Drawing.Point(0, 25)
        Me.pnlC5CsvAnalysis.Name = "pnlC5CsvAnalysis"
        Me.pnlC5CsvAnalysis.Size = New System.Drawing.Size(806, 528)
        Me.gpC5CsvFileFormat.Controls.Add(Me.chkC5Header)
        Me.gpC5CsvFileFormat.Controls.Add(Me.Label31)
        Me.gpC5CsvFileFormat.Controls.Add(Me.cboC5DelimitChar)
        Me.gpC5CsvFileFormat.Controls.Add(Me.txtC5CustomDelimitChar)
        Me.gpC5CsvFileFormat.Controls.Add(Me.Label12)
        Me.gpC5CsvFileFormat.Controls.Add(Me.cboC5FieldEnclosureChar)
        Me.gpC5CsvFileFormat.Controls.Add(Me.Label41)
        Me.gpC5CsvFileFormat.Controls.Add(Me.cboC5EscapeEnclosureChar)
        Me.gpC5CsvFileFormat.Controls.Add(Me.Label48)
        Me.gpC5CsvFileFormat.Controls.Add(Me.cboC5Linefeed)
        Me.gpC5CsvFileFormat.Controls.Add(Me.txtC5CustomLinefeed)
        Me.gpC5CsvFileFormat.Controls.Add(Me.Label11)
        Me.gpC5CsvFileFormat.Controls.Add(Me.cboC5CommentChars)
        Me.gpC5CsvFileFormat.Controls.Add(Me.txtC5CommentChars)
        Me.gpC5CsvFileFormat.Location = New System.Drawing.Point(5, 190)
        Me.gpC5CsvFileFormat.Name = "gpC5CsvFileFormat"
        Me.gpC5CsvFileFormat.Size = New System.Drawing.Size(390, 232)
        Me.chkC5Header.AutoSize = True
        Me.chkC5Header.Location = New System.Drawing.Point(10, 22)
        Me.chkC5Header.Name = "chkC5Header"
        Me.chkC5Header.Size = New System.Drawing.Size(150, 17)
        Me.chkC5Header.Text = "First row is a header"
        Me.chkC5SubFolders.AutoSize = True
        Me.chkC5SubFolders.Location = New System.Drawing.Point(235, 7)
        Me.chkC5SubFolders.Name = "chkC5SubFolders"
        Me.chkC5SubFolders.Size = New System.Drawing.Size(138, 17)
        Me.chkC5SubFolders.Text = "Include sub-folders"
        Me.cmdC5SelectFolder.Location = New System.Drawing.Point(5, 158)
        Me.cmdC5SelectFolder.Name = "cmdC5SelectFolder"
        Me.cmdC5SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdC5SelectFolder.Text = "Select Folder"
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 166)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 13)
        Me.Label11.Text = "Comment chars:"
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 79)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(94, 13)
        Me.Label12.Text = "Enclosure char:"
        Me.cmdC5ClearAll.Location = New System.Drawing.Point(505, 158)
        Me.cmdC5ClearAll.Name = "cmdC5ClearAll"
        Me.cmdC5ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdC5ClearAll.Text = "Clear All"
        Me.cboC5CommentChars.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC5CommentChars.Location = New System.Drawing.Point(110, 163)
        Me.cboC5CommentChars.Name = "cboC5CommentChars"
        Me.cboC5CommentChars.Size = New System.Drawing.Size(110, 21)
        Me.txtC5CommentChars.Location = New System.Drawing.Point(225, 163)
        Me.txtC5CommentChars.Name = "txtC5CommentChars"
        Me.txtC5CommentChars.Size = New System.Drawing.Size(50, 20)
        Me.cboC5DelimitChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC5DelimitChar.Location = New System.Drawing.Point(110, 47)
        Me.cboC5DelimitChar.Name = "cboC5DelimitChar"
        Me.cboC5DelimitChar.Size = New System.Drawing.Size(110, 21)
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(10, 50)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 13)
        Me.Label31.Text = "Delimiter:"
        Me.cboC5FieldEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC5FieldEnclosureChar.Location = New System.Drawing.Point(110, 76)
        Me.cboC5FieldEnclosureChar.Name = "cboC5FieldEnclosureChar"
        Me.cboC5FieldEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.cboC5TargetFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC5TargetFileType.Location = New System.Drawing.Point(70, 5)
        Me.cboC5TargetFileType.Name = "cboC5TargetFileType"
        Me.cboC5TargetFileType.Size = New System.Drawing.Size(150, 21)
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(5, 8)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(64, 13)
        Me.Label38.Text = "File type:"
        Me.dgvC5Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn14})
        Me.dgvC5Folders.AllowUserToAddRows = False
        Me.dgvC5Folders.AllowUserToDeleteRows = False
        Me.dgvC5Folders.AllowUserToResizeRows = False
        Me.dgvC5Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC5Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC5Folders.ReadOnly = True
        Me.dgvC5Folders.RowHeadersVisible = False
        Me.dgvC5Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC5Folders.Location = New System.Drawing.Point(5, 33)
        Me.dgvC5Folders.Name = "dgvC5Folders"
        Me.dgvC5Folders.Size = New System.Drawing.Size(290, 120)
        Me.DataGridViewTextBoxColumn14.HeaderText = "Folders"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtC5CustomDelimitChar.Location = New System.Drawing.Point(225, 47)
        Me.txtC5CustomDelimitChar.Name = "txtC5CustomDelimitChar"
        Me.txtC5CustomDelimitChar.Size = New System.Drawing.Size(50, 20)
        Me.cmdC5DeleteFolderItem.Location = New System.Drawing.Point(105, 158)
        Me.cmdC5DeleteFolderItem.Name = "cmdC5DeleteFolderItem"
        Me.cmdC5DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC5DeleteFolderItem.Text = "Remove Folder"
        Me.cboC5EscapeEnclosureChar.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC5EscapeEnclosureChar.Location = New System.Drawing.Point(110, 105)
        Me.cboC5EscapeEnclosureChar.Name = "cboC5EscapeEnclosureChar"
        Me.cboC5EscapeEnclosureChar.Size = New System.Drawing.Size(110, 21)
        Me.cmdC5DeleteFileItem.Location = New System.Drawing.Point(405, 158)
        Me.cmdC5DeleteFileItem.Name = "cmdC5DeleteFileItem"
        Me.cmdC5DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdC5DeleteFileItem.Text = "Remove File"
        Me.txtC5CustomLinefeed.Location = New System.Drawing.Point(225, 134)
        Me.txtC5CustomLinefeed.Name = "txtC5CustomLinefeed"
        Me.txtC5CustomLinefeed.Size = New System.Drawing.Size(50, 20)
        Me.cmdC5SelectFiles.Location = New System.Drawing.Point(305, 158)
        Me.cmdC5SelectFiles.Name = "cmdC5SelectFiles"
        Me.cmdC5SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdC5SelectFiles.Text = "Select Files"
        Me.cboC5Linefeed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboC5Linefeed.Location = New System.Drawing.Point(110, 134)
        Me.cboC5Linefeed.Name = "cboC5Linefeed"
        Me.cboC5Linefeed.Size = New System.Drawing.Size(110, 21)
        Me.dgvC5Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn15})
        Me.dgvC5Files.AllowUserToAddRows = False
        Me.dgvC5Files.AllowUserToDeleteRows = False
        Me.dgvC5Files.AllowUserToResizeRows = False
        Me.dgvC5Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvC5Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvC5Files.ReadOnly = True
        Me.dgvC5Files.RowHeadersVisible = False
        Me.dgvC5Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvC5Files.Location = New System.Drawing.Point(305, 33)
        Me.dgvC5Files.Name = "dgvC5Files"
        Me.dgvC5Files.Size = New System.Drawing.Size(495, 120)
        Me.DataGridViewTextBoxColumn15.HeaderText = "Files"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(10, 108)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(76, 13)
        Me.Label41.Text = "Escape char:"
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(10, 137)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(70, 13)
        Me.Label48.Text = "Line break:"
        Me.GroupBox4.Controls.Add(Me.Label57)
        Me.GroupBox4.Controls.Add(Me.optC5ShowReportDirectly)
        Me.GroupBox4.Controls.Add(Me.optC5SaveReportToCsv)
        Me.GroupBox4.Controls.Add(Me.lblC5ReportFilePath)
        Me.GroupBox4.Controls.Add(Me.txtC5ReportFilePath)
        Me.GroupBox4.Controls.Add(Me.cmdC5ReportFilePath)
        Me.GroupBox4.Controls.Add(Me.cmdC5BrowseReportFilePath)
        Me.GroupBox4.Controls.Add(Me.cmdC5ShowAnalysisReport)
        Me.GroupBox4.Location = New System.Drawing.Point(400, 190)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(400, 232)
        Me.GroupBox4.Text = "Report"
        Me.optC5SaveReportToCsv.AutoSize = True
        Me.optC5SaveReportToCsv.Location = New System.Drawing.Point(10, 66)
        Me.optC5SaveReportToCsv.Name = "optC5SaveReportToCsv"
        Me.optC5SaveReportToCsv.Size = New System.Drawing.Size(198, 17)
        Me.optC5SaveReportToCsv.Text = "Save the report to a CSV file"
        Me.optC5ShowReportDirectly.AutoSize = True
        Me.optC5ShowReportDirectly.Checked = True
        Me.optC5ShowReportDirectly.Location = New System.Drawing.Point(10, 42)
        Me.optC5ShowReportDirectly.Name = "optC5ShowReportDirectly"
        Me.optC5ShowReportDirectly.Size = New System.Drawing.Size(168, 17)
        Me.optC5ShowReportDirectly.Text = "Show the report directly"
        Me.cmdC5ShowAnalysisReport.Location = New System.Drawing.Point(210, 145)
        Me.cmdC5ShowAnalysisReport.Name = "cmdC5ShowAnalysisReport"
        Me.cmdC5ShowAnalysisReport.Size = New System.Drawing.Size(115, 27)
        Me.cmdC5ShowAnalysisReport.Text = "Show Report"
        Me.txtC5ReportFilePath.Location = New System.Drawing.Point(10, 114)
        Me.txtC5ReportFilePath.Name = "txtC5ReportFilePath"
        Me.txtC5ReportFilePath.Size = New System.Drawing.Size(380, 20)
        Me.lblC5ReportFilePath.AutoSize = True
        Me.lblC5ReportFilePath.Location = New System.Drawing.Point(10, 96)
        Me.lblC5ReportFilePath.Name = "lblC5ReportFilePath"
        Me.lblC5ReportFilePath.Size = New System.Drawing.Size(76, 13)
        Me.lblC5ReportFilePath.Text = "Report file:"
        Me.cmdC5BrowseReportFilePath.Location = New System.Drawing.Point(110, 145)
        Me.cmdC5BrowseReportFilePath.Name = "cmdC5BrowseReportFilePath"
        Me.cmdC5BrowseReportFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdC5BrowseReportFilePath.Text = "Open Folder"
        Me.cmdC5ReportFilePath.Location = New System.Drawing.Point(10, 145)
        Me.cmdC5ReportFilePath.Name = "cmdC5ReportFilePath"
        Me.cmdC5ReportFilePath.Size = New System.Drawing.Size(95, 27)
        Me.cmdC5ReportFilePath.Text = "Browse..."
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(10, 22)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(118, 13)
        Me.Label57.Text = "After the analysis:"
        Me.pnlDevGpAdmin.Controls.Add(Me.Label60)
        Me.pnlDevGpAdmin.Controls.Add(Me.pnlLicense)
        Me.pnlDevGpAdmin.Controls.Add(Me.pnlSettings)
        Me.pnlDevGpAdmin.Visible = False
        Me.pnlDevGpAdmin.Location = New System.Drawing.Point(0, 40)
        Me.pnlDevGpAdmin.Name = "pnlDevGpAdmin"
        Me.pnlDevGpAdmin.Size = New System.Drawing.Size(806, 660)
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(5, 5)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(88, 13)
        Me.Label60.Text = "Administration"
        Me.pnlDevGpToolC.Controls.Add(Me.Label66)
        Me.pnlDevGpToolC.Controls.Add(Me.pnlC1CsvMergeToCsv)
        Me.pnlDevGpToolC.Controls.Add(Me.pnlC2CsvConvertToExcel)
        Me.pnlDevGpToolC.Controls.Add(Me.pnlC3CsvSubtractTocsv)
        Me.pnlDevGpToolC.Controls.Add(Me.pnlC4CsvRemoveRowsCols)
        Me.pnlDevGpToolC.Controls.Add(Me.pnlC5CsvAnalysis)
        Me.pnlDevGpToolC.Visible = False
        Me.pnlDevGpToolC.Location = New System.Drawing.Point(0, 40)
        Me.pnlDevGpToolC.Name = "pnlDevGpToolC"
        Me.pnlDevGpToolC.Size = New System.Drawing.Size(806, 660)
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(5, 5)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(58, 13)
        Me.Label66.Text = "CSV tools"
        Me.pnlDevGpToolE.Controls.Add(Me.Label68)
        Me.pnlDevGpToolE.Controls.Add(Me.pnlE1ExcelConvertToCsv)
        Me.pnlDevGpToolE.Controls.Add(Me.pnlE2ExcelMergeToCsv)
        Me.pnlDevGpToolE.Controls.Add(Me.pnlE3ExcelAnalysis)
        Me.pnlDevGpToolE.Visible = False
        Me.pnlDevGpToolE.Location = New System.Drawing.Point(0, 40)
        Me.pnlDevGpToolE.Name = "pnlDevGpToolE"
        Me.pnlDevGpToolE.Size = New System.Drawing.Size(806, 660)
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(5, 5)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(70, 13)
        Me.Label68.Text = "Excel tools"
        Me.pnlDevGpToolF.Controls.Add(Me.Label67)
        Me.pnlDevGpToolF.Controls.Add(Me.pnlF1FileOperation)
        Me.pnlDevGpToolF.Visible = False
        Me.pnlDevGpToolF.Location = New System.Drawing.Point(0, 40)
        Me.pnlDevGpToolF.Name = "pnlDevGpToolF"
        Me.pnlDevGpToolF.Size = New System.Drawing.Size(806, 660)
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(5, 5)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(64, 13)
        Me.Label67.Text = "File tools"
        Me.pnlF1FileOperation.Controls.Add(Me.GroupBox1)
        Me.pnlF1FileOperation.Controls.Add(Me.GroupBox5)
        Me.pnlF1FileOperation.Location = New System.Drawing.Point(0, 25)
        Me.pnlF1FileOperation.Name = "pnlF1FileOperation"
        Me.pnlF1FileOperation.Size = New System.Drawing.Size(806, 528)
        Me.GroupBox1.Controls.Add(Me.chkF1Subfolders)
        Me.GroupBox1.Controls.Add(Me.dgvF1Folders)
        Me.GroupBox1.Controls.Add(Me.cmdF1SelectFolder)
        Me.GroupBox1.Controls.Add(Me.cmdF1DeleteFolderItem)
        Me.GroupBox1.Controls.Add(Me.dgvF1Files)
        Me.GroupBox1.Controls.Add(Me.cmdF1SelectFiles)
        Me.GroupBox1.Controls.Add(Me.cmdF1DeleteFileItem)
        Me.GroupBox1.Controls.Add(Me.cmdF1ClearAll)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(795, 207)
        Me.GroupBox1.Text = "Files"
        Me.GroupBox5.Controls.Add(Me.Label71)
        Me.GroupBox5.Controls.Add(Me.cboF1Operation)
        Me.GroupBox5.Controls.Add(Me.lblF1DeleteWarning)
        Me.GroupBox5.Controls.Add(Me.Label72)
        Me.GroupBox5.Controls.Add(Me.cboF1Condition)
        Me.GroupBox5.Controls.Add(Me.cboF1Condition2)
        Me.GroupBox5.Controls.Add(Me.lblF1ConditionNote)
        Me.GroupBox5.Controls.Add(Me.lblF1Value1)
        Me.GroupBox5.Controls.Add(Me.txtF1Value)
        Me.GroupBox5.Controls.Add(Me.dtpF1DateValue)
        Me.GroupBox5.Controls.Add(Me.chkF1CaseSensitive)
        Me.GroupBox5.Controls.Add(Me.lblF1OutputFolder)
        Me.GroupBox5.Controls.Add(Me.txtF1OutputFolder)
        Me.GroupBox5.Controls.Add(Me.cmdF1OutputFolderPath)
        Me.GroupBox5.Controls.Add(Me.cmdF1ViewOutputFolder)
        Me.GroupBox5.Controls.Add(Me.lblF1RenameApproach)
        Me.GroupBox5.Controls.Add(Me.cboF1RenameApproach)
        Me.GroupBox5.Controls.Add(Me.lblF1Rename1)
        Me.GroupBox5.Controls.Add(Me.txtF1Rename1)
        Me.GroupBox5.Controls.Add(Me.chkF1RenCaseSensitive)
        Me.GroupBox5.Controls.Add(Me.chkF1RenIncExt)
        Me.GroupBox5.Controls.Add(Me.lblF1Rename2)
        Me.GroupBox5.Controls.Add(Me.txtF1Rename2)
        Me.GroupBox5.Location = New System.Drawing.Point(5, 215)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(795, 240)
        Me.GroupBox5.Text = "Operation"
        Me.chkF1Subfolders.AutoSize = True
        Me.chkF1Subfolders.Location = New System.Drawing.Point(10, 20)
        Me.chkF1Subfolders.Name = "chkF1Subfolders"
        Me.chkF1Subfolders.Size = New System.Drawing.Size(138, 17)
        Me.chkF1Subfolders.Text = "Include sub-folders"
        Me.cmdF1SelectFolder.Location = New System.Drawing.Point(10, 171)
        Me.cmdF1SelectFolder.Name = "cmdF1SelectFolder"
        Me.cmdF1SelectFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdF1SelectFolder.Text = "Select Folder"
        Me.cmdF1ClearAll.Location = New System.Drawing.Point(510, 171)
        Me.cmdF1ClearAll.Name = "cmdF1ClearAll"
        Me.cmdF1ClearAll.Size = New System.Drawing.Size(95, 27)
        Me.cmdF1ClearAll.Text = "Clear All"
        Me.dgvF1Folders.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn16})
        Me.dgvF1Folders.AllowUserToAddRows = False
        Me.dgvF1Folders.AllowUserToDeleteRows = False
        Me.dgvF1Folders.AllowUserToResizeRows = False
        Me.dgvF1Folders.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvF1Folders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvF1Folders.ReadOnly = True
        Me.dgvF1Folders.RowHeadersVisible = False
        Me.dgvF1Folders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvF1Folders.Location = New System.Drawing.Point(10, 46)
        Me.dgvF1Folders.Name = "dgvF1Folders"
        Me.dgvF1Folders.Size = New System.Drawing.Size(290, 120)
        Me.DataGridViewTextBoxColumn16.HeaderText = "Folders"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cmdF1DeleteFolderItem.Location = New System.Drawing.Point(110, 171)
        Me.cmdF1DeleteFolderItem.Name = "cmdF1DeleteFolderItem"
        Me.cmdF1DeleteFolderItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdF1DeleteFolderItem.Text = "Remove Folder"
        Me.cmdF1DeleteFileItem.Location = New System.Drawing.Point(410, 171)
        Me.cmdF1DeleteFileItem.Name = "cmdF1DeleteFileItem"
        Me.cmdF1DeleteFileItem.Size = New System.Drawing.Size(95, 27)
        Me.cmdF1DeleteFileItem.Text = "Remove File"
        Me.cmdF1SelectFiles.Location = New System.Drawing.Point(310, 171)
        Me.cmdF1SelectFiles.Name = "cmdF1SelectFiles"
        Me.cmdF1SelectFiles.Size = New System.Drawing.Size(95, 27)
        Me.cmdF1SelectFiles.Text = "Select Files"
        Me.dgvF1Files.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn17})
        Me.dgvF1Files.AllowUserToAddRows = False
        Me.dgvF1Files.AllowUserToDeleteRows = False
        Me.dgvF1Files.AllowUserToResizeRows = False
        Me.dgvF1Files.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvF1Files.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvF1Files.ReadOnly = True
        Me.dgvF1Files.RowHeadersVisible = False
        Me.dgvF1Files.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvF1Files.Location = New System.Drawing.Point(310, 46)
        Me.dgvF1Files.Name = "dgvF1Files"
        Me.dgvF1Files.Size = New System.Drawing.Size(475, 120)
        Me.DataGridViewTextBoxColumn17.HeaderText = "Files"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.lblF1OutputFolder.AutoSize = True
        Me.lblF1OutputFolder.Location = New System.Drawing.Point(10, 118)
        Me.lblF1OutputFolder.Name = "lblF1OutputFolder"
        Me.lblF1OutputFolder.Size = New System.Drawing.Size(88, 13)
        Me.lblF1OutputFolder.Text = "Output folder:"
        Me.txtF1OutputFolder.Location = New System.Drawing.Point(100, 115)
        Me.txtF1OutputFolder.Name = "txtF1OutputFolder"
        Me.txtF1OutputFolder.Size = New System.Drawing.Size(480, 20)
        Me.cboF1Operation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF1Operation.Location = New System.Drawing.Point(100, 22)
        Me.cboF1Operation.Name = "cboF1Operation"
        Me.cboF1Operation.Size = New System.Drawing.Size(200, 21)
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(10, 25)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(64, 13)
        Me.Label71.Text = "Operation:"
        Me.cboF1Condition2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF1Condition2.Location = New System.Drawing.Point(310, 52)
        Me.cboF1Condition2.Name = "cboF1Condition2"
        Me.cboF1Condition2.Size = New System.Drawing.Size(200, 21)
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(10, 55)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(64, 13)
        Me.Label72.Text = "Condition:"
        Me.cboF1Condition.Items.AddRange(New Object() {"All files", "By extension", "By name", "By date created", "By date modified", "By size"})
        Me.cboF1Condition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF1Condition.Location = New System.Drawing.Point(100, 52)
        Me.cboF1Condition.Name = "cboF1Condition"
        Me.cboF1Condition.Size = New System.Drawing.Size(200, 21)
        Me.txtF1Value.Location = New System.Drawing.Point(100, 82)
        Me.txtF1Value.Name = "txtF1Value"
        Me.txtF1Value.Size = New System.Drawing.Size(200, 20)
        Me.lblF1Value1.AutoSize = False
        Me.lblF1Value1.Location = New System.Drawing.Point(10, 85)
        Me.lblF1Value1.Name = "lblF1Value1"
        Me.lblF1Value1.Size = New System.Drawing.Size(85, 17)
        Me.dtpF1DateValue.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpF1DateValue.Location = New System.Drawing.Point(100, 82)
        Me.dtpF1DateValue.Name = "dtpF1DateValue"
        Me.dtpF1DateValue.Size = New System.Drawing.Size(200, 20)
        Me.cboF1RenameApproach.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboF1RenameApproach.Location = New System.Drawing.Point(100, 147)
        Me.cboF1RenameApproach.Name = "cboF1RenameApproach"
        Me.cboF1RenameApproach.Size = New System.Drawing.Size(200, 21)
        Me.lblF1RenameApproach.AutoSize = True
        Me.lblF1RenameApproach.Location = New System.Drawing.Point(10, 150)
        Me.lblF1RenameApproach.Name = "lblF1RenameApproach"
        Me.lblF1RenameApproach.Size = New System.Drawing.Size(64, 13)
        Me.lblF1RenameApproach.Text = "Rename by:"
        Me.txtF1Rename2.Location = New System.Drawing.Point(100, 205)
        Me.txtF1Rename2.Name = "txtF1Rename2"
        Me.txtF1Rename2.Size = New System.Drawing.Size(200, 20)
        Me.lblF1Rename2.AutoSize = True
        Me.lblF1Rename2.Location = New System.Drawing.Point(10, 208)
        Me.lblF1Rename2.Name = "lblF1Rename2"
        Me.lblF1Rename2.Size = New System.Drawing.Size(82, 13)
        Me.lblF1Rename2.Text = "Replace with:"
        Me.txtF1Rename1.Location = New System.Drawing.Point(100, 177)
        Me.txtF1Rename1.Name = "txtF1Rename1"
        Me.txtF1Rename1.Size = New System.Drawing.Size(200, 20)
        Me.lblF1Rename1.AutoSize = False
        Me.lblF1Rename1.Location = New System.Drawing.Point(10, 180)
        Me.lblF1Rename1.Name = "lblF1Rename1"
        Me.lblF1Rename1.Size = New System.Drawing.Size(85, 17)
        Me.chkF1RenIncExt.AutoSize = True
        Me.chkF1RenIncExt.Location = New System.Drawing.Point(420, 179)
        Me.chkF1RenIncExt.Name = "chkF1RenIncExt"
        Me.chkF1RenIncExt.Size = New System.Drawing.Size(150, 17)
        Me.chkF1RenIncExt.Text = "Include the extension"
        Me.cmdF1ViewOutputFolder.Location = New System.Drawing.Point(690, 113)
        Me.cmdF1ViewOutputFolder.Name = "cmdF1ViewOutputFolder"
        Me.cmdF1ViewOutputFolder.Size = New System.Drawing.Size(95, 27)
        Me.cmdF1ViewOutputFolder.Text = "Open Folder"
        Me.cmdF1OutputFolderPath.Location = New System.Drawing.Point(590, 113)
        Me.cmdF1OutputFolderPath.Name = "cmdF1OutputFolderPath"
        Me.cmdF1OutputFolderPath.Size = New System.Drawing.Size(95, 27)
        Me.cmdF1OutputFolderPath.Text = "Browse..."
        Me.chkF1CaseSensitive.AutoSize = True
        Me.chkF1CaseSensitive.Location = New System.Drawing.Point(310, 84)
        Me.chkF1CaseSensitive.Name = "chkF1CaseSensitive"
        Me.chkF1CaseSensitive.Size = New System.Drawing.Size(108, 17)
        Me.chkF1CaseSensitive.Text = "Case sensitive"
        Me.lblF1DeleteWarning.AutoSize = True
        Me.lblF1DeleteWarning.Location = New System.Drawing.Point(310, 25)
        Me.lblF1DeleteWarning.Name = "lblF1DeleteWarning"
        Me.lblF1DeleteWarning.Size = New System.Drawing.Size(208, 13)
        Me.lblF1DeleteWarning.Text = "Deleted files cannot be recovered."
        Me.lblF1ConditionNote.AutoSize = False
        Me.lblF1ConditionNote.Location = New System.Drawing.Point(520, 55)
        Me.lblF1ConditionNote.Name = "lblF1ConditionNote"
        Me.lblF1ConditionNote.Size = New System.Drawing.Size(265, 17)
        Me.chkF1RenCaseSensitive.AutoSize = True
        Me.chkF1RenCaseSensitive.Location = New System.Drawing.Point(310, 179)
        Me.chkF1RenCaseSensitive.Name = "chkF1RenCaseSensitive"
        Me.chkF1RenCaseSensitive.Size = New System.Drawing.Size(108, 17)
        Me.chkF1RenCaseSensitive.Text = "Case sensitive"
        Me.txtLicDesc.Multiline = True
        Me.txtLicDesc.ReadOnly = True
        Me.txtLicDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLicDesc.Location = New System.Drawing.Point(10, 40)
        Me.txtLicDesc.Name = "txtLicDesc"
        Me.txtLicDesc.Size = New System.Drawing.Size(775, 80)
        Me.cmdLicDelete.Location = New System.Drawing.Point(670, 127)
        Me.cmdLicDelete.Name = "cmdLicDelete"
        Me.cmdLicDelete.Size = New System.Drawing.Size(115, 27)
        Me.cmdLicDelete.Text = "Remove Licence"
        Me.txtLicKey.Location = New System.Drawing.Point(100, 60)
        Me.txtLicKey.Name = "txtLicKey"
        Me.txtLicKey.Size = New System.Drawing.Size(560, 20)
        colE1Folders.HeaderText = "Folders"
        colE1Folders.Name = "colE1Folders"
        colE1Folders.ReadOnly = True
        colE1Folders.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colE2Folders.HeaderText = "Folders"
        colE2Folders.Name = "colE2Folders"
        colE2Folders.ReadOnly = True
        colE2Folders.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colE2Files.HeaderText = "Files"
        colE2Files.Name = "colE2Files"
        colE2Files.ReadOnly = True
        colE2Files.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC1Folders.HeaderText = "Folders"
        colC1Folders.Name = "colC1Folders"
        colC1Folders.ReadOnly = True
        colC1Folders.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC1Files.HeaderText = "Files"
        colC1Files.Name = "colC1Files"
        colC1Files.ReadOnly = True
        colC1Files.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC2Folders.HeaderText = "Folders"
        colC2Folders.Name = "colC2Folders"
        colC2Folders.ReadOnly = True
        colC2Folders.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC2Files.HeaderText = "Files"
        colC2Files.Name = "colC2Files"
        colC2Files.ReadOnly = True
        colC2Files.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC3Folders.HeaderText = "Folders"
        colC3Folders.Name = "colC3Folders"
        colC3Folders.ReadOnly = True
        colC3Folders.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC3Files.HeaderText = "Files"
        colC3Files.Name = "colC3Files"
        colC3Files.ReadOnly = True
        colC3Files.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC4Folders.HeaderText = "Folders"
        colC4Folders.Name = "colC4Folders"
        colC4Folders.ReadOnly = True
        colC4Folders.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        colC4Files.HeaderText = "Files"
        colC4Files.Name = "colC4Files"
        colC4Files.ReadOnly = True
        colC4Files.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        'tipMain texts for option lists that have no caption label
        Me.tipMain.SetToolTip(Me.cboE1ExcelFileType, "File type")
        Me.tipMain.SetToolTip(Me.cboE1ConvertSheets, "Sheets to convert")
        Me.tipMain.SetToolTip(Me.cboE1DelimitChar, "Delimiter")
        Me.tipMain.SetToolTip(Me.txtE1CustomDelimitChar, "Custom delimiter")
        Me.tipMain.SetToolTip(Me.cboE1Linefeed, "Line break")
        Me.tipMain.SetToolTip(Me.cboE1EscapeEnclosureChar, "Escape character")
        Me.tipMain.SetToolTip(Me.cboE2ExcelFileType, "File type")
        Me.tipMain.SetToolTip(Me.cboE2MergeSheets, "Sheets to merge")
        Me.tipMain.SetToolTip(Me.cboE2DelimitChar, "Delimiter")
        Me.tipMain.SetToolTip(Me.txtE2CustomDelimitChar, "Custom delimiter")
        Me.tipMain.SetToolTip(Me.cboE2Linefeed, "Line break")
        Me.tipMain.SetToolTip(Me.cboE2EscapeEnclosureChar, "Escape character")
        Me.tipMain.SetToolTip(Me.txtC1CustomDelimitChar, "Custom value")
        Me.tipMain.SetToolTip(Me.txtC1CustomLinefeed, "Custom value")
        Me.tipMain.SetToolTip(Me.txtC1CommentChars, "Custom value")
        Me.tipMain.SetToolTip(Me.cboC2TargetFileType, "File type")
        Me.tipMain.SetToolTip(Me.txtC2CustomDelimitChar, "Custom value")
        Me.tipMain.SetToolTip(Me.cboC2FieldEnclosureChar, "Enclosure character")
        Me.tipMain.SetToolTip(Me.cboC2EscapeEnclosureChar, "Escape character")
        Me.tipMain.SetToolTip(Me.cboC2Linefeed, "Line break")
        Me.tipMain.SetToolTip(Me.txtC2CustomLinefeed, "Custom value")
        Me.tipMain.SetToolTip(Me.txtC2CommentChars, "Custom value")
        Me.tipMain.SetToolTip(Me.txtC21CustomSheetName, "Custom sheet name")
        Me.tipMain.SetToolTip(Me.cboC3TargetFileType, "File type")
        Me.tipMain.SetToolTip(Me.cboC3DelimitChar, "Delimiter")
        Me.tipMain.SetToolTip(Me.txtC3CustomDelimitChar, "Custom value")
        Me.tipMain.SetToolTip(Me.cboC3FieldEnclosureChar, "Enclosure character")
        Me.tipMain.SetToolTip(Me.cboC3EscapeEnclosureChar, "Escape character")
        Me.tipMain.SetToolTip(Me.cboC3Linefeed, "Line break")
        Me.tipMain.SetToolTip(Me.txtC3CustomLinefeed, "Custom value")
        Me.tipMain.SetToolTip(Me.txtC3CommentChars, "Custom value")
        Me.tipMain.SetToolTip(Me.cboC3RemoveRecords, "Match records on")
        Me.tipMain.SetToolTip(Me.cboC4TargetFileType, "File type")
        Me.tipMain.SetToolTip(Me.cboC4DelimitChar, "Delimiter")
        Me.tipMain.SetToolTip(Me.txtC4CustomDelimitChar, "Custom delimiter")
        Me.tipMain.SetToolTip(Me.cboC4FieldEnclosureChar, "Enclosure character")
        Me.tipMain.SetToolTip(Me.cboC4EscapeEnclosureChar, "Escape character")
        Me.tipMain.SetToolTip(Me.cboC4Linefeed, "Line break")
        Me.tipMain.SetToolTip(Me.txtC4CustomLinefeed, "Custom line break")
        Me.tipMain.SetToolTip(Me.cboC4CommentChars, "Comment characters")
        Me.tipMain.SetToolTip(Me.txtC4CommentChars, "Custom comment characters")
        Me.tipMain.SetToolTip(Me.txtC4OutputFolderPath, "Output folder")
        Me.tipMain.SetToolTip(Me.txtC5CustomDelimitChar, "Custom value")
        Me.tipMain.SetToolTip(Me.txtC5CustomLinefeed, "Custom value")
        Me.tipMain.SetToolTip(Me.txtC5CommentChars, "Custom value")
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.Controls.Add(Me.spcMain)
        Me.Controls.Add(Me.stsMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "JigWork"
        CType(Me.dgvE1Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvE2Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvE2Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC1Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC1Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvE1Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC2Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC2Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC3Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC3Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC4Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC4Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvE3Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvE3Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC5Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvC5Files, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvF1Folders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvF1Files, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel1.PerformLayout()
        Me.spcMain.Panel2.ResumeLayout(False)
        Me.spcMain.Panel2.PerformLayout()
        Me.spcMain.ResumeLayout(False)
        Me.pnlE1ExcelConvertToCsv.ResumeLayout(False)
        Me.pnlE1ExcelConvertToCsv.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlE2ExcelMergeToCsv.ResumeLayout(False)
        Me.pnlE2ExcelMergeToCsv.PerformLayout()
        Me.pnlConsole.ResumeLayout(False)
        Me.pnlConsole.PerformLayout()
        Me.stsMain.ResumeLayout(False)
        Me.stsMain.PerformLayout()
        Me.pnlC1CsvMergeToCsv.ResumeLayout(False)
        Me.pnlC1CsvMergeToCsv.PerformLayout()
        Me.pnlC2CsvConvertToExcel.ResumeLayout(False)
        Me.pnlC2CsvConvertToExcel.PerformLayout()
        Me.tabC2Output.ResumeLayout(False)
        Me.tabC2Output.PerformLayout()
        Me.tpgC2_1.ResumeLayout(False)
        Me.tpgC2_1.PerformLayout()
        Me.tpgC2_2.ResumeLayout(False)
        Me.tpgC2_2.PerformLayout()
        Me.gpE1OutputOptions.ResumeLayout(False)
        Me.gpE1OutputOptions.PerformLayout()
        Me.gpE2OutputOptions.ResumeLayout(False)
        Me.gpE2OutputOptions.PerformLayout()
        Me.pnlLicense.ResumeLayout(False)
        Me.pnlLicense.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.tabSettings.ResumeLayout(False)
        Me.tabSettings.PerformLayout()
        Me.tpgSEncoding.ResumeLayout(False)
        Me.tpgSEncoding.PerformLayout()
        Me.pnlC3CsvSubtractTocsv.ResumeLayout(False)
        Me.pnlC3CsvSubtractTocsv.PerformLayout()
        Me.gpC1CsvFileFormat.ResumeLayout(False)
        Me.gpC1CsvFileFormat.PerformLayout()
        Me.gpC1OutputOptions.ResumeLayout(False)
        Me.gpC1OutputOptions.PerformLayout()
        Me.gpC2CsvFileFormat.ResumeLayout(False)
        Me.gpC2CsvFileFormat.PerformLayout()
        Me.gpC2OutputOptions.ResumeLayout(False)
        Me.gpC2OutputOptions.PerformLayout()
        Me.gpC3CsvFileFormat.ResumeLayout(False)
        Me.gpC3CsvFileFormat.PerformLayout()
        Me.gpC3OutputOptions.ResumeLayout(False)
        Me.gpC3OutputOptions.PerformLayout()
        Me.gpE1ExcelFiles.ResumeLayout(False)
        Me.gpE1ExcelFiles.PerformLayout()
        Me.gpE2ExcelFiles.ResumeLayout(False)
        Me.gpE2ExcelFiles.PerformLayout()
        Me.pnlC4CsvRemoveRowsCols.ResumeLayout(False)
        Me.pnlC4CsvRemoveRowsCols.PerformLayout()
        Me.tabC4RemoveTarget.ResumeLayout(False)
        Me.tabC4RemoveTarget.PerformLayout()
        Me.tpgRemoveRows.ResumeLayout(False)
        Me.tpgRemoveRows.PerformLayout()
        Me.tpgRemoveCols.ResumeLayout(False)
        Me.tpgRemoveCols.PerformLayout()
        Me.pnlE3ExcelAnalysis.ResumeLayout(False)
        Me.pnlE3ExcelAnalysis.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.pnlC5CsvAnalysis.ResumeLayout(False)
        Me.pnlC5CsvAnalysis.PerformLayout()
        Me.gpC5CsvFileFormat.ResumeLayout(False)
        Me.gpC5CsvFileFormat.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.pnlDevGpAdmin.ResumeLayout(False)
        Me.pnlDevGpAdmin.PerformLayout()
        Me.pnlDevGpToolC.ResumeLayout(False)
        Me.pnlDevGpToolC.PerformLayout()
        Me.pnlDevGpToolE.ResumeLayout(False)
        Me.pnlDevGpToolE.PerformLayout()
        Me.pnlDevGpToolF.ResumeLayout(False)
        Me.pnlDevGpToolF.PerformLayout()
        Me.pnlF1FileOperation.ResumeLayout(False)
        Me.pnlF1FileOperation.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
