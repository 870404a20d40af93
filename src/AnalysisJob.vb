Public NotInheritable Class AnalysisJob
    Public Enum SourceKind
        UseDefault = 0
        UseSpecified = 1
    End Enum

    Public FileList As New ArrayList
    Public OutputPath As String = String.Empty
    Public Spec As AppUtils.DataSpec = AppUtils.DataSpec.Manual
    Public Filter As AppUtils.FilterKind = AppUtils.FilterKind.None
    Public FilterText As String = String.Empty
    Public Filter2 As AppUtils.FilterKind2 = AppUtils.FilterKind2.Comma
    Public Filter2Text As String = String.Empty
    Public Scope As AppUtils.ScopeKind = AppUtils.ScopeKind.DoubleQuote
    Public Grouping As AppUtils.GroupKind = AppUtils.GroupKind.DoubleQualifier
    Public Edition As AppUtils.EditionKind = AppUtils.EditionKind.CrLf
    Public EditionText As String = String.Empty
    Public Source As SourceKind = SourceKind.UseSpecified
    Public Format As AppUtils.OutputFormat = AppUtils.OutputFormat.CSV
    Public OwnerForm As System.Windows.Forms.Form

    Public Function GetTrialMessage() As String
        Return String.Empty
    End Function

    Public Sub Start()
    End Sub

    Public Sub Reset()
    End Sub
End Class
