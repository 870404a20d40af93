<Collection("Form")>
Public Class CsvSubtractTests

    Private Shared Function Lines(ByVal ParamArray records() As String) As String
        Return String.Join(vbCrLf, records) & vbCrLf
    End Function

    ''' <summary>
    ''' Lists data.csv on the Subtract panel with remove.csv as the records to remove, presses Run
    ''' and returns the file written. field, when given, is the one field to match on.
    ''' </summary>
    Private Shared Function Subtract(ByVal input As String, ByVal remove As String, ByVal header As Boolean, Optional ByVal field As String = Nothing) As String
        Dim source As String = FormHost.NewFolder()
        Dim output As String = FormHost.NewFolder()
        File.WriteAllText(Path.Combine(source, "data.csv"), input)
        File.WriteAllText(Path.Combine(source, "remove.csv"), remove)
        FormHost.SelectTask("Subtract CSV records")
        FormHost.OnUi(Sub()
                          Dim form As frmMain = FormHost.Form
                          FormHost.CallPrivate("ClearC3Lists", Nothing, Nothing)
                          form.chkC3Header.Checked = header
                          FormHost.CallPrivate("AddFilesC3", CObj(New String() {Path.Combine(source, "data.csv")}))
                          FormHost.CallPrivate("LoadC3Fields", Nothing, Nothing)
                          form.txtC3SubtractCsvFilePath.Text = Path.Combine(source, "remove.csv")
                          ' The run cuts the last character off the folder before its checks (the text
                          ' it cuts is hidden), so the folder is typed with a trailing separator.
                          form.txtC3OutputFolder.Text = output & Path.DirectorySeparatorChar
                          If field IsNot Nothing Then
                              form.cboC3RemoveRecords.SelectedIndex = 1
                              form.lstC3AllFields.SelectedItem = field
                              form.cmdC3AddField.PerformClick()
                          End If
                      End Sub)
        FormHost.Run()
        Return File.ReadAllText(Path.Combine(output, "data.csv"))
    End Function

    <Fact>
    Public Sub RemovesTheRecordsOfTheSubtractFile()
        Assert.Equal(Lines("1,a", "3,c"), Subtract(Lines("1,a", "2,b", "3,c", "4,d"), Lines("2,b", "4,d"), False))
    End Sub

    <Fact>
    Public Sub MatchesOnTheSelectedFieldOnly()
        Assert.Equal(Lines("id,name", "1,a", "3,c"), Subtract(Lines("id,name", "1,a", "2,b", "3,c", "4,d"), Lines("id,name", "2,x", "4,y"), True, "id"))
    End Sub

    <Fact>
    Public Sub FindsTheFieldsByNameWhenTheHeaderOrderDiffers()
        Assert.Equal(Lines("id,name", "1,a", "3,c"), Subtract(Lines("id,name", "1,a", "2,b", "3,c", "4,d"), Lines("name,id", "b,2", "d,4"), True))
    End Sub

End Class
