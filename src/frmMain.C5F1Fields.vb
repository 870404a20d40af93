' Declares the main form's controls as Friend WithEvents fields: a set prefixed c5, a set prefixed
' f1, four panels and one sort order combo box. Friend lets any code in the same assembly reach
' each control, and WithEvents lets any method of frmMain handle that control's events through a
' Handles clause. Partial allows the class to span more than one file.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different control to one of them moves its
    ''' Handles-bound event handlers from the old instance to the new one, and setting it to Nothing
    ''' detaches them, so replace controls through these fields rather than around them.
    ''' </summary>
    Friend WithEvents c5CommentCharsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c5DelimitCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c5FieldEnclosureCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c5TargetFileTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c5FoldersGrid As System.Windows.Forms.DataGridView
    Friend WithEvents c5CustomDelimitCharTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c5DeleteFolderItemButton As System.Windows.Forms.Button
    Friend WithEvents c5EscapeEnclosureCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c5DeleteFileItemButton As System.Windows.Forms.Button
    Friend WithEvents c5CustomLinefeedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c5SelectFilesButton As System.Windows.Forms.Button
    Friend WithEvents c5LinefeedComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c5FilesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents c5SaveReportToCsvRadio As System.Windows.Forms.RadioButton
    Friend WithEvents c5ShowReportDirectlyRadio As System.Windows.Forms.RadioButton
    Friend WithEvents c5ShowAnalysisReportButton As System.Windows.Forms.Button
    Friend WithEvents c5ReportFilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c5ReportFilePathLabel As System.Windows.Forms.Label
    Friend WithEvents c5BrowseReportFilePathButton As System.Windows.Forms.Button
    Friend WithEvents c5ReportFilePathButton As System.Windows.Forms.Button
    Friend WithEvents devGroupAdminPanel As System.Windows.Forms.Panel
    Friend WithEvents devToolCPanel As System.Windows.Forms.Panel
    Friend WithEvents devToolEPanel As System.Windows.Forms.Panel
    Friend WithEvents devToolFPanel As System.Windows.Forms.Panel
    Friend WithEvents f1FileOperationPanel As System.Windows.Forms.Panel
    Friend WithEvents f1SubfoldersCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents f1SelectFolderButton As System.Windows.Forms.Button
    Friend WithEvents f1ClearAllButton As System.Windows.Forms.Button
    Friend WithEvents f1FoldersGrid As System.Windows.Forms.DataGridView
    Friend WithEvents f1DeleteFolderItemButton As System.Windows.Forms.Button
    Friend WithEvents f1DeleteFileItemButton As System.Windows.Forms.Button
    Friend WithEvents f1SelectFilesButton As System.Windows.Forms.Button
    Friend WithEvents f1FilesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents f1OutputFolderLabel As System.Windows.Forms.Label
    Friend WithEvents f1OutputFolderTextBox As System.Windows.Forms.TextBox
    Friend WithEvents f1OperationComboBox As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Unlike its neighbours, this field carries no c5 or f1 prefix, but as a Friend WithEvents
    ''' field it behaves like the others.
    ''' </summary>
    Friend WithEvents SortOrderComboBox As System.Windows.Forms.ComboBox

End Class
