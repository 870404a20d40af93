Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Service"
    Private Delegate Sub PopulateListHandler(ByVal _name As String, ByVal _dt As ArrayList)
    Private Delegate Sub RefreshListHandler(ByVal _name As String, ByVal _dt As ArrayList)
    Private Delegate Sub ReloadItemsHandler(ByVal _name As String, ByVal _dt As ArrayList)
    Private Delegate Sub ReportInvoker(ByVal _name As String, ByVal _stt As Boolean)
    Private Delegate Sub AddColoredLineHandler(ByVal _case As Integer, ByVal _text As String, ByVal _type As Color, ByVal _sTime As Boolean, ByVal _br As Boolean)
    Private Delegate Sub ShowMessageHandler(ByVal resultCode As String)
    Private Delegate Sub ReportStatusHandler(ByVal _install As String)
#End Region

#Region "ApplyOptionLayout"
    ''' <summary>
    ''' Sets which value inputs show for the condition at each index of the condition list. Indices
    ''' outside 0 to 5 leave the layout as it was.
    ''' </summary>
    Private Sub ApplyOptionLayout()
        ' Every branch that shows the order list clears it first, so picking the same condition
        ' again does not duplicate its entries. The case-sensitive box is also unticked whenever
        ' it is hidden, so an earlier tick is not left behind.
        Select Case GetCboF1Condition().SelectedIndex
            ' Hides every value input. The order list keeps whatever items it last had.
            Case 0
                GetLblF1ConditionNote().Visible = False
                GetLblF1ConditionNote().Visible = False
                SortOrderComboBox().Visible = False
                GetTxtF1Value().Visible = False
                GetChkF1CaseSensitive().Visible = False
                GetLblF1Value1().Visible = False
                GetDtpF1DateValue().Visible = False
            ' Ten order choices and no value box.
            Case 1
                GetLblF1ConditionNote().Visible = False
                SortOrderComboBox().Items.Clear()
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871720008))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734189))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734146))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734249))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734224))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734069))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734026))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734129))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734104))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733949))
                SortOrderComboBox().Visible = True
                GetTxtF1Value().Clear()
                GetTxtF1Value().Visible = False
                GetChkF1CaseSensitive().Visible = False
                GetChkF1CaseSensitive().Checked = False
                GetLblF1Value1().Visible = False
                GetDtpF1DateValue().Visible = False
            ' The two choices here are the same strings as the last two of case 1. The only case
            ' with the explanatory note, a text value and the case option.
            Case 2
                GetLblF1ConditionNote().Text = StringLookup.GetString2(-871733906)
                GetLblF1ConditionNote().Visible = True
                SortOrderComboBox().Items.Clear()
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871734104))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733949))
                SortOrderComboBox().Visible = True
                GetTxtF1Value().Clear()
                GetTxtF1Value().Visible = True
                GetChkF1CaseSensitive().Visible = True
                GetChkF1CaseSensitive().Checked = False
                GetLblF1Value1().Text = StringLookup.GetString2(-871709183)
                GetLblF1Value1().Visible = True
                GetDtpF1DateValue().Visible = False
            ' Cases 3 and 4 give an identical layout with the date picker.
            Case 3
                GetLblF1ConditionNote().Visible = False
                SortOrderComboBox().Items.Clear()
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733983))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733822))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733782))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733880))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733839))
                SortOrderComboBox().Visible = True
                GetTxtF1Value().Clear()
                GetTxtF1Value().Visible = False
                GetChkF1CaseSensitive().Visible = False
                GetChkF1CaseSensitive().Checked = False
                GetLblF1Value1().Text = StringLookup.GetString2(-871733677)
                GetLblF1Value1().Visible = True
                GetDtpF1DateValue().Visible = True
            Case 4
                GetLblF1ConditionNote().Visible = False
                SortOrderComboBox().Items.Clear()
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733983))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733822))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733782))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733880))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733839))
                SortOrderComboBox().Visible = True
                GetTxtF1Value().Clear()
                GetTxtF1Value().Visible = False
                GetChkF1CaseSensitive().Visible = False
                GetChkF1CaseSensitive().Checked = False
                GetLblF1Value1().Text = StringLookup.GetString2(-871733677)
                GetLblF1Value1().Visible = True
                GetDtpF1DateValue().Visible = True
            ' A text value without the case option.
            Case 5
                GetLblF1ConditionNote().Visible = False
                SortOrderComboBox().Items.Clear()
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733650))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733738))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733565))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733521))
                SortOrderComboBox().Items.Add(StringLookup.GetString2(-871733596))
                SortOrderComboBox().Visible = True
                GetTxtF1Value().Clear()
                GetTxtF1Value().Visible = True
                GetChkF1CaseSensitive().Visible = False
                GetChkF1CaseSensitive().Checked = False
                GetLblF1Value1().Text = StringLookup.GetString2(-871733428)
                GetLblF1Value1().Visible = True
                GetDtpF1DateValue().Visible = False
        End Select
    End Sub
#End Region

#Region "OnCategoryChanged"
    ''' <summary>
    ''' Shows the inputs for the renaming approach at each index. The first label and box stay
    ''' visible for every approach. Any other index changes only those two.
    ''' </summary>
    Private Sub OnCategoryChanged(ByVal e As System.Object, ByVal m As System.EventArgs)
        GetLblF1Rename1().Visible = True
        GetTxtF1Rename1().Visible = True
        Select Case GetCboF1RenameApproach().SelectedIndex
            ' The only approach using a second value and the case option.
            Case 0
                GetLblF1Rename1().Text = StringLookup.GetString2(-871709192)
                GetChkF1RenCaseSensitive().Visible = True
                GetLblF1Rename2().Visible = True
                GetTxtF1Rename2().Visible = True
                GetChkF1RenIncExt().Visible = True
            Case 1
                GetLblF1Rename1().Text = StringLookup.GetString2(-871733408)
                GetChkF1RenCaseSensitive().Visible = False
                GetLblF1Rename2().Visible = False
                GetTxtF1Rename2().Visible = False
                GetChkF1RenIncExt().Visible = True
            ' Only the first value is used, with no extension option.
            Case 2
                GetLblF1Rename1().Text = StringLookup.GetString2(-871733378)
                GetChkF1RenCaseSensitive().Visible = False
                GetLblF1Rename2().Visible = False
                GetTxtF1Rename2().Visible = False
                GetChkF1RenIncExt().Visible = False
        End Select
    End Sub
#End Region

#Region "BrowseForFolder"
    ''' <summary>
    ''' The dialog starts in the typed folder if it exists. Otherwise it starts in the work folder,
    ''' and failing both it keeps its own default.
    ''' </summary>
    Private Sub BrowseForFolder(ByVal e As System.Object, ByVal m As System.EventArgs)
        If System.IO.Directory.Exists(ArchiveTextBox().Text) Then
            FolderDialog().SelectedPath = ArchiveTextBox().Text
        ElseIf System.IO.Directory.Exists(AppUtils._workFolder) Then
            FolderDialog().SelectedPath = AppUtils._workFolder
        End If
        FolderDialog().ShowNewFolderButton = True
        If FolderDialog().ShowDialog = DialogResult.OK Then
            ' An empty selection leaves the typed path untouched.
            If FolderDialog().SelectedPath <> String.Empty Then ArchiveTextBox().Text = FolderDialog().SelectedPath
        End If
    End Sub
#End Region

#Region "OpenSelectedFolder"
    ''' <summary>
    ''' Opens the typed folder through the shell, which shows it in Explorer.
    ''' </summary>
    Private Sub OpenSelectedFolder(ByVal e As System.Object, ByVal m As System.EventArgs)
        Dim psi As System.Diagnostics.ProcessStartInfo
        Try
            ' Strips spaces and line breaks, e.g. pasted text ending in a newline. If nothing
            ' remains, nothing happens.
            Dim strPath As String = ArchiveTextBox().Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
            If strPath = String.Empty Then
                Exit Sub
            End If
            If System.IO.Directory.Exists(ArchiveTextBox().Text) Then
                psi = New System.Diagnostics.ProcessStartInfo
                With psi
                    ' Process.Start uses the shell by default here, so a folder path opens a
                    ' window instead of failing as a program name.
                    .FileName = ArchiveTextBox().Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf)
                End With
                psi.WindowStyle = ProcessWindowStyle.Normal
                Process.Start(psi)
            Else
                ' Shown when the path is not an existing folder.
                MsgBox(StringLookup.GetString2(-871726225), MsgBoxStyle.Information, AppUtils._appTitle)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "FilterResultsBySearch"
    ''' <summary>
    ''' Only the condition text is lowered before the search. The looked-up strings must therefore
    ''' be lowercase to ever match. Conditions that don't match leave the layout alone.
    ''' </summary>
    Private Sub FilterResultsBySearch(ByVal e As System.Object, ByVal m As System.EventArgs)
        If GetCboF1Condition().Text.ToLower.IndexOf(StringLookup.GetString2(-871733483)) >= 0 Then
            ' A matching order choice needs a text value with the case option. Any other choice
            ' hides all value inputs. The date picker is hidden either way.
            If SortOrderComboBox().Text.ToLower.IndexOf(StringLookup.GetString2(-871733467)) >= 0 Then
                GetTxtF1Value().Clear()
                GetTxtF1Value().Visible = True
                GetLblF1Value1().Text = StringLookup.GetString2(-871709183)
                GetLblF1Value1().Visible = True
                GetChkF1CaseSensitive().Visible = True
                GetChkF1CaseSensitive().Checked = False
                GetDtpF1DateValue().Visible = False
            Else
                GetTxtF1Value().Clear()
                GetTxtF1Value().Visible = False
                GetLblF1Value1().Visible = False
                GetChkF1CaseSensitive().Visible = False
                GetChkF1CaseSensitive().Checked = False
                GetDtpF1DateValue().Visible = False
            End If
        End If
    End Sub
#End Region

End Class
