Imports System.IO
Imports System.Threading

''' <summary>
''' Deletes, copies, moves or renames, on a background thread, the listed files that meet the
''' condition. Every file is logged, and the form's file list is told what became of it.
''' </summary>
Public NotInheritable Class FileOperator

#Region " Settings "
    ''' <summary>
    ''' The three enums follow the item order of their combos.
    ''' </summary>
    Public Enum OperationKind
        Delete = 0
        Copy = 1
        Move = 2
        Rename = 3
    End Enum

    ''' <summary>
    ''' Created, Modified and Size are tested through Compares, with Choice as the operator;
    ''' Extension and Name read Choice in their own way in MeetsCondition.
    ''' </summary>
    Public Enum ConditionKind
        AllFiles = 0
        Extension = 1
        Name = 2
        Created = 3
        Modified = 4
        Size = 5
    End Enum

    Public Enum RenameKind
        Replace = 0
        Suffix = 1
        Prefix = 2
    End Enum

    Public MainForm As JigWork.frmMain
    Public FileList As New ArrayList
    Public Operation As OperationKind = OperationKind.Delete
    Public Condition As ConditionKind = ConditionKind.AllFiles
    ' The index and text of the condition's second list.
    Public Choice As Integer = -1
    ''' <summary>
    ''' Used by the Extension choices 0 to 7, where it must equal the result of Path.GetExtension,
    ''' leading dot included, such as .txt.
    ''' </summary>
    Public ChoiceText As String = String.Empty
    ' A text to look for (extension, name) or a size in KB.
    Public ValueText As String = String.Empty
    ''' <summary>
    ''' Applies to the Extension contains tests and to Name; the named-extension choices ignore it
    ''' and compare without case.
    ''' </summary>
    Public CaseSensitive As Boolean = False
    ''' <summary>
    ''' Only the date part is compared, so any time on the same day counts as equal.
    ''' </summary>
    Public DateValue As Date = Date.Today
    Public RenameMode As RenameKind = RenameKind.Replace
    Public RenameText As String = String.Empty
    Public ReplaceText As String = String.Empty
    Public RenameCaseSensitive As Boolean = False
    Public IncludeExtension As Boolean = False
    ''' <summary>
    ''' Destination for Copy and Move only; Rename keeps the file in its own folder.
    ''' </summary>
    Public OutputFolder As String = String.Empty

    Private _worker As Thread
#End Region

    Public Function Start() As AppUtils.ResultCode
        CsvSubtractor.StartWorker(_worker, AddressOf OperateAll)
        Return AppUtils.ResultCode.Success
    End Function

    Private Sub OperateAll()
        ' count includes files skipped as missing, unmatched or blocked at the target; done counts
        ' only completed operations. Example: twelve listed files when unregistered give count 10.
        Dim count As Integer = 0
        Dim done As Integer = 0
        Dim target As String

        For Each sourceFile As String In FileList
            ' Unregistered use stops after ten files.
            If AppUtils._registration.Edition = AppUtils.LicenseStatus.Unregistered AndAlso count >= 10 Then Exit For
            count += 1
            AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871701096) & count & StringLookup.GetString2(-871701065) & sourceFile & StringLookup.GetString2(-871701264))

            If Not File.Exists(sourceFile) Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "The file does not exist.")
                Continue For
            End If
            If Not MeetsCondition(sourceFile) Then
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "The file does not meet the condition; left as it is.")
                Continue For
            End If

            Try
                If Operation = OperationKind.Delete Then
                    File.Delete(sourceFile)
                    ' The form is told of each change: Delete passes an empty new path, Move and
                    ' Rename pass the target, and Copy makes no call because the source stays
                    ' where it is.
                    MainForm.DoF1FileDone(sourceFile, String.Empty)
                    AppUtils.SendCommand(AppUtils.MessageKind.Log, "Deleted.")
                Else
                    If Operation = OperationKind.Rename Then
                        target = Path.Combine(Path.GetDirectoryName(sourceFile), NewName(Path.GetFileName(sourceFile)))
                    Else
                        target = Path.Combine(OutputFolder, Path.GetFileName(sourceFile))
                    End If
                    ' An existing file is never overwritten; a name that does not change meets itself.
                    If File.Exists(target) Then
                        AppUtils.SendCommand(AppUtils.MessageKind.Log, "A file of that name already exists; left as it is: " & target)
                        Continue For
                    End If
                    Select Case Operation
                        Case OperationKind.Copy
                            File.Copy(sourceFile, target)
                            AppUtils.SendCommand(AppUtils.MessageKind.Log, "Copied to " & target)
                        Case OperationKind.Move
                            File.Move(sourceFile, target)
                            MainForm.DoF1FileDone(sourceFile, target)
                            AppUtils.SendCommand(AppUtils.MessageKind.Log, "Moved to " & target)
                        Case OperationKind.Rename
                            File.Move(sourceFile, target)
                            MainForm.DoF1FileDone(sourceFile, target)
                            AppUtils.SendCommand(AppUtils.MessageKind.Log, "Renamed to " & Path.GetFileName(target))
                    End Select
                End If
                ' Reached only when no exception was thrown, so a failed operation is logged with
                ' its message and left out of done.
                done += 1
            Catch ex As Exception
                AppUtils.SendCommand(AppUtils.MessageKind.Log, "Failed: " & ex.Message)
            End Try
        Next

        AppUtils.SendCommand(AppUtils.MessageKind.Log, done & " of " & count & " files done.")
        AppUtils.SendCommand(AppUtils.MessageKind.Log, StringLookup.GetString2(-871700934))
        AppUtils.SendCommand(AppUtils.MessageKind.Finished, String.Empty)
    End Sub

    Private Function MeetsCondition(ByVal sourceFile As String) As Boolean
        Select Case Condition
            Case ConditionKind.AllFiles
                Return True
            Case ConditionKind.Extension
                ' Choices 0 to 7 name an extension; 8 and 9 are "contains" and "does not contain".
                If Choice < 8 Then Return String.Compare(Path.GetExtension(sourceFile), ChoiceText, True) = 0
                ' Example: Choice 9, extension .log, ValueText lo. HasText is True and Choice = 8
                ' is False, so the file does not meet the condition.
                Return HasText(Path.GetExtension(sourceFile)) = (Choice = 8)
            Case ConditionKind.Name
                ' Choice 0 means the name contains ValueText; any other choice means it does not.
                Return HasText(Path.GetFileNameWithoutExtension(sourceFile)) = (Choice = 0)
            Case ConditionKind.Created
                Return Compares(File.GetCreationTime(sourceFile).Date.CompareTo(DateValue.Date))
            Case ConditionKind.Modified
                Return Compares(File.GetLastWriteTime(sourceFile).Date.CompareTo(DateValue.Date))
            Case ConditionKind.Size
                ' The size is rounded up to whole KB before it is compared with Val(ValueText).
                ' Example: 1500 bytes gives 1.46, rounded to 2; with ValueText 2 and Choice 2
                ' (equal), the file meets the condition.
                Return Compares(Math.Ceiling(New FileInfo(sourceFile).Length / 1024).CompareTo(Val(ValueText)))
        End Select
        Return False
    End Function

    Private Function HasText(ByVal text As String) As Boolean
        ' An empty ValueText is found at position 0 of any text, so every file contains it.
        If CaseSensitive Then Return text.IndexOf(ValueText, StringComparison.Ordinal) >= 0
        Return text.IndexOf(ValueText, StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    ''' <summary>
    ''' order is the file's value compared with the given one. Choices 0 to 4: less, less or equal,
    ''' equal, greater or equal, greater.
    ''' </summary>
    Private Function Compares(ByVal order As Integer) As Boolean
        Select Case Choice
            Case 0
                Return order < 0
            Case 1
                Return order <= 0
            Case 2
                Return order = 0
            Case 3
                Return order >= 0
            Case 4
                Return order > 0
        End Select
        ' Any other Choice, the default -1 included, matches nothing.
        Return False
    End Function

    Private Function NewName(ByVal fileName As String) As String
        Dim stem As String = Path.GetFileNameWithoutExtension(fileName)
        Dim extension As String = Path.GetExtension(fileName)
        Select Case RenameMode
            Case RenameKind.Replace
                ' Text compares without case and Binary with it.
                Dim compare As CompareMethod = IIf(RenameCaseSensitive, CompareMethod.Binary, CompareMethod.Text)
                ' Start 1 and count -1 replace every occurrence. Example: Report.txt with
                ' RenameText Rep and ReplaceText Ex becomes Export.txt; with IncludeExtension, a
                ' match inside .txt is replaced too.
                If IncludeExtension Then Return Replace(fileName, RenameText, ReplaceText, 1, -1, compare)
                Return Replace(stem, RenameText, ReplaceText, 1, -1, compare) & extension
            Case RenameKind.Suffix
                ' Example: RenameText _old turns a.txt into a_old.txt, or into a.txt_old with
                ' IncludeExtension.
                If IncludeExtension Then Return fileName & RenameText
                Return stem & RenameText & extension
            Case Else
                ' Prefix, and any other mode, puts RenameText before the whole name;
                ' IncludeExtension makes no difference here.
                Return RenameText & fileName
        End Select
    End Function
End Class
