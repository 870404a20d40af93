Imports System.Reflection

''' <summary>
''' CSV to Excel (pnlC2CsvConvertToExcel): StartScan and ScanJob. DatabaseHelper stops at its
''' hidden file-type texts here, so no workbook is written.
''' </summary>
<Collection("Form")>
Public Class CsvToExcelTests

    Private Shared Sub Prepare(ByVal ParamArray files() As String)
        FormHost.SelectTask("CSV to Excel")
        ' The panel is reset before listing so files from earlier tests on the shared form are not
        ' converted as well.
        FormHost.Reset(DialogResult.Yes)
        FormHost.OnUi(Sub() FormHost.CallPrivate("AddFilesAndRefreshSummary", New Object() {files}))
    End Sub

    <Fact>
    Public Sub TheJobReadsWithThePanelsOptions()
        Dim folder As String = FormHost.NewFolder()
        Dim source As String = Path.Combine(folder, "d.csv")
        ' The source is separated by semicolons. It holds a "//skip" comment line, a single-quoted
        ' field that contains a ';' and a backslash-escaped quote, and an empty line.
        File.WriteAllText(source, "name;note" & vbLf & "//skip" & vbLf & "'a;b';'it\'s'" & vbLf & vbLf & "c;d" & vbLf)
        Prepare(source)
        FormHost.OnUi(Sub()
                          Dim f As frmMain = FormHost.Form
                          f.cboC2DelimitChar.SelectedIndex = 1
                          f.cboC2FieldEnclosureChar.SelectedIndex = 1
                          f.cboC2EscapeEnclosureChar.SelectedIndex = 1
                          ' The expected rows show what index 1 of the delimiter, enclosure and
                          ' escape lists gives here: ';', a single quote and a backslash. The
                          ' comment marker is the text "//".
                          f.cboC2CommentChars.SelectedIndex = 4
                          f.txtC2CommentChars.Text = "//"
                          f.txtC21OutputFolder.Text = folder
                      End Sub)
        FormHost.Run()

        ' _currentJob is private and is read through reflection. The job built by Run keeps the
        ' panel's options, so ReadRows can read the source again with exactly those options.
        Dim job As ScanJob = CType(GetType(frmMain).GetField("_currentJob", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(FormHost.Form), ScanJob)
        Dim rows As ArrayList = job.ReadRows(source)

        ' Trace of the five lines: the header is kept, "//skip" is dropped, the quoted line
        ' becomes a;b and it's, the empty line is kept, and c;d follows, which gives four rows.
        Assert.Equal(4, rows.Count)
        Assert.Equal(New Object() {"name", "note"}, rows(0).ToArray())
        Assert.Equal(New Object() {"a;b", "it's"}, rows(1).ToArray())
        ' The empty line is not skipped. It becomes a row with one empty field.
        Assert.Equal(New Object() {""}, rows(2).ToArray())
        Assert.Equal(New Object() {"c", "d"}, rows(3).ToArray())
    End Sub

    <Fact>
    Public Sub RunEndsWithThePanelEnabledAndItsLog()
        Dim folder As String = FormHost.NewFolder()
        Dim a As String = Path.Combine(folder, "a.csv")
        Dim b As String = Path.Combine(folder, "b.csv")
        File.WriteAllText(a, "id,name" & vbCrLf & "1,x" & vbCrLf)
        File.WriteAllText(b, "id,name" & vbCrLf & "2,y" & vbCrLf)
        Prepare(a, b)
        FormHost.OnUi(Sub()
                          FormHost.Form.chkC2Header.Checked = True
                          FormHost.Form.txtC21OutputFolder.Text = folder
                      End Sub)

        FormHost.Run()

        Dim log As String = FormHost.OnUi(Function() FormHost.Form.txtConsoleDisplay.Text)
        ' Run must leave both the panel and lbrMain enabled once it ends.
        Assert.True(FormHost.OnUi(Function() FormHost.Form.pnlC2CsvConvertToExcel.Enabled AndAlso FormHost.Form.lbrMain.Enabled))
        Assert.Contains("File 2: " & b, log)
        Assert.Contains("Sheet b in b.", log)
        ' The workbook for b.csv is named b, without an extension, and is placed in the output
        ' folder; the log records that it could not be opened.
        Assert.Contains("Cannot open " & Path.Combine(folder, "b"), log)
        Assert.Contains("Conversion finished.", log)
        ' Only a.csv and b.csv remain in the folder, so no workbook file was left behind.
        Assert.Equal(2, Directory.GetFiles(folder).Length)
    End Sub

End Class
