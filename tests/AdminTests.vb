''' <summary>
''' These tests drive the shared frmMain through FormHost across the Licence, Settings and usage
''' tasks, and check both the controls and the AppUtils shared state. The form and AppUtils state
''' carry over from one test to the next within the "Form" collection, and xUnit runs a collection's
''' tests one at a time. That is why a test that saves a setting puts UTF-8 back afterwards.
''' </summary>
<Collection("Form")>
Public Class AdminTests

    <Fact>
    Public Sub AKeyOfTheWrongFormIsRefusedAndTheCopyStaysUnlicensed()
        Dim f As frmMain = FormHost.Form
        FormHost.SelectTask("Licence")
        FormHost.OnUi(Sub() f.txtLicKey.Text = "not-a-key")
        FormHost.PressAndWait(f.cmdLicInstallKey)
        ' A refused key must leave the edition at None and write no license.dat beside the
        ' executable.
        Assert.Equal(AppUtils.LicenseStatus.None, AppUtils._registration.Edition)
        Assert.True(FormHost.OnUi(Function() f.cmdLicInstallKey.Visible AndAlso Not f.cmdLicDelete.Visible))
        Assert.False(File.Exists(Application.StartupPath & "\license.dat"))
    End Sub

    <Fact>
    Public Sub TheEncodingSavedOnTheSettingsPanelIsReadBackAtTheNextStart()
        Dim f As frmMain = FormHost.Form
        FormHost.SelectTask("Settings")
        ' The Finally block saves UTF-8 again, because later tests such as CancelDropsTheEdits
        ' expect the saved encoding to be UTF-8.
        Try
            FormHost.OnUi(Sub()
                              f.cmdSEdit.PerformClick()
                              f.optSEncodeUtf16BE.Checked = True
                              f.cmdSSave.PerformClick()
                          End Sub)
            ' A successful Save ends edit mode, which disables the settings tab again.
            Assert.False(FormHost.OnUi(Function() f.tabSettings.Enabled))
            ' Resetting the in-memory choice first makes sure the UTF-16BE checked below comes
            ' from what LoadConfig reads, not from the value Save left in memory.
            AppUtils._encodingChoice = AppUtils.EncodingChoice.Utf8
            AppUtils.LoadConfig()
            Assert.Equal(System.Text.Encoding.BigEndianUnicode.WebName, AppUtils.GetTextEncoding().WebName)
            Assert.Equal("utf-16BE", FormHost.OnUi(Function() f.slbEncoding.Text))
        Finally
            FormHost.OnUi(Sub()
                              f.cmdSEdit.PerformClick()
                              f.optSEncodeUtf8.Checked = True
                              f.cmdSSave.PerformClick()
                          End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' "Other" with nothing picked is saved as LoadConfig reads it back: UTF-8 without a byte order mark.
    ''' </summary>
    <Fact>
    Public Sub OtherWithNothingPickedIsSavedAsPlainUtf8()
        Dim f As frmMain = FormHost.Form
        FormHost.SelectTask("Settings")
        FormHost.OnUi(Sub()
                          f.cmdSEdit.PerformClick()
                          f.optSEncodeOther.Checked = True
                          ' An index of -1 clears the selection, so no other encoding is picked.
                          f.cboSEncodingOther.SelectedIndex = -1
                          f.chkSAddUtf8Bom.Checked = False
                          f.cmdSSave.PerformClick()
                      End Sub)
        Assert.Equal(AppUtils.EncodingChoice.Utf8, AppUtils._encodingChoice)
        ' An empty preamble means the encoding writes no byte order mark.
        Assert.Empty(AppUtils.GetTextEncoding().GetPreamble())
        Assert.True(FormHost.OnUi(Function() f.optSEncodeUtf8.Checked AndAlso f.slbEncoding.Text = "utf-8"))
    End Sub

    <Fact>
    Public Sub UsageOpensOneWindowForTheChosenTask()
        Dim f As frmMain = FormHost.Form
        FormHost.SelectTask("CSV analysis")
        ' The button is pressed twice, but only one frmUsage may exist afterwards.
        FormHost.OnUi(Sub()
                          f.cmdUsage.PerformClick()
                          f.cmdUsage.PerformClick()
                      End Sub)
        Dim usage = FormHost.OnUi(Function() Application.OpenForms.OfType(Of frmUsage)().ToList())
        Assert.Single(usage)
        Assert.Equal("CSV analysis", FormHost.OnUi(Function() usage(0).Text))
        ' Closing the window keeps later tests that look through Application.OpenForms from
        ' finding it.
        FormHost.OnUi(Sub() usage(0).Close())
    End Sub

    <Fact>
    Public Sub CancelDropsTheEdits()
        Dim f As frmMain = FormHost.Form
        FormHost.SelectTask("Settings")
        FormHost.OnUi(Sub()
                          f.cmdSEdit.PerformClick()
                          f.optSEncodeAscii.Checked = True
                          f.cmdSCancel.PerformClick()
                      End Sub)
        ' Cancel returns the options to the saved UTF-8 choice and disables the tab without saving
        ' ASCII.
        Assert.True(FormHost.OnUi(Function() f.optSEncodeUtf8.Checked AndAlso Not f.tabSettings.Enabled))
        Assert.Equal(AppUtils.EncodingChoice.Utf8, AppUtils._encodingChoice)
    End Sub

End Class
