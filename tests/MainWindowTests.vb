Imports System.Threading

''' <summary>
''' Every test in this class drives the one shared frmMain, so they all belong to the Form
''' collection and never run in parallel.
''' </summary>
<Collection("Form")>
Public Class MainWindowTests

    <Fact>
    Public Sub EachTaskShowsItsPanelAndSetsItsMode()
        Dim f As frmMain = FormHost.Form
        ' Selecting a task calls the form's private item-click handler through reflection, just as
        ' a click on lbrMain would.
        FormHost.SelectTask("Merge CSV files")
        Assert.Equal(AppUtils.ModeFlag.Import, AppUtils._modeFlag)
        ' Control properties are read through OnUi because the form lives on its own UI thread.
        Assert.True(FormHost.OnUi(Function() f.pnlC1CsvMergeToCsv.Visible AndAlso Not f.pnlE1ExcelConvertToCsv.Visible AndAlso f.pnlConsole.Visible))
        Assert.Equal("Merge CSV files", FormHost.OnUi(Function() f.lblTopTitle.Text))
        FormHost.SelectTask("Settings")
        ' The Settings task sets the mode to KhongLuu and hides the console panel that task panels
        ' show.
        Assert.Equal(AppUtils.ModeFlag.KhongLuu, AppUtils._modeFlag)
        Assert.True(FormHost.OnUi(Function() f.pnlSettings.Visible AndAlso Not f.pnlC1CsvMergeToCsv.Visible AndAlso Not f.pnlConsole.Visible))
    End Sub

    <Fact>
    Public Sub AWorkerThreadsLogLineReachesTheConsole()
        Dim f As frmMain = FormHost.Form
        Dim text As String = "line " & Guid.NewGuid().ToString("N")
        ' The log line is sent from a thread other than the form's, and it must still reach
        ' txtConsoleDisplay.
        Dim worker As New Thread(Sub() AppUtils.SendCommand(AppUtils.MessageKind.Log, text))
        worker.Start()
        ' Join returns false after ten seconds if SendCommand never returns, so the test fails
        ' instead of hanging.
        Assert.True(worker.Join(10000))
        Assert.Contains(text, FormHost.OnUi(Function() f.txtConsoleDisplay.Text))
    End Sub

    ''' <summary>
    ''' A copy-data message may come with no data at all (length 0, no pointer): it is still acknowledged.
    ''' </summary>
    <Fact>
    Public Sub ACopyDataMessageWithoutDataIsAcknowledged()
        Dim f As frmMain = FormHost.Form
        ' Only the kind is set; the length and data pointer keep their zero defaults.
        Dim data As New AppUtils.CopyDataStruct
        data._dwData = New IntPtr(AppUtils.MessageKind.Progress)
        Dim worker As New Thread(Sub()
                                     AppUtils.SendMessage(AppUtils._windowHandle, 74, 0, data)
                                     ' The worker blocks until _responseEvent is signalled, so it
                                     ' finishes only if the empty message is acknowledged.
                                     AppUtils._responseEvent.WaitOne()
                                 End Sub)
        ' A stuck background thread cannot keep the test process alive.
        worker.IsBackground = True
        worker.Start()
        Assert.True(worker.Join(10000))
    End Sub

    ''' <summary>
    ''' Removing folder d with its sub-folders takes the files of d and d/sub from the list, and keeps
    ''' those of the listed sibling d2, whose name only begins with d.
    ''' </summary>
    <Theory>
    <InlineData("Excel to CSV/TXT", "E1", "SubFolders")>
    <InlineData("Merge CSV files", "C1", "SubFolders")>
    <InlineData("Remove rows/columns", "C4", "SubFolders")>
    <InlineData("CSV analysis", "C5", "SubFolders")>
    <InlineData("File operations", "F1", "Subfolders")>
    Public Sub RemovingAFolderKeepsTheFilesOfASiblingWhoseNameExtendsIt(ByVal task As String, ByVal panel As String, ByVal subFolders As String)
        ' The paths are only listed in the grids and never created on disk, so the fresh folder
        ' only gives them a unique root.
        Dim root As String = FormHost.NewFolder()
        Dim kept As String = Path.Combine(root, "d2", "f")
        FormHost.SelectTask(task)
        Dim left As String() = FormHost.OnUi(Function()
                                                 ' Find searches all nested controls. Indexing (0)
                                                 ' throws if no control has the name, for example
                                                 ' dgvE1Folders for panel E1.
                                                 Dim find As Func(Of String, Control) = Function(name) FormHost.Form.Controls.Find(name, True)(0)
                                                 Dim folders As DataGridView = CType(find("dgv" & panel & "Folders"), DataGridView)
                                                 Dim files As DataGridView = CType(find("dgv" & panel & "Files"), DataGridView)
                                                 folders.Rows.Clear()
                                                 files.Rows.Clear()
                                                 folders.Rows.Add(Path.Combine(root, "d"))
                                                 folders.Rows.Add(Path.Combine(root, "d2"))
                                                 For Each file As String In New String() {Path.Combine(root, "d", "f"), Path.Combine(root, "d", "sub", "f"), kept}
                                                     files.Rows.Add(file)
                                                 Next
                                                 ' The checkbox suffix comes from the test data
                                                 ' because F1 spells it Subfolders.
                                                 CType(find("chk" & panel & subFolders), CheckBox).Checked = True
                                                 folders.ClearSelection()
                                                 ' Only d is selected, so d2 must survive even though
                                                 ' its path begins with the path of d.
                                                 folders.Rows(0).Selected = True
                                                 CType(find("cmd" & panel & "DeleteFolderItem"), Button).PerformClick()
                                                 Dim listed As String() = files.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value.ToString()).ToArray()
                                                 ' The grids and checkbox are emptied again because
                                                 ' later tests reuse the same form.
                                                 folders.Rows.Clear()
                                                 files.Rows.Clear()
                                                 CType(find("chk" & panel & subFolders), CheckBox).Checked = False
                                                 Return listed
                                             End Function)
        ' Both files under d, including the one in d/sub, are removed, and only d2/f remains.
        Assert.Equal(New String() {kept}, left)
    End Sub

End Class
