Imports System.Reflection
Imports System.Threading
Imports vbAccelerator.Components.ListBarControl

''' <summary>
''' Starts frmMain once, as the program does, on its own UI thread, and lets the tests act on it
''' there: pick a task on lbrMain, press Run or Reset, answer the message boxes, wait for the end.
''' </summary>
Public Module FormHost

    Private _form As frmMain

    Public ReadOnly Property Form As frmMain
        Get
            If _form Is Nothing Then Start()
            Return _form
        End Get
    End Property

    Private Sub Start()
        Dim shown As New ManualResetEvent(False)
        Dim ui As New Thread(Sub()
                                 Dim f As New frmMain
                                 AddHandler f.Shown, Sub() shown.Set()
                                 _form = f
                                 Application.Run(f)
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        If Not shown.WaitOne(60000) Then Throw New TimeoutException("frmMain was not shown")
        ' OnFormShown runs after the Shown handler above; let it finish.
        OnUi(Sub() Application.DoEvents())
    End Sub

    Public Sub OnUi(ByVal action As Action)
        Form.Invoke(action)
    End Sub

    Public Function OnUi(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Form.Invoke(f), T)
    End Function

    ''' <summary>
    ''' Clicks the lbrMain item with this caption.
    ''' </summary>
    Public Sub SelectTask(ByVal caption As String)
        OnUi(Sub()
                 For i As Integer = 0 To Form.lbrMain.Groups.Count - 1
                     Dim items = Form.lbrMain.Groups(i).Items
                     For j As Integer = 0 To items.Count - 1
                         If items(j).Caption = caption Then
                             CallPrivate("lbrMain_ItemClicked", Form.lbrMain, New ItemClickedEventArgs(items(j)))
                             Exit Sub
                         End If
                     Next
                 Next
                 Throw New ArgumentException("no task " & caption)
             End Sub)
    End Sub

    Public Function CallPrivate(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Form, args)
    End Function

    ''' <summary>
    ''' Presses Run (or Reset), answering every message box with the given answer, and waits until
    ''' the console buttons are enabled again.
    ''' </summary>
    Public Sub PressAndWait(ByVal button As Button, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal seconds As Integer = 60)
        Form.BeginInvoke(New Action(Sub() button.PerformClick()))
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            Thread.Sleep(100)
            AnswerDialogs(answer)
            If OnUi(Function() Form.cmdConsoleRun.Enabled AndAlso Not HasDialog()) Then
                Thread.Sleep(200)
                If OnUi(Function() Form.cmdConsoleRun.Enabled AndAlso Not HasDialog()) Then Exit Sub
            End If
        Loop While DateTime.Now < until
        Throw New TimeoutException("the run did not end")
    End Sub

    Public Sub Run(Optional ByVal answer As DialogResult = DialogResult.OK)
        PressAndWait(Form.cmdConsoleRun, answer)
    End Sub

    Public Sub Reset(Optional ByVal answer As DialogResult = DialogResult.Yes)
        PressAndWait(Form.cmdConsoleResetAll, answer)
    End Sub

    Private Function HasDialog() As Boolean
        For Each f As Form In Application.OpenForms
            If f IsNot _form AndAlso f.Modal Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Closes every modal window other than frmMain with the given result.
    ''' </summary>
    Public Sub AnswerDialogs(ByVal answer As DialogResult)
        OnUi(Sub()
                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                     If f IsNot _form AndAlso f.Modal Then f.DialogResult = answer
                 Next
             End Sub)
    End Sub

    ''' <summary>
    ''' A new empty folder under the temporary folder.
    ''' </summary>
    Public Function NewFolder() As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "jigwork-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(path)
        Return path
    End Function

End Module

''' <summary>
''' Tests that use the one frmMain run one at a time.
''' </summary>
<CollectionDefinition("Form", DisableParallelization:=True)>
Public Class FormCollection
End Class
