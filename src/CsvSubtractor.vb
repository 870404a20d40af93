Public NotInheritable Class CsvSubtractor
    Public Enum ListMode
        All = 0
        Selected = 1
    End Enum

    Public InputFiles As New ArrayList
    Public SourcePath As String = String.Empty
    Public Criteria As AppUtils.EditionKind = AppUtils.EditionKind.CrLf
    Public CriteriaText As String = String.Empty
    Public DataOption As AppUtils.DataSpec = AppUtils.DataSpec.None
    Public ExtensionOption As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    Public ExtensionText As String = String.Empty
    Public Scope As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public Grouping As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Public Separator As String = String.Empty
    Public MatchKind As AppUtils.FilterKind = AppUtils.FilterKind.None
    Public MatchText As String = String.Empty
    Public FilterMode As ListMode = ListMode.All
    Public FilterItems As New ArrayList
    Public OutputFolder As String = String.Empty

    Public Function GetSummary() As String
        Return String.Empty
    End Function

    Public Sub Run()
    End Sub

    Public Sub ClearResults()
    End Sub
End Class
