' Declares the main form's buttons, text boxes, combo boxes, labels, radio buttons, a check box, a
' data grid, a panel and group boxes as fields, with no logic of its own. Each field is
' WithEvents, so handlers elsewhere in the class can attach to a control through Handles clauses.
' Assigning a new control to one of these fields moves those handlers from the old control to the
' new one.
Imports System.Drawing
Imports System.Windows.Forms


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Component Designer Generated Code "

    ''' <summary>
    ''' Friend limits these fields to code in the same assembly. Each field holds Nothing until a
    ''' control is assigned, so code must not use one before that happens.
    ''' </summary>
    Friend WithEvents c2DeleteFileItemButton As System.Windows.Forms.Button
    Friend WithEvents c2ClearAllButton As System.Windows.Forms.Button
    Friend WithEvents c2SelectFilesButton As System.Windows.Forms.Button
    Friend WithEvents c2FilesGrid As System.Windows.Forms.DataGridView
    Friend WithEvents c2CustomDelimitCharTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c2OutputFilePathLabel As System.Windows.Forms.Label
    Friend WithEvents c21SheetNameComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c21CustomSheetNameTextBox As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These two radio buttons clear each other automatically only when they share a parent
    ''' container. Otherwise code must uncheck one when the other is checked.
    ''' </summary>
    Friend WithEvents c2ConvertToXlsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents c2ConvertToXlsxRadio As System.Windows.Forms.RadioButton
    Friend WithEvents c22ViewOutputFolderButton As System.Windows.Forms.Button
    Friend WithEvents c22OutputFilePathButton As System.Windows.Forms.Button
    Friend WithEvents c22OutputFilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents usageButton As System.Windows.Forms.Button
    Friend WithEvents e1FieldEnclosureComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents e1FieldEnclosureCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents e2FieldEnclosureCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents e2FieldEnclosureComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c1FieldEnclosureCharLabel As System.Windows.Forms.Label
    Friend WithEvents c1FieldEnclosureCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c1LinefeedLabel As System.Windows.Forms.Label
    Friend WithEvents c1LinefeedComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents licensePanel As System.Windows.Forms.Panel
    Friend WithEvents licenseGroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' txtLicDesc, cmdLicDelete and txtLicKey are Public rather than Friend, so code outside this
    ''' assembly that holds a reference to the form can reach them.
    ''' </summary>
    Public WithEvents txtLicDesc As System.Windows.Forms.TextBox
    Friend WithEvents licenseGroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents licenseHelpButton As System.Windows.Forms.Button
    Public WithEvents cmdLicDelete As System.Windows.Forms.Button
    Friend WithEvents licenseCopyPcIdButton As System.Windows.Forms.Button
    Friend WithEvents licensePurchaseButton As System.Windows.Forms.Button
    Friend WithEvents licenseInstallKeyButton As System.Windows.Forms.Button
    Public WithEvents txtLicKey As System.Windows.Forms.TextBox
    Friend WithEvents licensePcIdEncTextBox As System.Windows.Forms.TextBox
    Friend WithEvents licenseStatusLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' As with the fields above, these controls raise events into this form's handlers only while
    ''' they are assigned to their fields.
    ''' </summary>
    Friend WithEvents c1CustomDelimitCharTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c1DelimitCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c1DelimitCharLabel As System.Windows.Forms.Label
    Friend WithEvents c1CommentCharsComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c1CommentCharsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c1RemoveEmptyLinesCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents c1EscapeEnclosureCharComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents c1CustomLinefeedTextBox As System.Windows.Forms.TextBox
    Friend WithEvents c1RemoveCommentLinesLabel As System.Windows.Forms.Label
    Friend WithEvents c1RemoveCommentLinesComboBox As System.Windows.Forms.ComboBox

#End Region

End Class
