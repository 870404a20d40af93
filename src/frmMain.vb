' Declares the controls and working state of a Windows Forms form, as one partial class that
' carries the designer-generated attribute. Each control field is Friend WithEvents, so any method
' of the class can bind to its events with a Handles clause, and other code in the assembly can
' reach the control by name. Reassigning such a field moves those Handles bindings to the new
' object. After the controls come private fields for helper objects, three string dictionaries and
' a worker thread. Apart from the lock object, which is created with the form, every field stays
' Nothing until some code assigns it, and the System.Threading import lets the Thread field name
' its type without a namespace.
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' SplitContainer exposes its two sides as Panel1 and Panel2. SplitterDistance is measured in
    ''' pixels from the left edge, or from the top edge when Orientation is Horizontal, and
    ''' FixedPanel decides which side keeps its size when the form is resized.
    ''' </summary>
    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' Unlike the other controls, its type comes from a referenced library outside Windows Forms.
    ''' WithEvents still lets its events be handled through Handles clauses in this class.
    ''' </summary>
    Friend WithEvents lbrMain As vbAccelerator.Components.ListBarControl.ListBar
    ''' <summary>
    ''' A Panel carries its child controls with it: hiding, moving or disabling the panel does the
    ''' same to every control inside it, while each child's own property settings stay as they were.
    ''' </summary>
    Friend WithEvents pnlE1ExcelConvertToCsv As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents lblTopTitle As System.Windows.Forms.Label
    ''' <summary>
    ''' A ToolTip keeps one text per control, set with SetToolTip and read back with GetToolTip. A
    ''' control can also take text from the form's second ToolTip, and each of the two keeps its own
    ''' delay settings.
    ''' </summary>
    Friend WithEvents tipMain As System.Windows.Forms.ToolTip
    Friend WithEvents pnlE2ExcelMergeToCsv As System.Windows.Forms.Panel
    ''' <summary>
    ''' When AllowUserToAddRows is True, Rows ends with an uncommitted new row, so Rows.Count is one
    ''' more than the entries listed. Three files give a count of 4, and a loop over the data has to
    ''' skip the row whose IsNewRow is True.
    ''' </summary>
    Friend WithEvents dgvE1Files As System.Windows.Forms.DataGridView
    Friend WithEvents cmdE1DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents cmdE1ClearAll As System.Windows.Forms.Button
    ''' <summary>
    ''' Only one OpenFileDialog field is declared, so Filter, FilterIndex, Multiselect and
    ''' InitialDirectory keep whatever the last caller set until changed. FileNames holds every
    ''' chosen path when Multiselect is True, and a selection counts only if ShowDialog returned
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents ofdMain As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' SelectedIndex is -1 when nothing is selected, so code that indexes Items from the selection
    ''' has to test for that first. With a multiple-selection mode, SelectedItems has to be copied
    ''' before items are removed from Items, because removing while enumerating it throws.
    ''' </summary>
    Friend WithEvents lstE1AllSheets As System.Windows.Forms.ListBox
    Friend WithEvents lstE1TargetCommonSheets As System.Windows.Forms.ListBox
    Friend WithEvents cmdE1RemoveCommonSheet As System.Windows.Forms.Button
    Friend WithEvents cmdE1AddCommonSheet As System.Windows.Forms.Button
    Friend WithEvents lblE1AllSheets As System.Windows.Forms.Label
    Friend WithEvents lblE1TargetCommonSheets As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtE1OutputFolder As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This instance keeps SelectedPath between calls, so the folder picked last is offered again
    ''' the next time it opens. The path is meant to be read only after ShowDialog returns
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents fbdMain As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents pnlConsole As System.Windows.Forms.Panel
    ''' <summary>
    ''' Like every control here, it may only be touched from the thread that created it. A
    ''' background thread has to go through Invoke or BeginInvoke; otherwise Windows Forms raises
    ''' InvalidOperationException when cross-thread checking is on, as it is under the debugger.
    ''' </summary>
    Friend WithEvents txtConsoleDisplay As System.Windows.Forms.TextBox
    Friend WithEvents lblE1Header As System.Windows.Forms.Label
    ''' <summary>
    ''' With DropDownStyle set to DropDown, the user can type text that matches no item, which
    ''' leaves SelectedIndex at -1 while Text holds the typed value. With DropDownList, only listed
    ''' items can be chosen.
    ''' </summary>
    Friend WithEvents cboE1DelimitChar As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A ToolStripStatusLabel with Spring set to True takes the strip's leftover width, and labels
    ''' on a StatusStrip are laid out in the order of its Items collection.
    ''' </summary>
    Friend WithEvents slbMain As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cboE1Header As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Images in an ImageList are fetched by index or key and all share the list's ImageSize, so a
    ''' picture of another size is scaled when it is added.
    ''' </summary>
    Friend WithEvents ilsIconsLarge As System.Windows.Forms.ImageList
    Friend WithEvents cmdE1OutputFilePath As System.Windows.Forms.Button
    Friend WithEvents cmdE1ViewOutputFilePath As System.Windows.Forms.Button
    Friend WithEvents cmdE2ViewOutputFilePath As System.Windows.Forms.Button
    Friend WithEvents cmdE2OutputFilePath As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtE2OutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblE2AllSheets As System.Windows.Forms.Label
    Friend WithEvents lblE2TargetCommonSheets As System.Windows.Forms.Label
    Friend WithEvents cmdE2RemoveCommonSheet As System.Windows.Forms.Button
    Friend WithEvents cmdE2AddCommonSheet As System.Windows.Forms.Button
    Friend WithEvents lstE2TargetCommonSheets As System.Windows.Forms.ListBox
    Friend WithEvents lstE2AllSheets As System.Windows.Forms.ListBox
    ''' <summary>
    ''' A StatusStrip holds ToolStripItem objects, such as the ToolStripStatusLabel fields declared
    ''' here, in its Items collection rather than ordinary controls.
    ''' </summary>
    Friend WithEvents stsMain As System.Windows.Forms.StatusStrip
    Friend WithEvents slbMain2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pnlC1CsvMergeToCsv As System.Windows.Forms.Panel
    Friend WithEvents cmdC1ViewOutputFilePath As System.Windows.Forms.Button
    Friend WithEvents cmdC1OutputFilePath As System.Windows.Forms.Button
    Friend WithEvents cboC1Header As System.Windows.Forms.ComboBox
    Friend WithEvents lblC1Header As System.Windows.Forms.Label
    Friend WithEvents lblC1OutputFilePath As System.Windows.Forms.Label
    Friend WithEvents txtC1OutputFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cboE1Linefeed As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' SaveFileDialog has OverwritePrompt on by default, so choosing an existing file asks for
    ''' confirmation before the dialog returns. The dialog only hands back a path and does not
    ''' create or write the file.
    ''' </summary>
    Friend WithEvents sfdMain As System.Windows.Forms.SaveFileDialog
    Friend WithEvents pnlC2CsvConvertToExcel As System.Windows.Forms.Panel
    Friend WithEvents cboC2Header As System.Windows.Forms.ComboBox
    Friend WithEvents lblC2Header As System.Windows.Forms.Label
    Friend WithEvents cboC2DelimitChar As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' Controls on a TabPage that is not selected still exist and keep their values, so they can be
    ''' read at any time. SelectedIndex tells which page is showing, counting from 0.
    ''' </summary>
    Friend WithEvents tabC2Output As System.Windows.Forms.TabControl
    Friend WithEvents tpgC2_1 As System.Windows.Forms.TabPage
    Friend WithEvents tpgC2_2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdC21ViewOutputFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC2SelectOutputFolderPath As System.Windows.Forms.Button
    Friend WithEvents txtC21OutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents cmdE1SelectFiles As System.Windows.Forms.Button
    Friend WithEvents gpE1OutputOptions As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Checked is a Boolean. If ThreeState is turned on, CheckState can also be Indeterminate, and
    ''' Checked reports that state as True.
    ''' </summary>
    Friend WithEvents chkE1SkipEmptyWorksheet As System.Windows.Forms.CheckBox
    Friend WithEvents cboE1ExcelFileType As System.Windows.Forms.ComboBox
    Friend WithEvents txtE1CustomDelimitChar As System.Windows.Forms.TextBox
    Friend WithEvents cboE2ExcelFileType As System.Windows.Forms.ComboBox
    Friend WithEvents dgvE2Folders As System.Windows.Forms.DataGridView
    Friend WithEvents cmdE2DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cmdE2SelectFolder As System.Windows.Forms.Button
    Friend WithEvents cmdE2DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents cmdE2ClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdE2SelectFiles As System.Windows.Forms.Button
    Friend WithEvents dgvE2Files As System.Windows.Forms.DataGridView
    Friend WithEvents gpE2OutputOptions As System.Windows.Forms.GroupBox
    Friend WithEvents txtE2CustomDelimitChar As System.Windows.Forms.TextBox
    Friend WithEvents lblE2Header As System.Windows.Forms.Label
    Friend WithEvents cboE2DelimitChar As System.Windows.Forms.ComboBox
    Friend WithEvents cboE2Header As System.Windows.Forms.ComboBox
    Friend WithEvents cboE2Linefeed As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Radio buttons with AutoCheck on clear each other only when they share one parent container.
    ''' This pair is therefore exclusive only if both sit in the same panel or group box; a button
    ''' in another container is checked independently.
    ''' </summary>
    Friend WithEvents optE1ConvertToTXT As System.Windows.Forms.RadioButton
    Friend WithEvents optE1ConvertToCSV As System.Windows.Forms.RadioButton
    Friend WithEvents optE2MergeToTXT As System.Windows.Forms.RadioButton
    Friend WithEvents optE2MergeToCSV As System.Windows.Forms.RadioButton
    Friend WithEvents dgvC1Folders As System.Windows.Forms.DataGridView
    Friend WithEvents cmdC1DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cmdC1SelectFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC1DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents cmdC1SelectFiles As System.Windows.Forms.Button
    Friend WithEvents dgvC1Files As System.Windows.Forms.DataGridView
    Friend WithEvents dgvE1Folders As System.Windows.Forms.DataGridView
    Friend WithEvents cmdE1DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cmdE1SelectFolder As System.Windows.Forms.Button
    Friend WithEvents cboC1TargetFileType As System.Windows.Forms.ComboBox
    Friend WithEvents cboC2TargetFileType As System.Windows.Forms.ComboBox
    Friend WithEvents dgvC2Folders As System.Windows.Forms.DataGridView
    Friend WithEvents cmdC2DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cmdC2SelectFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC2DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents cmdC2ClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdC2SelectFiles As System.Windows.Forms.Button
    Friend WithEvents dgvC2Files As System.Windows.Forms.DataGridView
    Friend WithEvents txtC2CustomDelimitChar As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblPC22OutputFilePath As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cboC21SheetName As System.Windows.Forms.ComboBox
    Friend WithEvents txtC21CustomSheetName As System.Windows.Forms.TextBox
    Friend WithEvents optC2ConvertToXls As System.Windows.Forms.RadioButton
    Friend WithEvents optC2ConvertToXlsx As System.Windows.Forms.RadioButton
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmdC22ViewOutputFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC22OutputFilePath As System.Windows.Forms.Button
    Friend WithEvents txtC22OutputFilePath As System.Windows.Forms.TextBox
    Friend WithEvents cmdUsage As System.Windows.Forms.Button
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cboE1FieldEnclosure As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cboE1FieldEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cboE2FieldEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cboE2FieldEnclosure As System.Windows.Forms.ComboBox
    Friend WithEvents lblC1FieldEnclosureChar As System.Windows.Forms.Label
    Friend WithEvents cboC1FieldEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents lblC1Linefeed As System.Windows.Forms.Label
    Friend WithEvents cboC1Linefeed As System.Windows.Forms.ComboBox
    Friend WithEvents pnlLicense As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdLicHelp As System.Windows.Forms.Button
    Friend WithEvents cmdLicCopyPcId As System.Windows.Forms.Button
    Friend WithEvents cmdLicPurchase As System.Windows.Forms.Button
    Friend WithEvents cmdLicInstallKey As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtLicPcIdEnc As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblLicenseStatus As System.Windows.Forms.Label
    Friend WithEvents txtC1CustomDelimitChar As System.Windows.Forms.TextBox
    Friend WithEvents cboC1DelimitChar As System.Windows.Forms.ComboBox
    Friend WithEvents lblC1DelimitChar As System.Windows.Forms.Label
    Friend WithEvents cboC1CommentChars As System.Windows.Forms.ComboBox
    Friend WithEvents txtC1CommentChars As System.Windows.Forms.TextBox
    Friend WithEvents chkC1RemoveEmptyLines As System.Windows.Forms.CheckBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents cboC1EscapeEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents txtC1CustomLinefeed As System.Windows.Forms.TextBox
    Friend WithEvents lblC1RemoveCommentLines As System.Windows.Forms.Label
    Friend WithEvents cboC1RemoveCommentLines As System.Windows.Forms.ComboBox
    Friend WithEvents lblC1CommentChars As System.Windows.Forms.Label
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents cmdSCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSSave As System.Windows.Forms.Button
    Friend WithEvents cmdSEdit As System.Windows.Forms.Button
    Friend WithEvents tabSettings As System.Windows.Forms.TabControl
    Friend WithEvents tpgSEncoding As System.Windows.Forms.TabPage
    Friend WithEvents optSEncodeOther As System.Windows.Forms.RadioButton
    Friend WithEvents optSEncodeAnsi As System.Windows.Forms.RadioButton
    Friend WithEvents optSEncodeAscii As System.Windows.Forms.RadioButton
    Friend WithEvents optSEncodeUtf32BE As System.Windows.Forms.RadioButton
    Friend WithEvents optSEncodeUtf32LE As System.Windows.Forms.RadioButton
    Friend WithEvents optSEncodeUtf8 As System.Windows.Forms.RadioButton
    Friend WithEvents optSEncodeUtf16BE As System.Windows.Forms.RadioButton
    Friend WithEvents optSEncodeUtf16LE As System.Windows.Forms.RadioButton
    Friend WithEvents cboSEncodingOther As System.Windows.Forms.ComboBox
    Friend WithEvents chkSAddUtf8Bom As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Being a separate component from tipMain, it has its own InitialDelay, AutoPopDelay and
    ''' related settings, so text shown through it can pop up and stay on screen for different times
    ''' than the form's other tooltips.
    ''' </summary>
    Friend WithEvents ToolTipCsvTextPreview As System.Windows.Forms.ToolTip
    Friend WithEvents slbEncoding As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdC1ClearAll As System.Windows.Forms.Button
    Friend WithEvents txtC2CustomLinefeed As System.Windows.Forms.TextBox
    Friend WithEvents cboC2Linefeed As System.Windows.Forms.ComboBox
    Friend WithEvents cboC2EscapeEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cboC2FieldEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents lblC2CommentChars As System.Windows.Forms.Label
    Friend WithEvents txtC2CommentChars As System.Windows.Forms.TextBox
    Friend WithEvents cboC2CommentChars As System.Windows.Forms.ComboBox
    Friend WithEvents lblC21WorkSheetnameMaxLen As System.Windows.Forms.Label
    Friend WithEvents lblC2RemoveCommentLines As System.Windows.Forms.Label
    Friend WithEvents cboC2RemoveCommentLines As System.Windows.Forms.ComboBox
    Friend WithEvents pnlC3CsvSubtractTocsv As System.Windows.Forms.Panel
    Friend WithEvents txtC3CustomLinefeed As System.Windows.Forms.TextBox
    Friend WithEvents cboC3Linefeed As System.Windows.Forms.ComboBox
    Friend WithEvents lblC3RemoveCommentLines As System.Windows.Forms.Label
    Friend WithEvents cboC3RemoveCommentLines As System.Windows.Forms.ComboBox
    Friend WithEvents lblC3CommentChars As System.Windows.Forms.Label
    Friend WithEvents txtC3CommentChars As System.Windows.Forms.TextBox
    Friend WithEvents cboC3CommentChars As System.Windows.Forms.ComboBox
    Friend WithEvents cboC3EscapeEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cboC3FieldEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cmdC3ViewOutputFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC3OutputFolder As System.Windows.Forms.Button
    Friend WithEvents txtC3OutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents cmdC3RemoveField As System.Windows.Forms.Button
    Friend WithEvents lblC3TotalFields As System.Windows.Forms.Label
    Friend WithEvents lblC3SelectedFieldToMatch As System.Windows.Forms.Label
    Friend WithEvents cmdC3AddField As System.Windows.Forms.Button
    Friend WithEvents lstC3SelectedFields As System.Windows.Forms.ListBox
    Friend WithEvents lstC3AllFields As System.Windows.Forms.ListBox
    Friend WithEvents txtC3CustomDelimitChar As System.Windows.Forms.TextBox
    Friend WithEvents cmdC3SubtractCsvFilePath As System.Windows.Forms.Button
    Friend WithEvents txtC3SubtractCsvFilePath As System.Windows.Forms.TextBox
    Friend WithEvents cboC3TargetFileType As System.Windows.Forms.ComboBox
    Friend WithEvents lblC3SubtractCsvFilePath As System.Windows.Forms.Label
    Friend WithEvents dgvC3Folders As System.Windows.Forms.DataGridView
    Friend WithEvents cmdC3DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cmdC3SelectFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC3DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents cmdC3ClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdC3SelectFiles As System.Windows.Forms.Button
    Friend WithEvents dgvC3Files As System.Windows.Forms.DataGridView
    Friend WithEvents cboC3DelimitChar As System.Windows.Forms.ComboBox
    Friend WithEvents cboC3Header As System.Windows.Forms.ComboBox
    Friend WithEvents lblC3Header As System.Windows.Forms.Label
    Friend WithEvents cboE1EscapeEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cboE2EscapeEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents gpC1CsvFileFormat As System.Windows.Forms.GroupBox
    Friend WithEvents gpC1OutputOptions As System.Windows.Forms.GroupBox
    Friend WithEvents gpC2CsvFileFormat As System.Windows.Forms.GroupBox
    Friend WithEvents gpC2OutputOptions As System.Windows.Forms.GroupBox
    Friend WithEvents gpC3CsvFileFormat As System.Windows.Forms.GroupBox
    Friend WithEvents gpC3OutputOptions As System.Windows.Forms.GroupBox
    Friend WithEvents cboC3RemoveRecords As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A FontDialog reports the user's choice through its Font property, and only after ShowDialog
    ''' returns DialogResult.OK.
    ''' </summary>
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents gpE1ExcelFiles As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A column object belongs to a single DataGridView, and adding the same instance to a second
    ''' grid throws. Every grid therefore needs its own column objects, like the numbered
    ''' DataGridViewTextBoxColumn fields declared further down.
    ''' </summary>
    Friend WithEvents colFiles As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboE1ConvertSheets As System.Windows.Forms.ComboBox
    Friend WithEvents cboE2MergeSheets As System.Windows.Forms.ComboBox
    Friend WithEvents gpE2ExcelFiles As System.Windows.Forms.GroupBox
    Friend WithEvents chkE1SubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkE2SubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkC1SubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkC2SubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkC3SubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents pnlC4CsvRemoveRowsCols As System.Windows.Forms.Panel
    Friend WithEvents chkC4SubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents cboC4TargetFileType As System.Windows.Forms.ComboBox
    Friend WithEvents dgvC4Folders As System.Windows.Forms.DataGridView
    Friend WithEvents cboC4DelimitChar As System.Windows.Forms.ComboBox
    Friend WithEvents cmdC4DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents txtC4CustomLinefeed As System.Windows.Forms.TextBox
    Friend WithEvents cmdC4SelectFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC4DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents txtC4CustomDelimitChar As System.Windows.Forms.TextBox
    Friend WithEvents cmdC4ClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdC4SelectFiles As System.Windows.Forms.Button
    Friend WithEvents dgvC4Files As System.Windows.Forms.DataGridView
    Friend WithEvents cboC4Linefeed As System.Windows.Forms.ComboBox
    Friend WithEvents cboC4FieldEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cboC4EscapeEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cmdC4ViewOutputFolder As System.Windows.Forms.Button
    Friend WithEvents cmdC4OutputFolderPath As System.Windows.Forms.Button
    Friend WithEvents txtC4OutputFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents cboC4CommentChars As System.Windows.Forms.ComboBox
    Friend WithEvents txtC4CommentChars As System.Windows.Forms.TextBox
    Friend WithEvents lblC4Header As System.Windows.Forms.Label
    Friend WithEvents cboC4Header As System.Windows.Forms.ComboBox
    Friend WithEvents tabC4RemoveTarget As System.Windows.Forms.TabControl
    Friend WithEvents tpgRemoveRows As System.Windows.Forms.TabPage
    Friend WithEvents tpgRemoveCols As System.Windows.Forms.TabPage
    Friend WithEvents cmdC4RemoveField As System.Windows.Forms.Button
    Friend WithEvents cmdC4AddField As System.Windows.Forms.Button
    Friend WithEvents lstC4AllFields As System.Windows.Forms.ListBox
    Friend WithEvents lstC4SelectedFields As System.Windows.Forms.ListBox
    ''' <summary>
    ''' Text is a String, so the row count typed here has to be parsed before use. Integer.TryParse
    ''' turns "5" into 5 but returns False for "five" or "5.5".
    ''' </summary>
    Friend WithEvents txtC4RemoveLastXRows As System.Windows.Forms.TextBox
    Friend WithEvents optC4RemoveLastXRows As System.Windows.Forms.RadioButton
    Friend WithEvents txtC4RemoveFirstXRows As System.Windows.Forms.TextBox
    Friend WithEvents optC4RemoveFirstXRows As System.Windows.Forms.RadioButton
    Friend WithEvents optC4RemoveEmptyDataRows As System.Windows.Forms.RadioButton
    Friend WithEvents txtC4KeepLastXRows As System.Windows.Forms.TextBox
    Friend WithEvents optC4KeepLastXRows As System.Windows.Forms.RadioButton
    Friend WithEvents txtC4KeepFirstXRows As System.Windows.Forms.TextBox
    Friend WithEvents optC4KeepFirstXRows As System.Windows.Forms.RadioButton
    Friend WithEvents chkC4Header As System.Windows.Forms.CheckBox
    Friend WithEvents chkC1Header As System.Windows.Forms.CheckBox
    Friend WithEvents chkC2Header As System.Windows.Forms.CheckBox
    Friend WithEvents chkC3Header As System.Windows.Forms.CheckBox
    Friend WithEvents chkE1Header As System.Windows.Forms.CheckBox
    Friend WithEvents chkE2Header As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The from and to boxes hold independent strings. A range such as 3 to 7 makes sense only once
    ''' both parse and the first is not greater than the second, and a TextBox enforces neither
    ''' condition by itself.
    ''' </summary>
    Friend WithEvents txtC4RemoveMidXRowsTo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtC4RemoveMidXRowsFrom As System.Windows.Forms.TextBox
    Friend WithEvents optC4RemoveMidXRows As System.Windows.Forms.RadioButton
    Friend WithEvents txtC4KeepMidXRowsto As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtC4KeepMidXRowsFrom As System.Windows.Forms.TextBox
    Friend WithEvents optC4KeepMidXRows As System.Windows.Forms.RadioButton
    Friend WithEvents optC4RemoveEmptyLines As System.Windows.Forms.RadioButton
    Friend WithEvents optC4RemoveComment As System.Windows.Forms.RadioButton
    Friend WithEvents pnlE3ExcelAnalysis As System.Windows.Forms.Panel
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkE3Header As System.Windows.Forms.CheckBox
    Friend WithEvents chkE3Subfolders As System.Windows.Forms.CheckBox
    Friend WithEvents cmdE3SelectFolder As System.Windows.Forms.Button
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents dgvE3Files As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cboE3AnalyseSheets As System.Windows.Forms.ComboBox
    Friend WithEvents cmdE3SelectFiles As System.Windows.Forms.Button
    Friend WithEvents cmdE3ClearAll As System.Windows.Forms.Button
    Friend WithEvents cmdE3DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents lblE3AllSheets As System.Windows.Forms.Label
    Friend WithEvents lblE3TargetCommonSheets As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents cmdE3RemoveCommonSheet As System.Windows.Forms.Button
    Friend WithEvents cmdE3DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cmdE3AddCommonSheet As System.Windows.Forms.Button
    Friend WithEvents cboE3ExcelFileType As System.Windows.Forms.ComboBox
    Friend WithEvents lstE3TargetCommonSheets As System.Windows.Forms.ListBox
    Friend WithEvents dgvE3Folders As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lstE3AllSheets As System.Windows.Forms.ListBox
    Friend WithEvents txtE3ReportFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblE3ReportFilePath As System.Windows.Forms.Label
    Friend WithEvents cmdE3BrowseReportFilePath As System.Windows.Forms.Button
    Friend WithEvents cmdE3ReportFilePath As System.Windows.Forms.Button
    Friend WithEvents cmdE3ShowAnalysisReport As System.Windows.Forms.Button
    Friend WithEvents optE3ShowReportDirectly As System.Windows.Forms.RadioButton
    Friend WithEvents optE3SaveReportToCsv As System.Windows.Forms.RadioButton
    Friend WithEvents cmdConsoleRun As System.Windows.Forms.Button
    Friend WithEvents cmdConsoleResetAll As System.Windows.Forms.Button
    Friend WithEvents pnlC5CsvAnalysis As System.Windows.Forms.Panel
    Friend WithEvents gpC5CsvFileFormat As System.Windows.Forms.GroupBox
    Friend WithEvents chkC5Header As System.Windows.Forms.CheckBox
    Friend WithEvents chkC5SubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents cmdC5SelectFolder As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdC5ClearAll As System.Windows.Forms.Button
    Friend WithEvents cboC5CommentChars As System.Windows.Forms.ComboBox
    Friend WithEvents txtC5CommentChars As System.Windows.Forms.TextBox
    Friend WithEvents cboC5DelimitChar As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cboC5FieldEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cboC5TargetFileType As System.Windows.Forms.ComboBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents dgvC5Folders As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtC5CustomDelimitChar As System.Windows.Forms.TextBox
    Friend WithEvents cmdC5DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cboC5EscapeEnclosureChar As System.Windows.Forms.ComboBox
    Friend WithEvents cmdC5DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents txtC5CustomLinefeed As System.Windows.Forms.TextBox
    Friend WithEvents cmdC5SelectFiles As System.Windows.Forms.Button
    Friend WithEvents cboC5Linefeed As System.Windows.Forms.ComboBox
    Friend WithEvents dgvC5Files As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optC5SaveReportToCsv As System.Windows.Forms.RadioButton
    Friend WithEvents optC5ShowReportDirectly As System.Windows.Forms.RadioButton
    Friend WithEvents cmdC5ShowAnalysisReport As System.Windows.Forms.Button
    Friend WithEvents txtC5ReportFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblC5ReportFilePath As System.Windows.Forms.Label
    Friend WithEvents cmdC5BrowseReportFilePath As System.Windows.Forms.Button
    Friend WithEvents cmdC5ReportFilePath As System.Windows.Forms.Button
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents pnlDevGpAdmin As System.Windows.Forms.Panel
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents pnlDevGpToolC As System.Windows.Forms.Panel
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents pnlDevGpToolE As System.Windows.Forms.Panel
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents pnlDevGpToolF As System.Windows.Forms.Panel
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents pnlF1FileOperation As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents chkF1Subfolders As System.Windows.Forms.CheckBox
    Friend WithEvents cmdF1SelectFolder As System.Windows.Forms.Button
    Friend WithEvents cmdF1ClearAll As System.Windows.Forms.Button
    Friend WithEvents dgvF1Folders As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdF1DeleteFolderItem As System.Windows.Forms.Button
    Friend WithEvents cmdF1DeleteFileItem As System.Windows.Forms.Button
    Friend WithEvents cmdF1SelectFiles As System.Windows.Forms.Button
    Friend WithEvents dgvF1Files As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblF1OutputFolder As System.Windows.Forms.Label
    Friend WithEvents txtF1OutputFolder As System.Windows.Forms.TextBox
    Friend WithEvents cboF1Operation As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents cboF1Condition2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents cboF1Condition As System.Windows.Forms.ComboBox
    Friend WithEvents txtF1Value As System.Windows.Forms.TextBox
    Friend WithEvents lblF1Value1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Value carries a time of day as well as a date, even when Format hides the time. A comparison
    ''' meant at day level has to use Value.Date; otherwise a file stamped earlier on the same day
    ''' can compare as before the chosen value.
    ''' </summary>
    Friend WithEvents dtpF1DateValue As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboF1RenameApproach As System.Windows.Forms.ComboBox
    Friend WithEvents lblF1RenameApproach As System.Windows.Forms.Label
    Friend WithEvents txtF1Rename2 As System.Windows.Forms.TextBox
    Friend WithEvents lblF1Rename2 As System.Windows.Forms.Label
    Friend WithEvents txtF1Rename1 As System.Windows.Forms.TextBox
    Friend WithEvents lblF1Rename1 As System.Windows.Forms.Label
    Friend WithEvents chkF1RenIncExt As System.Windows.Forms.CheckBox
    Friend WithEvents cmdF1ViewOutputFolder As System.Windows.Forms.Button
    Friend WithEvents cmdF1OutputFolderPath As System.Windows.Forms.Button
    Friend WithEvents chkF1CaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents lblF1DeleteWarning As System.Windows.Forms.Label
    Friend WithEvents lblF1ConditionNote As System.Windows.Forms.Label
    Friend WithEvents chkF1RenCaseSensitive As System.Windows.Forms.CheckBox

#Region "Variable declaration"
    ''' <summary>
    ''' Created with the form, before any lock on it is taken: a SyncLock on Nothing throws.
    ''' </summary>
    Private _syncRoot As New Object
    ''' <summary>
    ''' Nothing until assigned. Like the other helper fields below it, it is not created with the
    ''' form, so any use before assignment raises NullReferenceException.
    ''' </summary>
    Private _excelConverter As SpreadsheetToCsvExporter
    Private _reportExporter As ReportExporter
    Private _csvMerger As CsvMerger
    Private _excelMerger As ExcelMerger
    Private _csvSubtractor As CsvSubtractor
    ''' <summary>
    ''' One field holds one job, so assigning a new job drops the form's reference to the previous
    ''' one.
    ''' </summary>
    Private _currentJob As ScanJob
    Private _analysis As AnalysisJob
    Private _fileOperator As FileOperator
    Private _usageForm As frmUsage
    ''' <summary>
    ''' Dim at class level declares a Private field. The default comparer of Dictionary(Of String,
    ''' String) is ordinal and case-sensitive, so "Sheet1" and "sheet1" are two keys. Add throws
    ''' ArgumentException on a duplicate key, while assigning through Item overwrites the existing
    ''' value.
    ''' </summary>
    Dim _e1SheetNames As Dictionary(Of String, String)
    ''' <summary>
    ''' A separate instance from the dictionary above, so entries added to one never appear in the
    ''' others. Like the others, it is Nothing until created.
    ''' </summary>
    Dim _e2SheetNames As Dictionary(Of String, String)
    Dim _e3SheetNames As Dictionary(Of String, String)
    ''' <summary>
    ''' A Thread can be started only once, so each new run needs a new Thread assigned here. IsAlive
    ''' tells whether the previous one is still running, but until the first assignment the field is
    ''' Nothing, so IsAlive cannot be read on it.
    ''' </summary>
    Private _workerThread As Thread

#End Region

End Class
