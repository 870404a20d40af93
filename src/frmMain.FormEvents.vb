' Runs the main window's lifecycle and handles status messages sent to its window through
' WM_COPYDATA. On load the form stores its handle, title and a new AutoResetEvent in shared
' AppUtils fields, loads configuration and lays out the splitter. Once shown, it starts a
' background thread on AppUtils.RunLicenseCheck. Each incoming message carries a code in dwData
' and a UTF-8 payload: the form copies the payload, sets the event, then logs, updates status,
' shows a message box or ends the process. Closing asks for confirmation and saves configuration.
#Region " Imports "

Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows API Overrides "

    ''' <summary>
    ''' Intercepts only message 74; every other message goes to the base class, and message 74 never
    ''' reaches it.
    ''' </summary>
    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)

        'Select the Windows message type.
        Select Case m.Msg

            Case 74 'WM_COPYDATA
                'The message contains data. Read the structure from the message parameter.
                Dim iMsg As Integer
                ' Unmarshals the structure that lParam points to, using the runtime type of the
                ' existing shared buffer value, and keeps the result in that shared field.
                AppUtils._copyDataBuffer = CType(m.GetLParam(AppUtils._copyDataBuffer.GetType()), AppUtils.CopyDataStruct)
                iMsg = CInt(AppUtils._copyDataBuffer._dwData)
                ' The array is sized to cbData, so a cbData of 5 gives indices 0 to 4. A cbData of
                ' 0 gives an empty array, which skips the copy and decodes to an empty string.
                Dim strB(AppUtils._copyDataBuffer._cbData - 1) As Byte
                ' Marshal the data from the unmanaged memory block to the managed memory block. 
                If AppUtils._copyDataBuffer._cbData > 0 Then Marshal.Copy(AppUtils._copyDataBuffer._lpData, strB, 0, AppUtils._copyDataBuffer._cbData)
                Dim strData As String = System.Text.Encoding.UTF8.GetString(strB)
                ' The event is set before dispatch, so anything waiting on _responseEvent is
                ' released before a message box below blocks this thread or End stops the process.
                AppUtils._responseEvent.Set()  'Signal that the message has been received

                ' Codes not listed here do nothing further.
                Select Case iMsg
                    Case AppUtils.MessageKind.Finished
                        ' Only Finished, -2 and -14 re-enable the controls; the other codes leave
                        ' them as they are.
                        SetControlsEnabled(True)
                        Exit Sub

                    Case -2
                        SetControlsEnabled(True)
                        MsgBox(StringLookup.GetString2(-871698843), MsgBoxStyle.OkOnly, AppUtils._appTitle)
                        Exit Sub

                    Case -14
                        SetControlsEnabled(True)
                        MsgBox(StringLookup.GetString2(-871699377), MsgBoxStyle.OkOnly, AppUtils._appTitle)
                        Exit Sub

                    Case AppUtils.MessageKind.Log
                        ' Appends the payload text to the main display in black.
                        DoMainDisplay(0, strData, Color.Black, True, True)

                    Case AppUtils.MessageKind.Progress
                        DoStatusText(strData)

                    Case AppUtils.MessageKind.Failure
                        MsgBox(strData, MsgBoxStyle.OkOnly, AppUtils._appTitle)

                    Case -7
                        ' Code -7 starts AppUtils._activation.Features through the shell if the
                        ' user answers Yes, and the application keeps running.
                        If MsgBox(StringLookup.GetString2(-871711681) & AppUtils._activation.Plan, MsgBoxStyle.Information + MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
                            System.Diagnostics.Process.Start(AppUtils._activation.Features)
                        End If

                    Case -8
                        If MsgBox(StringLookup.GetString2(-871711401) & AppUtils._activation.Plan, MsgBoxStyle.Information + MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.Yes Then
                            System.Diagnostics.Process.Start(AppUtils._activation.Features)
                            ' After starting the process it waits five seconds; End then
                            ' terminates the application whatever the answer was.
                            System.Threading.Thread.Sleep(5000)
                        End If
                        End

                    Case -9
                        MsgBox(StringLookup.GetString2(-871711311), MsgBoxStyle.Critical, AppUtils._appTitle)
                        End

                    ' Shows the message with the constant in hex, then deletes the file under the
                    ' startup folder if it exists. The confirmation appears only when the delete
                    ' succeeds, a failed delete is ignored, and the application ends either way.
                    Case -10
                        MsgBox(StringLookup.GetString2(-871711218) & Hex(-2147479513) & StringLookup.GetString2(-871711015), MsgBoxStyle.Critical, AppUtils._appTitle)
                        If System.IO.File.Exists(Application.StartupPath & StringLookup.GetString2(-871696038)) Then
                            Try
                                System.IO.File.Delete(Application.StartupPath & StringLookup.GetString2(-871696038))
                                MsgBox(StringLookup.GetString2(-871711075), MsgBoxStyle.Information, AppUtils._appTitle)
                            Catch ex As Exception
                            End Try
                        End If
                        End

                End Select


            Case Else
                'Handle this Windows message as usual, so the base class can handle them as needed. 
                MyBase.DefWndProc(m)

        End Select


    End Sub

#End Region

#Region " Form events "

    ''' <summary>
    ''' Answering No cancels the close. Configuration is saved only when the close goes ahead.
    ''' </summary>
    Private Sub ConfirmExit(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MsgBox(StringLookup.GetString2(-871711046), MsgBoxStyle.Information + MsgBoxStyle.YesNo, AppUtils._appTitle) = MsgBoxResult.No Then
            e.Cancel = True
            Exit Sub
        End If
        AppUtils.SaveConfig()
    End Sub

    Private Sub InitializeForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        AppUtils._windowHandle = CInt(Me.Handle)
        AppUtils._appTitle = Application.ProductName
        ' The assembly name is kept in _dataFolder and ProductVersion in _productName, as the code
        ' assigns them.
        AppUtils._dataFolder = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
        AppUtils._productName = Application.ProductVersion
        AppUtils._registration.Tier = AppUtils.LicenseMode.None
        ' Starts unsignalled; each Set releases one waiter and then resets itself.
        AppUtils._responseEvent = New AutoResetEvent(False)
        AppUtils.LoadConfig()
        ' Creates the subfolder under the startup path if it is missing.
        If Not Directory.Exists(Application.StartupPath & StringLookup.GetString2(-871710894)) Then
            Directory.CreateDirectory(Application.StartupPath & StringLookup.GetString2(-871710894))
        End If

        'Set form size - Height in case checking on errors toolbar is visible, Width for users using laptops with smaller screens.
        spcMain.Dock = DockStyle.Top
        ' The splitter fills the form minus the status bar and 35 pixels, so a 600-pixel form with
        ' a 22-pixel status bar gives 543.
        spcMain.Height = Me.Height - stsMain.Height - 35
        spcMain.Visible = True

        'Setup menus
        InitializeListBar()
        InitializeLayout()
        FitStatusTextWidth()

        'Set text information for the hint label and display it
        lblTopTitle.Text = StringLookup.GetString2(-871710873)
        lblTopTitle.Visible = True
        cmdUsage.Visible = False
        lbrMain.Enabled = True

    End Sub

    Private Sub OnFormShown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        DoStatusText(StringLookup.GetString2(-871710938))
        ' Pumps pending messages so the status text paints before CheckLicenseStatus runs on the
        ' UI thread.
        Application.DoEvents()

        CheckLicenseStatus()

        'Create worker thread for the background check
        Dim checkFlags(1) As Boolean
        ' Both flags in the two-element array are passed to the thread as its start argument.
        checkFlags(0) = True
        checkFlags(1) = True
        _workerThread = New System.Threading.Thread(AddressOf AppUtils.RunLicenseCheck)
        ' A background thread does not keep the process alive after the form closes.
        _workerThread.IsBackground = True

        _workerThread.Start(checkFlags)

        ' Set right after Start, without waiting for the thread to finish.
        DoStatusText(StringLookup.GetString2(-871710913))

        RefreshSettingsView()

    End Sub


    ''' <summary>
    ''' A 800-pixel form with a 150-pixel encoding label leaves 650 for the status text.
    ''' </summary>
    Private Sub FitStatusTextWidth()
        'Widen the status text so that it and the encoding label fill the status bar
        slbMain2.Width = Me.Width - slbEncoding.Width
    End Sub


    ''' <summary>
    ''' With On Error Resume Next, any Remove or Add that fails is skipped and the remaining moves
    ''' still run.
    ''' </summary>
    Private Sub MoveControlsToPanel2()
        'Move the panels from their containers into the second panel of the main splitter
        On Error Resume Next
        'Remove the panels from their containers
        pnlDevGpAdmin.Controls.Remove(pnlLicense)
        pnlDevGpAdmin.Controls.Remove(pnlSettings)
        pnlDevGpToolC.Controls.Remove(pnlC1CsvMergeToCsv)
        pnlDevGpToolC.Controls.Remove(pnlC2CsvConvertToExcel)
        pnlDevGpToolC.Controls.Remove(pnlC3CsvSubtractTocsv)
        pnlDevGpToolC.Controls.Remove(pnlC4CsvRemoveRowsCols)
        pnlDevGpToolC.Controls.Remove(pnlC5CsvAnalysis)
        pnlDevGpToolE.Controls.Remove(pnlE1ExcelConvertToCsv)
        pnlDevGpToolE.Controls.Remove(pnlE2ExcelMergeToCsv)
        pnlDevGpToolE.Controls.Remove(pnlE3ExcelAnalysis)
        pnlDevGpToolF.Controls.Remove(pnlF1FileOperation)
        'Fill the body panel
        spcMain.Panel2.Controls.Add(pnlLicense)
        spcMain.Panel2.Controls.Add(pnlSettings)
        spcMain.Panel2.Controls.Add(pnlC1CsvMergeToCsv)
        spcMain.Panel2.Controls.Add(pnlC2CsvConvertToExcel)
        spcMain.Panel2.Controls.Add(pnlC3CsvSubtractTocsv)
        spcMain.Panel2.Controls.Add(pnlC4CsvRemoveRowsCols)
        spcMain.Panel2.Controls.Add(pnlC5CsvAnalysis)
        spcMain.Panel2.Controls.Add(pnlE1ExcelConvertToCsv)
        spcMain.Panel2.Controls.Add(pnlE2ExcelMergeToCsv)
        spcMain.Panel2.Controls.Add(pnlE3ExcelAnalysis)
        spcMain.Panel2.Controls.Add(pnlF1FileOperation)

    End Sub

#End Region

End Class
