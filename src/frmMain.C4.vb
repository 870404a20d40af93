Imports System.IO

Partial Public Class frmMain

    ''' <summary>
    ''' Holds the remover of the latest run and is replaced by each RunArchive. Field lists are read
    ''' with a separate remover from NewC4Remover.
    ''' </summary>
    Private _csvRemover As CsvRowColumnRemover

    ''' <summary>
    ''' The radios of the rows tab, in the order of CsvRowColumnRemover.RowKind.
    ''' </summary>
    Private Function C4RowRadios() As RadioButton()
        ' The position of the checked radio is cast to RowKind, so this order must match that
        ' enum. The first six entries line up with the count boxes in RunArchive, and the last
        ' three have no counts.
        Return New RadioButton() {optC4RemoveFirstXRows, optC4RemoveLastXRows, optC4RemoveMidXRows, optC4KeepFirstXRows, _
            optC4KeepLastXRows, optC4KeepMidXRows, optC4RemoveEmptyDataRows, optC4RemoveEmptyLines, optC4RemoveComment}
    End Function

    ''' <summary>
    ''' The C4 run, on the pattern of RunSubtract: checks, the UI disabled, a new engine, the
    ''' trial box, Run.
    ''' </summary>
    Private Sub RunArchive()

        ' These are the same file and reading-option checks that StartScan runs for C2.
        If Not CsvOptionsGiven(dgvC4Files, cboC4TargetFileType, cboC4Linefeed, txtC4CustomLinefeed, cboC4DelimitChar, txtC4CustomDelimitChar, cboC4CommentChars, txtC4CommentChars) Then
            Exit Sub
        End If

        ' Space, CR and LF are trimmed, then a trailing separator, so "C:\out\" becomes "C:\out"
        ' and compares equal to what Path.GetDirectoryName returns for files there.
        Dim outputFolder As String = txtC4OutputFolderPath.Text.Trim(" "c, ControlChars.Cr, ControlChars.Lf).TrimEnd(Path.DirectorySeparatorChar)
        If Not Directory.Exists(outputFolder) Then
            MsgBox(StringLookup.GetString2(-871726358), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        ' Stops at the first listed file that exists and sits directly in the output folder. Files
        ' that no longer exist are not checked.
        For Each row As DataGridViewRow In dgvC4Files.Rows
            If File.Exists(row.Cells(0).Value.ToString) AndAlso outputFolder = Path.GetDirectoryName(row.Cells(0).Value.ToString) Then
                MsgBox(StringLookup.GetString2(-871721676), MsgBoxStyle.Information, AppUtils._appTitle)
                txtC4OutputFolderPath.Focus()
                Exit Sub
            End If
        Next

        ' The first and last row counts stand in both arrays, so that From = To = the count.
        Dim fromBoxes() As TextBox = {txtC4RemoveFirstXRows, txtC4RemoveLastXRows, txtC4RemoveMidXRowsFrom, txtC4KeepFirstXRows, txtC4KeepLastXRows, txtC4KeepMidXRowsFrom}
        Dim toBoxes() As TextBox = {txtC4RemoveFirstXRows, txtC4RemoveLastXRows, txtC4RemoveMidXRowsTo, txtC4KeepFirstXRows, txtC4KeepLastXRows, txtC4KeepMidXRowsto}
        ' The result is -1 when no radio is checked, and that case is caught on the rows tab.
        Dim action As Integer = Array.FindIndex(C4RowRadios(), Function(radio) radio.Checked)
        Dim rowFrom As Integer = 0
        Dim rowTo As Integer = 0

        ' Tab 0 removes rows, and any other tab removes the fields in lstC4SelectedFields.
        If tabC4RemoveTarget.SelectedIndex = 0 Then
            If action < 0 Then
                MsgBox("Please choose which rows to remove.", MsgBoxStyle.Information, AppUtils._appTitle)
                Exit Sub
            End If
            ' Kinds with count boxes need two positive whole numbers with From not above To.
            ' Removing middle rows from 3 to 7 gives rowFrom 3 and rowTo 7, while "Remove first 5"
            ' gives 5 and 5. Text such as "abc" fails TryParse.
            If action < fromBoxes.Length Then
                If Not (Integer.TryParse(fromBoxes(action).Text, rowFrom) AndAlso Integer.TryParse(toBoxes(action).Text, rowTo) AndAlso rowFrom > 0 AndAlso rowTo > 0) Then
                    MsgBox("Please enter a number of rows greater than 0.", MsgBoxStyle.Information, AppUtils._appTitle)
                    fromBoxes(action).Focus()
                    Exit Sub
                End If
                If rowFrom > rowTo Then
                    MsgBox("The first row number must not be greater than the last.", MsgBoxStyle.Information, AppUtils._appTitle)
                    fromBoxes(action).Focus()
                    Exit Sub
                End If
            ElseIf action = CsvRowColumnRemover.RowKind.RemoveComments AndAlso cboC4CommentChars.SelectedIndex = AppUtils.FilterKind.None Then
                MsgBox(StringLookup.GetString2(-871723126), MsgBoxStyle.Information, AppUtils._appTitle)
                Exit Sub
            End If
        ElseIf lstC4SelectedFields.Items.Count <= 0 Then
            MsgBox(StringLookup.GetString2(-871721567), MsgBoxStyle.Information, AppUtils._appTitle)
            Exit Sub
        End If

        DisableForRun(pnlC4CsvRemoveRowsCols)

        _csvRemover = NewC4Remover()
        AddListedFiles(dgvC4Files, _csvRemover.InputFiles)
        _csvRemover.OutputFolder = outputFolder
        _csvRemover.Target = CType(tabC4RemoveTarget.SelectedIndex, CsvRowColumnRemover.TargetKind)
        _csvRemover.RowAction = CType(action, CsvRowColumnRemover.RowKind)
        ' RowCount takes rowTo, which equals the single count for the first and last kinds. For
        ' the kinds without boxes, all three stay 0.
        _csvRemover.RowCount = rowTo
        _csvRemover.RowFrom = rowFrom
        _csvRemover.RowTo = rowTo
        ' The selected fields are copied whichever tab is chosen.
        For Each item As String In lstC4SelectedFields.Items
            _csvRemover.FilterItems.Add(item)
        Next

        If AppUtils._registration.Edition = AppUtils.LicenseStatus.None Then
            MsgBox(_csvRemover.GetSummary(), MsgBoxStyle.OkOnly, AppUtils._appTitle)
        End If

        _csvRemover.Run()

    End Sub

    ''' <summary>
    ''' A remover with the panel's reading options, as the run and the field list use them.
    ''' </summary>
    Private Function NewC4Remover() As CsvRowColumnRemover
        Dim remover As New CsvRowColumnRemover
        remover.Delimiter = CsvSubtractor.DelimiterOf(CType(cboC4DelimitChar.SelectedIndex, AppUtils.FilterKind2), txtC4CustomDelimitChar.Text)
        remover.Qualifier = CsvSubtractor.QualifierOf(CType(cboC4FieldEnclosureChar.SelectedIndex, AppUtils.ScopeKind))
        ' This must follow the Qualifier line, because EscapeOf is given that qualifier.
        remover.Escape = CsvSubtractor.EscapeOf(CType(cboC4EscapeEnclosureChar.SelectedIndex, AppUtils.GroupKind), remover.Qualifier)
        remover.Marker = CsvSubtractor.MarkerOf(CType(cboC4CommentChars.SelectedIndex, AppUtils.FilterKind), txtC4CommentChars.Text)
        remover.LineBreakChoice = CType(cboC4Linefeed.SelectedIndex, AppUtils.EditionKind)
        ' The custom line-break text is copied whatever the choice, unlike StartScan, which copies
        ' it only for Custom.
        remover.LineBreakText = txtC4CustomLinefeed.Text
        ' Header index 0 writes the header line (Primary), index 1 only reads its names (Secondary).
        remover.HeaderMode = HeaderModeOf(chkC4Header, cboC4Header)
        Return remover
    End Function

    Private Sub ResetArchive()
        If MsgBox(StringLookup.GetString2(-871726242), MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
            chkC4SubFolders.Checked = False
            cboC4TargetFileType.SelectedIndex = 0
            txtC4OutputFolderPath.Clear()
            chkC4Header.Checked = False
            cboC4Header.SelectedIndex = 0
            ' The enclosure is reset before the escape, because the enclosure handler refills the
            ' escape list.
            cboC4FieldEnclosureChar.SelectedIndex = 0
            cboC4EscapeEnclosureChar.SelectedIndex = 0
            cboC4DelimitChar.SelectedIndex = 0
            txtC4CustomDelimitChar.Clear()
            cboC4Linefeed.SelectedIndex = 0
            txtC4CustomLinefeed.Clear()
            cboC4CommentChars.SelectedIndex = 0
            txtC4CommentChars.Clear()
            tabC4RemoveTarget.SelectedIndex = 0
            ' With every radio cleared, RunArchive finds none checked until one is picked again.
            For Each radio As RadioButton In C4RowRadios()
                radio.Checked = False
            Next
            ' Only text boxes placed directly on tpgRemoveRows are cleared, because Controls does
            ' not include nested children.
            For Each box As TextBox In tpgRemoveRows.Controls.OfType(Of TextBox)()
                box.Clear()
            Next
            ClearC4Lists(Nothing, Nothing)
            lstC4AllFields.Items.Clear()
            lstC4SelectedFields.Items.Clear()
            txtConsoleDisplay.Clear()
            DoStatusText(StringLookup.GetString2(-871710913))
        End If
    End Sub

    ''' <summary>
    ''' Fills lstC4AllFields with the field names of the first listed file and empties
    ''' lstC4SelectedFields.
    ''' </summary>
    Private Sub LoadC4Fields(ByVal sender As Object, ByVal e As EventArgs) Handles cboC4DelimitChar.SelectedIndexChanged, txtC4CustomDelimitChar.TextChanged
        ' This also runs on every delimiter edit, so any such change reloads the names and empties
        ' the selected fields.
        Dim names As ArrayList = Nothing
        If dgvC4Files.Rows.Count > 0 Then
            ' Only the first listed file is read, using the same options as the run. With no
            ' files, FillFieldList just empties both lists.
            names = NewC4Remover().FieldNames(dgvC4Files.Rows(0).Cells(0).Value.ToString)
        End If
        FillFieldList(names, lstC4AllFields, lstC4SelectedFields)
    End Sub

    Private Sub SelectC4Files(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC4SelectFiles.Click
        Dim files() As String = PickFiles(cboC4TargetFileType.SelectedIndex, True)
        If files.Length > 0 Then
            AddC4FilePaths(files)
            LoadC4Fields(sender, e)
        End If
    End Sub

    Private Sub SelectC4Folder(ByVal sender As Object, ByVal e As EventArgs) Handles cmdC4SelectFolder.Click
        ' PickFolder returns an empty string on cancel, so nothing is added.
        Dim folder As String = PickFolder(cboC4TargetFileType.SelectedIndex)
        If folder <> String.Empty Then
            AddFolder(folder, chkC4SubFolders.Checked)
            LoadC4Fields(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' As ApplyC5FileType does for C5: the default delimiter of the type, the listed files of the
    ''' other type dropped and the files of the type in the listed folders added.
    ''' </summary>
    Private Sub ApplyC4FileType(ByVal sender As Object, ByVal e As EventArgs) Handles cboC4TargetFileType.SelectedIndexChanged
        Dim extension As String = StringLookup.GetString2(-871726780)
        If cboC4TargetFileType.SelectedIndex = 0 Then
            ' Setting the delimiter fires LoadC4Fields before the rows are filtered, and it runs
            ' again at the end with the final list.
            cboC4DelimitChar.SelectedIndex = AppUtils.FilterKind2.Comma
        Else
            cboC4DelimitChar.SelectedIndex = AppUtils.FilterKind2.Tab
            extension = StringLookup.GetString2(-871726769)
        End If

        ' The rows are copied to a list first, so removing them does not disturb the loop. Files
        ' that no longer exist keep their rows.
        For Each row As DataGridViewRow In dgvC4Files.Rows.Cast(Of DataGridViewRow)().ToList()
            Dim filePath As String = row.Cells(0).Value.ToString
            If File.Exists(filePath) AndAlso Path.GetExtension(filePath).ToLower() <> extension Then
                dgvC4Files.Rows.Remove(row)
            End If
        Next
        For Each row As DataGridViewRow In dgvC4Folders.Rows
            If Directory.Exists(row.Cells(0).Value.ToString) Then
                ' Only the top level of each listed folder is searched here. chkC4SubFolders is
                ' not consulted.
                Dim files() As String = Directory.GetFiles(row.Cells(0).Value.ToString).Where(Function(filePath) Path.GetExtension(filePath).ToLower() = extension).ToArray()
                If files.Length > 0 Then AddC4FilePaths(files)
            End If
        Next

        UpdateFileHeaderC4()
        LoadC4Fields(sender, e)
    End Sub

    Private Sub ToggleC4Linefeed(ByVal sender As Object, ByVal e As EventArgs) Handles cboC4Linefeed.SelectedIndexChanged
        ShowCustomBox(cboC4Linefeed, AppUtils.EditionKind.Custom, txtC4CustomLinefeed)
    End Sub

    Private Sub ToggleC4CommentChars(ByVal sender As Object, ByVal e As EventArgs) Handles cboC4CommentChars.SelectedIndexChanged
        ShowCustomBox(cboC4CommentChars, AppUtils.FilterKind.Custom, txtC4CommentChars)
    End Sub

    Private Sub RebuildC4EscapeItems(ByVal sender As Object, ByVal e As EventArgs) Handles cboC4FieldEnclosureChar.SelectedIndexChanged
        FillEscapeItems(cboC4FieldEnclosureChar, cboC4EscapeEnclosureChar)
    End Sub

    Private Sub ToggleC4Header(ByVal sender As Object, ByVal e As EventArgs) Handles chkC4Header.CheckedChanged
        cboC4Header.Enabled = chkC4Header.Checked
        lblC4Header.Enabled = chkC4Header.Checked
        ' Turning the header on or off changes what the first line yields, so the field names are
        ' reloaded.
        LoadC4Fields(sender, e)
    End Sub

End Class
