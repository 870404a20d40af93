Imports System.Reflection

''' <summary>
''' xUnit runs the classes of one collection one after another, so the tests that share
''' FormHost.Form never drive it at the same time.
''' </summary>
<Collection("Form")>
Public Class CsvRemoveTests

    Private Shared Function Lines(ByVal ParamArray records() As String) As String
        ' Every record, the last one included, is followed by CRLF. For example, Lines("a", "b")
        ' gives "a" CRLF "b" CRLF, which is the shape the remove output is expected to have.
        Return String.Join(vbCrLf, records) & vbCrLf
    End Function

    ''' <summary>
    ''' Lists data.csv (six records of three fields) on the Remove panel, sets the output folder,
    ''' lets setup choose the rule and returns the output folder.
    ''' </summary>
    Private Shared Function Prepare(ByVal setup As Action(Of frmMain)) As String
        Dim source As String = FormHost.NewFolder()
        ' The output folder is separate from the source folder because the result keeps the name
        ' data.csv and must not replace the input.
        Dim output As String = FormHost.NewFolder()
        Dim input As String = Path.Combine(source, "data.csv")
        File.WriteAllText(input, Lines("1,a,x", "2,b,x", "3,c,x", "4,d,x", "5,e,x", "6,f,x"))
        FormHost.SelectTask("Remove rows/columns")
        FormHost.OnUi(Sub()
                          FormHost.CallPrivate("ClearC4Lists", Nothing, Nothing)
                          ' CObj keeps the String() as one argument. Passed bare, it would convert
                          ' to Object() and be taken as CallPrivate's whole argument list.
                          FormHost.CallPrivate("AddC4FilePaths", CObj(New String() {input}))
                          ' The steps run in order: the lists are cleared of an earlier test's
                          ' files, the file is added, and then its fields are loaded so that
                          ' lstC4AllFields holds the three columns the column tests pick from.
                          FormHost.CallPrivate("LoadC4Fields", Nothing, Nothing)
                          FormHost.Form.txtC4OutputFolderPath.Text = output
                          ' setup runs last, inside the same UI call, so it sees the loaded fields
                          ' and can override any default the loading set.
                          setup(FormHost.Form)
                      End Sub)
        Return output
    End Function

    <Fact>
    Public Sub RemovingTheFirstTwoRowsKeepsTheLastFour()
        Dim output As String = Prepare(Sub(form)
                                           form.tabC4RemoveTarget.SelectedIndex = 0
                                           form.optC4RemoveFirstXRows.Checked = True
                                           ' The file has no header row, so "2" removes records 1
                                           ' and 2 and leaves 3 to 6.
                                           form.txtC4RemoveFirstXRows.Text = "2"
                                       End Sub)
        FormHost.Run()
        Assert.Equal(Lines("3,c,x", "4,d,x", "5,e,x", "6,f,x"), File.ReadAllText(Path.Combine(output, "data.csv")))
    End Sub

    <Fact>
    Public Sub ThePickedColumnIsRemoved()
        Dim output As String = Prepare(Sub(form)
                                           form.tabC4RemoveTarget.SelectedIndex = 1
                                           ' Index 1 is the second column. Once it is moved to the
                                           ' selected list, only the first and third fields of
                                           ' each record remain.
                                           form.lstC4AllFields.SelectedIndex = 1
                                           form.cmdC4AddField.PerformClick()
                                       End Sub)
        FormHost.Run()
        Assert.Equal(Lines("1,x", "2,x", "3,x", "4,x", "5,x", "6,x"), File.ReadAllText(Path.Combine(output, "data.csv")))
    End Sub

    ''' <summary>
    ''' Rows from-to, both counted. A range that runs backwards is refused and nothing is written.
    ''' </summary>
    <Theory>
    <InlineData(False, "2", "4", "1,a,x|5,e,x|6,f,x")>
    <InlineData(True, "2", "3", "2,b,x|3,c,x")>
    <InlineData(False, "4", "2", Nothing)>
    Public Sub MiddleRows(ByVal keep As Boolean, ByVal rowFrom As String, ByVal rowTo As String, ByVal expected As String)
        ' Both ends of the range count. Removing 2 to 4 leaves records 1, 5 and 6, and keeping 2
        ' to 3 leaves records 2 and 3.
        Dim output As String = Prepare(Sub(form)
                                           form.tabC4RemoveTarget.SelectedIndex = 0
                                           If keep Then
                                               form.optC4KeepMidXRows.Checked = True
                                               form.txtC4KeepMidXRowsFrom.Text = rowFrom
                                               form.txtC4KeepMidXRowsto.Text = rowTo
                                           Else
                                               form.optC4RemoveMidXRows.Checked = True
                                               form.txtC4RemoveMidXRowsFrom.Text = rowFrom
                                               form.txtC4RemoveMidXRowsTo.Text = rowTo
                                           End If
                                       End Sub)
        FormHost.Run()
        If expected Is Nothing Then
            ' For the backwards range 4 to 2, the output folder must stay empty, with not even a
            ' partial data.csv.
            Assert.Empty(Directory.GetFiles(output))
        Else
            ' The expected records are packed with "|" in the InlineData and split back apart
            ' here.
            Assert.Equal(Lines(expected.Split("|"c)), File.ReadAllText(Path.Combine(output, "data.csv")))
        End If
    End Sub

    <Fact>
    Public Sub RowBoxesRefuseLettersButLetControlKeysThrough()
        Dim letter As New KeyPressEventArgs("a"c)
        ' ChrW(8) is backspace, a control key that the row boxes must still accept.
        Dim backspace As New KeyPressEventArgs(ChrW(8))
        ' Control.OnKeyPress is protected, so it is reached through reflection. This raises the
        ' box's KeyPress handlers directly, without a real key press.
        Dim onKeyPress As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
        FormHost.OnUi(Sub()
                          onKeyPress.Invoke(FormHost.Form.txtC4RemoveMidXRowsTo, New Object() {letter})
                          onKeyPress.Invoke(FormHost.Form.txtC4RemoveMidXRowsTo, New Object() {backspace})
                      End Sub)
        ' Handled=True means the box swallowed the letter, while backspace was left for normal
        ' editing.
        Assert.True(letter.Handled)
        Assert.False(backspace.Handled)
    End Sub

    <Fact>
    Public Sub ResetClearsThePanel()
        Prepare(Sub(form)
                    form.tabC4RemoveTarget.SelectedIndex = 1
                    form.lstC4AllFields.SelectedIndex = 0
                    form.cmdC4AddField.PerformClick()
                    form.optC4KeepLastXRows.Checked = True
                    form.txtC4KeepLastXRows.Text = "3"
                End Sub)
        FormHost.Reset()
        FormHost.OnUi(Sub()
                          Dim form As frmMain = FormHost.Form
                          Assert.Equal(0, form.dgvC4Files.Rows.Count)
                          Assert.Equal(0, form.lstC4AllFields.Items.Count + form.lstC4SelectedFields.Items.Count)
                          Assert.Equal(0, form.tabC4RemoveTarget.SelectedIndex)
                          Assert.False(form.optC4KeepLastXRows.Checked)
                          ' Joining the two texts checks that both boxes are empty at once: any
                          ' leftover text in either one would make the result non-empty.
                          Assert.Equal(String.Empty, form.txtC4KeepLastXRows.Text & form.txtC4OutputFolderPath.Text)
                      End Sub)
    End Sub

End Class
