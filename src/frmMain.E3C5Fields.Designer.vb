Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents _e2HeaderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _c4RemoveMidXRowsToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _c4RemoveMidXRowsFromTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _c4RemoveMidXRowsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _c4KeepMidXRowsToTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _c4KeepMidXRowsFromTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _c4KeepMidXRowsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _c4RemoveEmptyLinesRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _c4RemoveCommentRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _e3ExcelAnalysisPanel As System.Windows.Forms.Panel
    Friend WithEvents _e3HeaderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _e3SubfoldersCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _e3SelectFolderButton As System.Windows.Forms.Button
    Friend WithEvents _e3FilesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _e3AnalyseSheetsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _e3SelectFilesButton As System.Windows.Forms.Button
    Friend WithEvents _e3ClearAllButton As System.Windows.Forms.Button
    Friend WithEvents _e3DeleteFileItemButton As System.Windows.Forms.Button
    Friend WithEvents _e3AllSheetsLabel As System.Windows.Forms.Label
    Friend WithEvents _e3TargetCommonSheetsLabel As System.Windows.Forms.Label
    Friend WithEvents _e3RemoveCommonSheetButton As System.Windows.Forms.Button
    Friend WithEvents _e3DeleteFolderItemButton As System.Windows.Forms.Button
    Friend WithEvents _e3AddCommonSheetButton As System.Windows.Forms.Button
    Friend WithEvents _e3ExcelFileTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents _e3TargetCommonSheetsListBox As System.Windows.Forms.ListBox
    Friend WithEvents _e3FoldersGrid As System.Windows.Forms.DataGridView
    Friend WithEvents _e3AllSheetsListBox As System.Windows.Forms.ListBox
    Friend WithEvents _e3ReportFilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents _e3ReportFilePathLabel As System.Windows.Forms.Label
    Friend WithEvents _e3BrowseReportFilePathButton As System.Windows.Forms.Button
    Friend WithEvents _e3ReportFilePathButton As System.Windows.Forms.Button
    Friend WithEvents _e3ShowAnalysisReportButton As System.Windows.Forms.Button
    Friend WithEvents _e3ShowReportDirectlyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _e3SaveReportToCsvRadio As System.Windows.Forms.RadioButton
    Friend WithEvents _consoleRunButton As System.Windows.Forms.Button
    Friend WithEvents _consoleResetAllButton As System.Windows.Forms.Button
    Friend WithEvents _c5AnalysisPanel As System.Windows.Forms.Panel
    Friend WithEvents _c5FileFormatGroupBox As System.Windows.Forms.GroupBox
    Friend WithEvents _c5HeaderCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _c5SubFoldersCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents _c5SelectFolderButton As System.Windows.Forms.Button
    Friend WithEvents _c5ClearAllButton As System.Windows.Forms.Button
    Friend WithEvents _c5CommentCharsComboBox As System.Windows.Forms.ComboBox
End Class
