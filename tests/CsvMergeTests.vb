''' <summary>
''' Merge CSV files (pnlC1CsvMergeToCsv): RunImport, CsvMerger and the reading rules it rests on.
''' </summary>
<Collection("Form")>
Public Class CsvMergeTests

    ''' <summary>
    ''' Selects the task, clears the panel as Reset does and lists the files as Select Files does.
    ''' </summary>
    Private Shared Sub Prepare(ByVal ParamArray files() As String)
        FormHost.SelectTask("Merge CSV files")
        ' The panel is reset before the files are listed so that files and choices left on the
        ' shared form by an earlier test do not join this merge.
        FormHost.Reset(DialogResult.Yes)
        ' The String() is wrapped in an Object array so CallPrivate passes it to
        ' AddFilesAndRefreshView as a single argument instead of spreading its paths as separate
        ' arguments.
        FormHost.OnUi(Sub() FormHost.CallPrivate("AddFilesAndRefreshView", New Object() {files}))
    End Sub

    <Fact>
    Public Sub TwoFilesWithHeaderGiveTheHeaderOnceAndEveryRecordAndResetClears()
        Dim folder As String = FormHost.NewFolder()
        Dim a As String = Path.Combine(folder, "a.csv")
        Dim b As String = Path.Combine(folder, "b.csv")
        Dim output As String = Path.Combine(folder, "merged.csv")
        ' Both inputs begin with the same "id,name" header, so a correct merge writes that header
        ' once, from the first file only.
        File.WriteAllText(a, "id,name" & vbCrLf & "1,x" & vbCrLf & "2,y" & vbCrLf)
        File.WriteAllText(b, "id,name" & vbCrLf & "3,z" & vbCrLf)
        Prepare(a, b)
        FormHost.OnUi(Sub()
                          FormHost.Form.chkC1Header.Checked = True
                          FormHost.Form.txtC1OutputFilePath.Text = output
                      End Sub)

        ' The assertions read merged.csv as soon as Run returns, so this test depends on Run not
        ' returning before the merge has written the file.
        FormHost.Run()

        ' Trace: a gives the header plus 1,x and 2,y, and b adds only 3,z because its header is
        ' dropped. The inputs end with CRLF, but the expected text has no break after the last
        ' record, so records are joined with CRLF and nothing follows the last one.
        Assert.Equal("id,name" & vbCrLf & "1,x" & vbCrLf & "2,y" & vbCrLf & "3,z", File.ReadAllText(output))
        Assert.Contains("Merge finished.", FormHost.OnUi(Function() FormHost.Form.txtConsoleDisplay.Text))

        ' Reset after a finished run must empty the file grid, clear the header box and clear the
        ' output path, so the next merge starts from nothing.
        FormHost.Reset(DialogResult.Yes)
        FormHost.OnUi(Sub()
                          Assert.Equal(0, FormHost.Form.dgvC1Files.Rows.Count)
                          Assert.False(FormHost.Form.chkC1Header.Checked)
                          Assert.Equal(String.Empty, FormHost.Form.txtC1OutputFilePath.Text)
                      End Sub)
    End Sub

    ''' <summary>
    ''' Input files without a byte order mark are read as UTF-8 whatever the output encoding.
    ''' </summary>
    <Fact>
    Public Sub InputWithoutByteOrderMarkIsReadAsUtf8UnderAUtf16Setting()
        Dim folder As String = FormHost.NewFolder()
        Dim a As String = Path.Combine(folder, "a.csv")
        Dim b As String = Path.Combine(folder, "b.csv")
        Dim output As String = Path.Combine(folder, "merged.csv")
        File.WriteAllText(a, "id,name" & vbCrLf & "1,alpha" & vbCrLf & "2,beta" & vbCrLf)
        ' File.WriteAllText writes UTF-8 without a byte order mark, so é is two bytes in b.csv. If
        ' it were read with any other encoding it would become different characters and the byte
        ' comparison below would fail. b.csv also holds an empty line before the last record.
        File.WriteAllText(b, "id,name" & vbCrLf & "3,gamma" & vbCrLf & vbCrLf & "4,d" & ChrW(&HE9) & "lta" & vbCrLf)
        Prepare(a, b)
        FormHost.OnUi(Sub()
                          FormHost.Form.chkC1Header.Checked = True
                          FormHost.Form.chkC1RemoveEmptyLines.Checked = True
                          FormHost.Form.txtC1OutputFilePath.Text = output
                      End Sub)
        ' The output is set to UTF-16 without a BOM. Encoding.Unicode.GetBytes also emits no
        ' preamble, so the expected bytes and the file must match byte for byte.
        AppUtils._encodingChoice = AppUtils.EncodingChoice.Unicode
        AppUtils._useByteOrderMark = False
        Try
            FormHost.Run()
        Finally
            ' The shared encoding setting goes back to UTF-8 in Finally, so later tests in the
            ' collection start from UTF-8 even when Run throws.
            AppUtils._encodingChoice = AppUtils.EncodingChoice.Utf8
        End Try

        ' The empty line from b.csv is gone because chkC1RemoveEmptyLines is checked, and b's
        ' header is dropped as in the first test.
        Dim expected As String = "id,name" & vbCrLf & "1,alpha" & vbCrLf & "2,beta" & vbCrLf & "3,gamma" & vbCrLf & "4,d" & ChrW(&HE9) & "lta"
        Assert.Equal(System.Text.Encoding.Unicode.GetBytes(expected), File.ReadAllBytes(output))
    End Sub

    ''' <summary>
    ''' A quoted field holding the delimiter, a line break and the comment marker is one record;
    ''' comment lines are never the header; comment and empty lines are dropped or kept as chosen.
    ''' </summary>
    <Theory>
    <InlineData(True, "1,""a,b" & vbLf & "#c""" & vbLf & "2,z")>
    <InlineData(False, "#note" & vbLf & "1,""a,b" & vbLf & "#c""" & vbLf & vbLf & "#comment" & vbLf & "2,z")>
    Public Sub ReadingRulesOfTheMerge(ByVal remove As Boolean, ByVal expected As String)
        Dim folder As String = FormHost.NewFolder()
        Dim source As String = Path.Combine(folder, "c.csv")
        Dim output As String = Path.Combine(folder, "merged.csv")
        ' The source uses LF breaks. It holds a comment line before the header, then a quoted
        ' field that contains a comma, a line break and "#c", then an empty line, a "#comment"
        ' line and record 2.
        File.WriteAllText(source, "#note" & vbLf & "id,text" & vbLf & "1,""a,b" & vbLf & "#c""" & vbLf & vbLf & "#comment" & vbLf & "2,z" & vbLf)
        Prepare(source)
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.Form
                          f.chkC1Header.Checked = True
                          ' Both expected outputs leave out "id,text", so with the header box
                          ' checked, index 1 of this list makes the merge read the header but not
                          ' write it.
                          f.cboC1Header.SelectedIndex = 1
                          ' The expected text joins records with LF, which is what index 2 of the
                          ' line-break list produces here.
                          f.cboC1Linefeed.SelectedIndex = 2
                          f.cboC1CommentChars.SelectedIndex = 4
                          f.txtC1CommentChars.Text = "#"
                          ' remove=True picks index 0, which drops comment lines, and False picks
                          ' index 1, which keeps them. The empty-lines box follows the same flag.
                          f.cboC1RemoveCommentLines.SelectedIndex = If(remove, 0, 1)
                          f.chkC1RemoveEmptyLines.Checked = remove
                          f.txtC1OutputFilePath.Text = output
                      End Sub)

        FormHost.Run()

        ' With remove=True, "#note", the empty line and "#comment" go, while "#c" survives because
        ' it sits inside quotes. With remove=False they all stay, and "#note" is still not taken
        ' as the header: "id,text" is.
        Assert.Equal(expected, File.ReadAllText(output))
    End Sub

End Class
