Imports System.Threading

<Collection("Form")>
Public Class MainWindowTests

    <Fact>
    Public Sub EachTaskShowsItsPanelAndSetsItsMode()
        Dim f As frmMain = FormHost.Form
        FormHost.SelectTask("Merge CSV files")
        Assert.Equal(AppUtils.ModeFlag.Import, AppUtils._modeFlag)
        Assert.True(FormHost.OnUi(Function() f.pnlC1CsvMergeToCsv.Visible AndAlso Not f.pnlE1ExcelConvertToCsv.Visible AndAlso f.pnlConsole.Visible))
        Assert.Equal("Merge CSV files", FormHost.OnUi(Function() f.lblTopTitle.Text))
        FormHost.SelectTask("Settings")
        Assert.Equal(AppUtils.ModeFlag.KhongLuu, AppUtils._modeFlag)
        Assert.True(FormHost.OnUi(Function() f.pnlSettings.Visible AndAlso Not f.pnlC1CsvMergeToCsv.Visible AndAlso Not f.pnlConsole.Visible))
    End Sub

    <Fact>
    Public Sub AWorkerThreadsLogLineReachesTheConsole()
        Dim f As frmMain = FormHost.Form
        Dim text As String = "line " & Guid.NewGuid().ToString("N")
        Dim worker As New Thread(Sub() AppUtils.SendCommand(AppUtils.MessageKind.Log, text))
        worker.Start()
        Assert.True(worker.Join(10000))
        Assert.Contains(text, FormHost.OnUi(Function() f.txtConsoleDisplay.Text))
    End Sub

End Class
