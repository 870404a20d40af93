''' <summary>
''' File operations (pnlF1FileOperation): RunFileOperation, FileOperator and the condition rules.
''' </summary>
<Collection("Form")>
Public Class FileOperationTests

    ''' <summary>
    ''' Writes the files into a new folder, selects the task, clears the panel as Reset does and
    ''' lists the folder as Select Folder does. Returns the folder.
    ''' </summary>
    Private Shared Function Prepare(ByVal ParamArray names() As String) As String
        Dim folder As String = FormHost.NewFolder()
        For Each name As String In names
            ' Each file holds its own name as text, so every file is non-empty until a test writes
            ' bytes of its own.
            File.WriteAllText(Path.Combine(folder, name), name)
        Next
        FormHost.SelectTask("File operations")
        FormHost.Reset(DialogResult.Yes)
        ' The folder and False go to AddFolderF1 as two separate arguments, unlike the array
        ' arguments in the other test classes.
        FormHost.OnUi(Sub() FormHost.CallPrivate("AddFolderF1", folder, False))
        Return folder
    End Function

    ''' <summary>
    ''' Picks the operation, the condition and its comparison, then the value. The value box is
    ''' filled whenever it shows: with its hidden texts the comparison list shows it for every
    ''' condition, and Run asks for it.
    ''' </summary>
    Private Shared Sub Choose(ByVal operation As Integer, ByVal condition As Integer, ByVal choice As Integer, ByVal value As String)
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.Form
                          f.cboF1Operation.SelectedIndex = operation
                          f.cboF1Condition.SelectedIndex = condition
                          f.cboF1Condition2.SelectedIndex = choice
                          ' The value is typed only when the box is visible, so a test can pass
                          ' any text, such as "-", for conditions whose value lies elsewhere.
                          If f.txtF1Value.Visible Then f.txtF1Value.Text = value
                      End Sub)
    End Sub

    Private Shared Function Names(ByVal folder As String) As String()
        ' The names are sorted because Directory.GetFiles does not promise any order.
        Return Directory.GetFiles(folder).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n).ToArray()
    End Function

    Private Shared Function Listed() As String()
        ' The first cell of each grid row holds a full path, which the assertions compare against
        ' Path.Combine results.
        Return FormHost.OnUi(Function() FormHost.Form.dgvF1Files.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value.ToString()).OrderBy(Function(n) n).ToArray())
    End Function

    <Fact>
    Public Sub DeleteRemovesTheTwoNamedFilesAndResetClears()
        Dim folder As String = Prepare("a1.txt", "a2.txt", "b.txt")
        ' Delete, name contains "a": a1.txt and a2.txt match, while b.txt has no "a" and is kept.
        Choose(0, 2, 0, "a")

        ' Yes is passed for the deleting runs only; the copy and move runs call Run without it.
        FormHost.Run(DialogResult.Yes)

        Assert.Equal(New String() {"b.txt"}, Names(folder))
        Assert.Equal(New String() {Path.Combine(folder, "b.txt")}, Listed())

        FormHost.Reset(DialogResult.Yes)
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.Form
                          Assert.Equal(0, f.dgvF1Files.Rows.Count)
                          Assert.Equal(0, f.dgvF1Folders.Rows.Count)
                          ' After Reset, no operation is selected (-1) and the delete warning is
                          ' hidden.
                          Assert.Equal(-1, f.cboF1Operation.SelectedIndex)
                          Assert.False(f.lblF1DeleteWarning.Visible)
                      End Sub)
    End Sub

    <Fact>
    Public Sub CopyCopiesTheTwoNamedFiles()
        Dim folder As String = Prepare("a1.txt", "a2.txt", "b.txt")
        Dim output As String = FormHost.NewFolder()
        Choose(1, 2, 0, "a")
        FormHost.OnUi(Sub() FormHost.Form.txtF1OutputFolder.Text = output)

        FormHost.Run()

        Assert.Equal(New String() {"a1.txt", "a2.txt"}, Names(output))
        Assert.Equal(New String() {"a1.txt", "a2.txt", "b.txt"}, Names(folder))
        ' A copy leaves the sources in place, so all three files stay listed.
        Assert.Equal(3, Listed().Length)
    End Sub

    <Fact>
    Public Sub MoveMovesTheTwoNamedFilesAndTheListFollows()
        Dim folder As String = Prepare("a1.txt", "a2.txt", "b.txt")
        Dim output As String = FormHost.NewFolder()
        Choose(2, 2, 0, "a")
        FormHost.OnUi(Sub() FormHost.Form.txtF1OutputFolder.Text = output)

        FormHost.Run()

        Assert.Equal(New String() {"a1.txt", "a2.txt"}, Names(output))
        Assert.Equal(New String() {"b.txt"}, Names(folder))
        ' Moved files are listed under their new paths in the output folder, next to b.txt, which
        ' stays in place.
        Assert.Equal(New String() {Path.Combine(folder, "b.txt"), Path.Combine(output, "a1.txt"), Path.Combine(output, "a2.txt")}.OrderBy(Function(n) n).ToArray(), Listed())
    End Sub

    <Fact>
    Public Sub RenameReplacesTheTextInTheTwoNamedFilesAndTheListFollows()
        Dim folder As String = Prepare("a1.txt", "a2.txt", "b.txt")
        Choose(3, 2, 0, "a")
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.Form
                          ' Approach 0 replaces the text "a" with "x" in each matching name, so
                          ' a1.txt becomes x1.txt.
                          f.cboF1RenameApproach.SelectedIndex = 0
                          f.txtF1Rename1.Text = "a"
                          f.txtF1Rename2.Text = "x"
                      End Sub)

        FormHost.Run()

        Assert.Equal(New String() {"b.txt", "x1.txt", "x2.txt"}, Names(folder))
        Assert.Equal(New String() {"b.txt", "x1.txt", "x2.txt"}.Select(Function(n) Path.Combine(folder, n)).ToArray(), Listed())
    End Sub

    ''' <summary>
    ''' Dates compare by day: a file modified late on the chosen day is "on or before" it.
    ''' </summary>
    <Fact>
    Public Sub ModifiedOnOrBeforeComparesTheDayOnly()
        Dim folder As String = Prepare("a.txt", "b.txt", "c.txt")
        File.SetLastWriteTime(Path.Combine(folder, "a.txt"), New Date(2020, 1, 1, 12, 0, 0))
        File.SetLastWriteTime(Path.Combine(folder, "b.txt"), New Date(2020, 1, 2, 23, 0, 0))
        File.SetLastWriteTime(Path.Combine(folder, "c.txt"), New Date(2020, 1, 3, 0, 30, 0))
        ' Condition 4 with choice 1 is "modified on or before". The date picker holds the value,
        ' so "-" only fills the text box if it happens to show.
        Choose(0, 4, 1, "-")
        FormHost.OnUi(Sub() FormHost.Form.dtpF1DateValue.Value = New Date(2020, 1, 2))

        ' Trace: a (noon on the first day) and b (23:00 on the chosen second day) count as on or
        ' before that day and are deleted. c (00:30 on the third day) is later and stays.
        FormHost.Run(DialogResult.Yes)

        Assert.Equal(New String() {"c.txt"}, Names(folder))
    End Sub

    ''' <summary>
    ''' Sizes are whole KB, rounded up: 2048 bytes is 2 KB, 2049 bytes is 3 KB.
    ''' </summary>
    <Fact>
    Public Sub SizeAtMostTwoKbTakesFilesUpTo2048Bytes()
        Dim folder As String = Prepare("a.txt", "b.txt", "c.txt")
        ' New Byte(n) makes n+1 bytes, so the files are 500, 2048 and 2049 bytes long. Rounded up
        ' to whole KB, that is 1, 2 and 3 KB, so "at most 2" deletes a and b.
        File.WriteAllBytes(Path.Combine(folder, "a.txt"), New Byte(499) {})
        File.WriteAllBytes(Path.Combine(folder, "b.txt"), New Byte(2047) {})
        File.WriteAllBytes(Path.Combine(folder, "c.txt"), New Byte(2048) {})
        Choose(0, 5, 1, "2")

        FormHost.Run(DialogResult.Yes)

        Assert.Equal(New String() {"c.txt"}, Names(folder))
    End Sub

    <Theory>
    <InlineData(False, "other.txt")>
    <InlineData(True, "other.txt|report2.txt")>
    Public Sub NameContainsFollowsTheCaseChoice(ByVal caseSensitive As Boolean, ByVal left As String)
        Dim folder As String = Prepare("Report1.txt", "report2.txt", "other.txt")
        ' Delete, name contains "Report". Ignoring case, it matches Report1.txt and report2.txt;
        ' matching case, only Report1.txt.
        Choose(0, 2, 0, "Report")
        FormHost.OnUi(Sub() FormHost.Form.chkF1CaseSensitive.Checked = caseSensitive)

        FormHost.Run(DialogResult.Yes)

        ' The expected names are already in sorted order, matching Names, which sorts them.
        Assert.Equal(left.Split("|"c), Names(folder))
    End Sub

End Class
