Partial Public Module AppUtils

    ''' <summary>
    ''' Several names share one value. SuccessCode and Success are both 0, and OpenFailed,
    ''' DriverMissing and GetTitleError are all 26, so a returned code cannot show which alias was
    ''' meant.
    ''' </summary>
    Public Enum ResultCode
        Success = 0
        SuccessCode = Success
        InvalidData = 1
        NotFound = 2
        DeleteFailed = 3
        WriteFailed = 4
        ExtractFailed = 5
        TimeUnavailable = 6
        Activated = 7
        ActivationRejected = Activated
        LicenseBlocked = 8
        LogoutRequired = LicenseBlocked
        Failed = 9
        ErrorOccurred = 10
        FileNotFound = 11
        InvalidLicense = 12
        LengthMismatch = 13
        LicenseExpired = 14
        ServerDateUnavailable = 15
        LicenseCorrupt = ServerDateUnavailable
        DecodeFailed = 16
        ServerListError = 17
        ArgumentCode = 18
        UnkownActionCode = 19
        NoInitFileCode = 20
        GetNoneDataesultCode = 21
        RunActionFailedCode = 22
        FileNotFindCode = 23
        NoFindFileCode = 24
        FileIsNotExistsCode = 25
        GetTestNumber = FileIsNotExistsCode
        OpenFileFailedCode = 26
        OpenFailed = OpenFileFailedCode
        DriverMissing = OpenFileFailedCode
        GetTitleError = OpenFileFailedCode
        UnsupportedFormat = 27
        ExcelFileTypeNotSupport = 28
        CreateFailed = 29
        UnexpectedError = 30
        DelExcelError = 31
        Cancelled = 32
        EndOfData = 33
    End Enum

    ''' <summary>
    ''' The kinds DefWndProc branches on (WM_COPYDATA dwData).
    ''' </summary>
    Public Enum MessageKind
        ''' <summary>
        ''' All values are negative. Section is the same kind as Log, and Main the same as Finished,
        ''' so a handler cannot tell them apart.
        ''' </summary>
        Log = -3
        Section = Log
        Progress = -4
        Failure = -5
        Finished = -6
        Main = Finished
        InvalidUser = -7
        WrongPassword = -8
        ActivationExpired = -9
        Logout = -10
    End Enum

    ''' <summary>
    ''' Six names share 0, so AnalysisJob's Unregistered check also matches NotSet, None,
    ''' Unlicensed, Unknown and NotLoggedIn. Trial equals Timed, and Perpetual equals Permanent.
    ''' </summary>
    Public Enum LicenseStatus
        NotSet = 0
        None = NotSet
        Unlicensed = NotSet
        Unregistered = NotSet
        Unknown = NotSet
        NotLoggedIn = NotSet
        Trial = 1
        Timed = Trial
        Perpetual = 2
        Permanent = Perpetual
    End Enum

    Public Enum LicenseMode
        Normal = 0
        Standard = Normal
        None = Normal
        Expired = 1
    End Enum

    ''' <summary>
    ''' Header and report modes: without a header, header written, header used for names only.
    ''' </summary>
    Public Enum DataSpec
        ''' <summary>
        ''' There are only three distinct values. Manual is 0, so AnalysisJob's default counts every
        ''' record. CSV and Automatic equal WithHeader (1), the only mode in which
        ''' ExportWriter.CreateFile writes column names. SkipToData skips the header line for any
        ''' mode other than 0.
        ''' </summary>
        Positional = 0
        True_xls = Positional
        Condensed = Positional
        None = Positional
        Manual = Positional
        WithHeader = 1
        CSV = WithHeader
        Whole = WithHeader
        Primary = WithHeader
        Automatic = WithHeader
        NamedColumns = 2
        OLEDB = NamedColumns
        Secondary = NamedColumns
    End Enum

    ''' <summary>
    ''' Comment-line marker, by the index of its combo.
    ''' </summary>
    Public Enum FilterKind
        None = 0
        Item1 = 1
        Item2 = 2
        Item3 = 3
        Custom = 4
    End Enum

    ''' <summary>
    ''' Delimiter, by the index of its combo.
    ''' </summary>
    Public Enum FilterKind2
        ''' <summary>
        ''' Custom and CustomText are both 5.
        ''' </summary>
        Comma = 0
        Semicolon = 1
        Tab = 2
        Pipe = 3
        Period = 4
        Custom = 5
        CustomText = Custom
    End Enum

    ''' <summary>
    ''' Field qualifier.
    ''' </summary>
    Public Enum ScopeKind
        ''' <summary>
        ''' First is another name for DoubleQuote (0), which is AnalysisJob's default qualifier.
        ''' </summary>
        DoubleQuote = 0
        First = DoubleQuote
        SingleQuote = 1
    End Enum

    ''' <summary>
    ''' Escape of a qualifier inside a field.
    ''' </summary>
    Public Enum GroupKind
        ''' <summary>
        ''' DoubleQualifier (0) is AnalysisJob's default escape.
        ''' </summary>
        DoubleQualifier = 0
        Backslash = 1
    End Enum

    ''' <summary>
    ''' Line break, by the index of its combo.
    ''' </summary>
    Public Enum EditionKind
        ''' <summary>
        ''' None and Undefined are both 0. ExportWriter.KindOf returns this value for a break it
        ''' does not recognise, and ProbeFile reports it when the text it reads has no break.
        ''' </summary>
        None = 0
        Undefined = None
        CrLf = 1
        Lf = 2
        Cr = 3
        Custom = 4
        Specified = Custom
    End Enum

    Public Enum QuoteKind
        Always = 0
        AsNeeded = 1
    End Enum

    Public Enum ModeFlag
        KhongLuu = 0
        Convert = 1
        Extract = 2
        Export = 3
        Import = 4
        Scan = 5
        License = 6
        Archive = 7
        Analysis = 8
        FileOperation = 9
    End Enum

    Public Enum HttpStatus
        ''' <summary>
        ''' The values are the standard HTTP status codes 200 and 404.
        ''' </summary>
        OK = 200
        NotFound = 404
    End Enum

    ''' <summary>
    ''' Stored as its number in the settings file; keep the values.
    ''' </summary>
    Public Enum EncodingChoice
        Ascii = 0
        Utf8 = 1
        Unicode = 2
        UnicodeBE = 3
        Unicode32 = 4
        Unicode32BE = 5
        Ansi = 6
        Custom = 7
    End Enum

End Module
