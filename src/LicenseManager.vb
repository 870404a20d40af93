Imports System.IO
Imports System.Management

''' <summary>
''' Holds the state of one license check and reads and writes the license file. License text is
''' XOR-coded with one entry of AppUtils._labelTexts and stored as hex, with the entry's index as
''' the final character. The license is tied to this machine through four hardware identifiers read
''' over WMI. A revocation list downloaded by RequestLicense is checked against those same
''' identifiers.
''' </summary>
Public NotInheritable Class LicenseManager
    Public Edition As AppUtils.LicenseStatus = AppUtils.LicenseStatus.NotSet
    Public StartDate As Date = Date.MinValue
    Public EndDate As Date = Date.MinValue
    Public Fingerprint As String
    Public Hash As String
    Public LicenseText As String
    ''' <summary>
    ''' The hex text read from the license file, with four lookup strings removed.
    ''' DecodeAndParseLicense cuts the trailing key-index character off this field, so after a parse
    ''' it no longer matches the file until WriteLicenseFile appends Hex(KeyIndex) again.
    ''' </summary>
    Public LicenseContent As String
    ''' <summary>
    ''' Index into AppUtils._labelTexts that picks the XOR key. DecodeAndParseLicense sets it from
    ''' the last character of LicenseContent, and WriteLicenseFile writes it back.
    ''' </summary>
    Public KeyIndex As Integer
    ''' <summary>
    ''' Cached date used for the trial window. DecodeAndParseLicense fetches it only while it is
    ''' still Date.MinValue, and ResetState does not clear it, so one fetch serves every later check
    ''' on this instance.
    ''' </summary>
    Public ServerDate As Date = Date.MinValue
    Public CustomerName As String = String.Empty
    Public Tier As AppUtils.LicenseMode = AppUtils.LicenseMode.Standard

    Private Sub BuildFingerprint()
        ' Joins lookup-string labels with the data folder, the product name and four hardware
        ' values. The drive serial comes from a fixed drive name in the lookup table. Any hardware
        ' reader that fails adds an empty string rather than stopping the build.
        Fingerprint = StringLookup.GetString2(-871696236) & AppUtils._dataFolder & _
                      StringLookup.GetString2(-871696225) & AppUtils._productName & _
                      StringLookup.GetString2(-871696221) & GetCpuSerial() & _
                      StringLookup.GetString2(-871696201) & GetBoardSerial() & _
                      StringLookup.GetString2(-871696198) & GetMacAddress() & _
                      StringLookup.GetString2(-871696050) & GetDriveSerial(StringLookup.GetString2(-871696046))
    End Sub

    ''' <summary>
    ''' Builds a fresh fingerprint, XORs it with a randomly chosen key, and hex-encodes the result.
    ''' Because the key index is random, two calls on the same machine normally give different
    ''' strings.
    ''' </summary>
    Public Function ComputeHash() As String
        Dim aByte() As Byte = Nothing
        Dim iKeyIndex As Integer
        Dim certLine As String = String.Empty
        ' The chosen index is later appended as Hex(iKeyIndex). DecodeAndParseLicense reads back
        ' only one character, so it round-trips only while the index is below 16 (Hex(15) is "F",
        ' but Hex(16) is "10").
        iKeyIndex = AppUtils.RandomBetween(0, AppUtils._labelTexts.Length - 1)
        BuildFingerprint()
        XorEncode(Fingerprint, AppUtils._labelTexts(iKeyIndex), aByte)
        For intI = 0 To aByte.Length - 1
            ' PadLeft keeps every byte at exactly two characters, for example byte 10 becomes "0A"
            ' rather than "A". The decoders depend on this because they split the text into fixed
            ' pairs.
            certLine = certLine + Hex(aByte(intI)).PadLeft(2, "0"c)
        Next
        certLine = certLine + Hex(iKeyIndex).ToString

        Hash = certLine
        Return Hash
    End Function

    ''' <summary>
    ''' Returns FileNotFound when there is no license file, and InvalidLicense when the file cannot
    ''' be read. Otherwise it returns the result of a full parse and validation that does not touch
    ''' the assembly version flag.
    ''' </summary>
    Public Function ValidateLicenseFile() As AppUtils.ResultCode
        If IO.File.Exists(Application.StartupPath & StringLookup.GetString2(-871696038)) Then
            If ReadLicenseFile() = AppUtils.ResultCode.Success Then
                Return DecodeAndParseLicense(False)
            End If
            Return AppUtils.ResultCode.InvalidLicense
        End If
        Return AppUtils.ResultCode.FileNotFound
    End Function

    Private Function ReadLicenseFile() As AppUtils.ResultCode
        Try
            Dim file As TextReader

            If Not IO.File.Exists(Application.StartupPath & StringLookup.GetString2(-871696038)) Then
                Return AppUtils.ResultCode.FileNotFound
            End If
            file = IO.File.OpenText(Application.StartupPath & StringLookup.GetString2(-871696038))

            ' Everything is trimmed, and four lookup strings are removed wherever they occur. This
            ' leaves a single run of hex pairs plus the trailing key character.
            LicenseContent = TextReader.Synchronized(file).ReadToEnd.Trim() _
                        .Replace(StringLookup.GetString2(-871699583), String.Empty) _
                        .Replace(StringLookup.GetString2(-871701470), String.Empty) _
                        .Replace(StringLookup.GetString2(-871701478), String.Empty) _
                        .Replace(StringLookup.GetString2(-871701391), String.Empty)
            ' The reader is closed only on the success path. If ReadToEnd or Replace throws,
            ' control goes to the Catch block and InvalidLicense is returned.
            file.Close()
            file.Dispose()
            Return AppUtils.ResultCode.Success
        Catch ex As Exception
            Return AppUtils.ResultCode.InvalidLicense
        End Try
    End Function

    ''' <summary>
    ''' Refuses to write when there is no content. It writes LicenseContent followed by the hex of
    ''' KeyIndex, which rebuilds the on-disk form after DecodeAndParseLicense has stripped the key
    ''' character.
    ''' </summary>
    Public Function WriteLicenseFile() As AppUtils.ResultCode
        If LicenseContent = String.Empty Then
            Return AppUtils.ResultCode.InvalidLicense
        End If
        Dim file As StreamWriter
        file = IO.File.CreateText(Application.StartupPath & StringLookup.GetString2(-871696038))
        file.Write(LicenseContent + Hex(KeyIndex))
        file.Close()
        file.Dispose()
        Return Nothing
    End Function

    ''' <summary>
    ''' Decodes LicenseContent and parses its comma-separated key/value pairs. It then checks, in
    ''' order, the length, data folder, tier pair, hardware match and dates. The public Edition,
    ''' Tier and CustomerName are set only after every check passes. For a trial, StartDate and
    ''' EndDate may be set before a later date check fails. Any exception, such as a non-numeric
    ''' field or a bad date format, becomes InvalidLicense.
    ''' </summary>
    Public Function DecodeAndParseLicense(ByVal AddAssemblyVersion As Boolean) As AppUtils.ResultCode
        Dim alldata() As Byte = Nothing
        Dim strHeader() As String = Nothing
        Try
            If LicenseContent.Length <= 0 Then
                Return AppUtils.ResultCode.InvalidLicense
            End If
            ' The last character is the key index, parsed together with a lookup prefix. It is
            ' removed on the next line, so calling this method twice without re-reading the file
            ' would cut off a real data character.
            KeyIndex = CInt(StringLookup.GetString2(-871696023) & LicenseContent.Substring(LicenseContent.Length - 1, 1))
            LicenseContent = LicenseContent.Substring(0, LicenseContent.Length - 1)
            ' Each pair of characters becomes one byte. For example, 40 characters of content left
            ' after removing the key character give a 20-byte array.
            Dim brHex(CInt(LicenseContent.Length / 2 - 1)) As Byte
            For inti = 0 To brHex.Length - 1
                brHex(inti) = CByte(StringLookup.GetString2(-871696023) & LicenseContent.Substring(inti * 2, 2))
            Next

            XorDecode(brHex, AppUtils._labelTexts(KeyIndex), alldata)

            LicenseText = System.Text.Encoding.UTF8.GetString(alldata)

            strHeader = LicenseText.Split(","c)
            Dim sDataFolder As String = String.Empty
            Dim cCpuSerial As String = String.Empty
            Dim cBoardSerial As String = String.Empty
            Dim cMacAddr As String = String.Empty
            Dim cDriveSerial As String = String.Empty
            Dim cCustomer As String = String.Empty
            Dim iLicenseType As AppUtils.LicenseStatus = AppUtils.LicenseStatus.NotSet
            Dim cMinDate As String = String.Empty
            Dim cMaxDate As String = String.Empty
            Dim cCheckDate As String = String.Empty
            Dim sLicLength As String = String.Empty
            Dim cTier As String = String.Empty
            Dim cTierCheck As String = String.Empty

            For Each objString As String In strHeader
                objString = objString.Trim
                If objString <> String.Empty Then
                    Dim i_Sep As Integer = objString.IndexOf(StringLookup.GetString2(-871699476))
                    ' A separator at position 0 would mean an empty key, so such items are
                    ' skipped. Keys are trimmed and lower-cased before matching. If a key appears
                    ' twice, the later value wins.
                    If i_Sep > 0 Then 'then key found
                        Dim key As String = objString.Substring(0, i_Sep).Trim.ToLower
                        Dim value As String = objString.Substring(i_Sep + 1, objString.Length - i_Sep - 1).Trim
                        Select Case key
                            Case StringLookup.GetString2(-871696014)
                                sDataFolder = value
                            Case StringLookup.GetString2(-871696124)
                                cCpuSerial = value
                            Case StringLookup.GetString2(-871696114)
                                cBoardSerial = value
                            Case StringLookup.GetString2(-871696105)
                                cMacAddr = value
                            Case StringLookup.GetString2(-871696103)
                                cDriveSerial = value
                            Case StringLookup.GetString2(-871696093)
                                cCustomer = value
                            Case StringLookup.GetString2(-871696075)
                                ' A non-numeric type value makes Convert.ToInt16 throw, and the
                                ' outer Catch turns that into InvalidLicense.
                                iLicenseType = CType(Convert.ToInt16(value), AppUtils.LicenseStatus)
                            Case StringLookup.GetString2(-871696071)
                                cMinDate = value
                            Case StringLookup.GetString2(-871695933)
                                cMaxDate = value
                            Case StringLookup.GetString2(-871695915)
                                cCheckDate = value
                            Case StringLookup.GetString2(-871695905)
                                sLicLength = value
                            Case StringLookup.GetString2(-871695902)
                                cTier = value
                            Case StringLookup.GetString2(-871695893)
                                cTierCheck = value
                        End Select
                    End If
                End If
            Next objString

            If Not IsNumeric(sLicLength) Then
                Return AppUtils.ResultCode.LengthMismatch
            End If
            ' The declared length must equal the decoded text length minus 10. For example, a
            ' declared length of "240" passes only when LicenseText has 250 characters.
            If LicenseText.Length <> Convert.ToInt32(sLicLength) + 10 Then
                Return AppUtils.ResultCode.LengthMismatch
            End If
            If sDataFolder <> AppUtils._dataFolder Then
                Return AppUtils.ResultCode.InvalidLicense
            End If
            ' Both tier fields must be present and identical. The tier is converted to a number
            ' only after this check, at the end of the method.
            If cTier = String.Empty Or cTierCheck = String.Empty Then
                Return AppUtils.ResultCode.InvalidLicense
            End If
            If cTier <> cTierCheck Then
                Return AppUtils.ResultCode.InvalidLicense
            End If

            ' Counts how many of the four stored identifiers equal the current machine's values. A
            ' reader that fails returns an empty string, so an empty stored value matches a
            ' machine where that reader also fails.
            Dim iMatches As Integer = 0
            If cCpuSerial = GetCpuSerial() Then
                iMatches += 1
            End If
            If cBoardSerial = GetBoardSerial() Then
                iMatches += 1
            End If
            If cMacAddr = GetMacAddress() Then
                iMatches += 1
            End If
            If cDriveSerial = GetDriveSerial(StringLookup.GetString2(-871696046)) Then
                iMatches += 1
            End If
            ' Three of four is enough, so the license survives one changed component. For example,
            ' a new network adapter drops the count from 4 to 3 and the license still passes.
            If iMatches < 3 Then
                Return AppUtils.ResultCode.InvalidLicense
            End If

            ' Both date formats are parsed with ParseExact under this fixed culture, so the dates
            ' do not depend on the user's regional settings.
            Dim s_ProvdCulture As New System.Globalization.CultureInfo(StringLookup.GetString2(-871695876))
            If iLicenseType = AppUtils.LicenseStatus.Trial Then
                ' For a trial, the max date must be repeated in the check field. The window must
                ' also be non-empty, with StartDate strictly before EndDate.
                If cMaxDate <> cCheckDate Then
                    Return AppUtils.ResultCode.InvalidLicense
                End If
                StartDate = DateTime.ParseExact(cMinDate, StringLookup.GetString2(-871696000), s_ProvdCulture)
                EndDate = DateTime.ParseExact(cMaxDate, StringLookup.GetString2(-871696000), s_ProvdCulture)
                If StartDate >= EndDate Then
                    Return AppUtils.ResultCode.InvalidLicense
                End If
                If ServerDate = Date.MinValue Then
                    AppUtils.FetchServerDate(ServerDate)
                End If
                ' If the fetch leaves the date unset, the trial cannot be judged. The result is
                ' ServerDateUnavailable rather than a fallback to the local clock.
                If ServerDate = Date.MinValue Then
                    Return AppUtils.ResultCode.ServerDateUnavailable
                End If
                ' The time of day is dropped, so both ends of the window are inclusive. For
                ' example, with EndDate on the 30th, a server time of 23:00 on the 30th still
                ' passes.
                Dim dToday As New DateTime(ServerDate.Year, ServerDate.Month, ServerDate.Day)
                If Not (dToday >= StartDate And dToday <= EndDate) Then
                    Return AppUtils.ResultCode.LicenseExpired
                End If
            ElseIf iLicenseType = AppUtils.LicenseStatus.Perpetual Then
                ' A perpetual license must carry two fixed min and max strings. Its EndDate is
                ' taken from the check field, not from the max field.
                If cMinDate = StringLookup.GetString2(-871695979) And cMaxDate = StringLookup.GetString2(-871695974) Then
                    StartDate = DateTime.ParseExact(cMinDate, StringLookup.GetString2(-871696000), s_ProvdCulture)
                    EndDate = DateTime.ParseExact(cCheckDate, StringLookup.GetString2(-871696000), s_ProvdCulture)
                Else
                    Return AppUtils.ResultCode.InvalidLicense
                End If
            Else
                Return AppUtils.ResultCode.InvalidLicense
            End If

            Tier = CType(Convert.ToInt16(cTier), AppUtils.LicenseMode)
            Edition = iLicenseType
            CustomerName = cCustomer
            Return AppUtils.ResultCode.Success
        Catch ex As Exception
            Return AppUtils.ResultCode.InvalidLicense
        End Try
    End Function

    ''' <summary>
    ''' Decodes a hex string and pulls out the four hardware fields. Output parameters are assigned
    ''' only for keys that are present, so callers should clear them first, as CheckRevocationList
    ''' does.
    ''' </summary>
    Public Function ExtractLicenseFields(ByVal cEncoded As String, ByRef cCpuSerial As String, ByRef cBoardSerial As String, ByRef cMacAddr As String, ByRef cDriveSerial As String) As AppUtils.ResultCode
        Dim cDecoded As String = String.Empty
        If DecodeString(cEncoded, cDecoded) = AppUtils.ResultCode.Success Then
            ParseHardwareFields(cDecoded, cCpuSerial, cBoardSerial, cMacAddr, cDriveSerial)
        Else
            Return AppUtils.ResultCode.DecodeFailed
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Unlike DecodeAndParseLicense, this does not trim items or values; only the key is trimmed
    ''' and lower-cased. Surrounding spaces in a value therefore take part in the later comparisons.
    ''' </summary>
    Private Sub ParseHardwareFields(ByVal cData As String, ByRef cCpuSerial As String, ByRef cBoardSerial As String, ByRef cMacAddr As String, ByRef cDriveSerial As String)
        Dim strFields() As String
        Dim i_Sep As Integer
        Dim key As String
        Dim value As String
        strFields = cData.Split(","c)
        For Each objString As String In strFields
            If objString <> String.Empty Then
                i_Sep = objString.IndexOf(StringLookup.GetString2(-871699476))
                If i_Sep > 0 Then 'then key found
                    key = objString.Substring(0, i_Sep).Trim.ToLower
                    value = objString.Substring(i_Sep + 1, objString.Length - i_Sep - 1)
                    Select Case key
                        Case StringLookup.GetString2(-871696124)
                            cCpuSerial = value
                        Case StringLookup.GetString2(-871696114)
                            cBoardSerial = value
                        Case StringLookup.GetString2(-871696105)
                            cMacAddr = value
                        Case StringLookup.GetString2(-871696103)
                            cDriveSerial = value
                    End Select
                End If
            End If
        Next objString
    End Sub

#Region "Encryption Related Functions"

    Private Function DecodeString(ByVal cEncoded As String, ByRef cDecoded As String) As AppUtils.ResultCode
        Dim alldata() As Byte
        Dim brHex() As Byte
        Dim iKey As Integer
        Try
            brHex = Nothing
            alldata = Nothing
            ' Convert.ToInt16 reads the last character as a decimal digit. Only key indexes 0 to 9
            ' can be expressed here, and any other character throws and is reported as
            ' DecodeFailed.
            iKey = Convert.ToInt16(cEncoded.Substring(cEncoded.Length - 1, 1))
            cEncoded = cEncoded.Substring(0, cEncoded.Length - 1)
            ReDim brHex(CInt(cEncoded.Length / 2 - 1))
            For inti = 0 To brHex.Length - 1
                brHex(inti) = CByte(StringLookup.GetString2(-871696023) & cEncoded.Substring(inti * 2, 2))
            Next
            XorDecode(brHex, AppUtils._labelTexts(iKey), alldata)
            cDecoded = System.Text.Encoding.UTF8.GetString(alldata)
            Return AppUtils.ResultCode.Success
        Catch ex As Exception
            Return AppUtils.ResultCode.DecodeFailed
        End Try
    End Function

    ''' <summary>
    ''' Mid is 1-based, and the key position starts at 0 and counts down, wrapping to the key
    ''' length. This walks the key backwards from its last character. With a 3-character key, input
    ''' bytes 1 to 6 use key positions 3, 2, 1, 3, 2, 1.
    ''' </summary>
    Private Function XorDecode(ByVal aInput() As Byte, ByVal cKey As String, ByRef aOutput() As Byte) As AppUtils.ResultCode
        Dim iKeyPos As Integer
        ReDim aOutput(aInput.Length - 1)
        For iPos = 1 To aInput.Length
            iKeyPos = iKeyPos - 1
            If iKeyPos < 1 Then
                iKeyPos = cKey.Length
            End If
            aOutput(iPos - 1) = CByte(aInput(iPos - 1) Xor Asc(Mid(cKey, iKeyPos, 1)))
        Next
        Return AppUtils.ResultCode.Success
    End Function

    ''' <summary>
    ''' Uses the same backward key walk as XorDecode, so applying one after the other with the same
    ''' key restores the original bytes. The loop bound is the character count of cInput, not the
    ''' UTF-8 byte count.
    ''' </summary>
    Private Function XorEncode(ByVal cInput As String, ByVal cKey As String, ByRef aOutput() As Byte) As AppUtils.ResultCode
        Dim aBytes() As Byte = System.Text.Encoding.UTF8.GetBytes(cInput)
        Dim iKeyPos As Integer
        For iPos = 1 To cInput.Length
            iKeyPos = iKeyPos - 1
            If iKeyPos < 1 Then
                iKeyPos = cKey.Length
            End If
            aBytes(iPos - 1) = CByte(aBytes(iPos - 1) Xor Asc(Mid(cKey, iKeyPos, 1)))
        Next
        aOutput = aBytes
        Return AppUtils.ResultCode.Success
    End Function

#End Region

#Region "Hardware Functions"

    Private Function GetCpuSerial() As String
        Dim objMgmt As ManagementObject
        Dim objQuery As SelectQuery
        Dim objSearcher As ManagementObjectSearcher
        Dim cResult As String
        Try
            cResult = String.Empty
            objQuery = New SelectQuery(StringLookup.GetString2(-871695953))
            objSearcher = New ManagementObjectSearcher(objQuery)
            ' When the query returns several objects, the value from the last one is kept. If it
            ' returns none, the result is an empty string.
            For Each objMgmt In objSearcher.Get()
                cResult = objMgmt(StringLookup.GetString2(-871695803)).ToString()
            Next
            ' One lookup string is replaced by another so the value can sit inside the comma and
            ' key/value text formats parsed elsewhere.
            cResult = cResult.Replace(StringLookup.GetString2(-871701440), StringLookup.GetString2(-871695785))
            Return cResult
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function GetMacAddress() As String
        Try
            Dim cResult As String
            Dim objClass As New ManagementClass(StringLookup.GetString2(-871695783))
            Dim objCollection As ManagementObjectCollection = objClass.GetInstances()
            cResult = String.Empty
            For Each objMgmt As ManagementObject In objCollection
                ' Only the first instance whose boolean property is true is used. Its value has a
                ' lookup string removed and is returned at once, and the result is empty if no
                ' instance qualifies.
                If CBool(objMgmt(StringLookup.GetString2(-871695871))) Then
                    cResult = objMgmt(StringLookup.GetString2(-871695855)).ToString()
                    cResult = cResult.Replace(StringLookup.GetString2(-871695838), String.Empty)
                    objMgmt.Dispose()
                    Return cResult
                End If
            Next
            Return cResult
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function GetDriveSerial(ByVal cDrive As String) As String
        Try
            ' The drive name is placed into a formatted WMI object path, and Get() loads its
            ' properties before the one needed is read. Any failure, including a missing drive,
            ' gives an empty string.
            Dim objDisk As New ManagementObject(String.Format(StringLookup.GetString2(-871695830), cDrive))
            objDisk.Get()
            Return objDisk(StringLookup.GetString2(-871695662)).ToString().Replace(StringLookup.GetString2(-871701440), StringLookup.GetString2(-871695785))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Function GetBoardSerial() As String
        Dim objMgmt As ManagementObject
        Dim objQuery As SelectQuery
        Dim objSearcher As ManagementObjectSearcher
        Dim cResult As String
        Try
            cResult = String.Empty
            objQuery = New SelectQuery(StringLookup.GetString2(-871695637))
            objSearcher = New ManagementObjectSearcher(objQuery)
            For Each objMgmt In objSearcher.Get()
                cResult = objMgmt(StringLookup.GetString2(-871695743)).ToString()
            Next
            cResult = cResult.Replace(StringLookup.GetString2(-871701440), StringLookup.GetString2(-871695785))
            Return cResult
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Clears the parsed license state so a new check starts fresh. Fingerprint, Hash, KeyIndex and
    ''' the cached ServerDate are kept.
    ''' </summary>
    Public Sub ResetState()
        Edition = AppUtils.LicenseStatus.NotSet
        StartDate = Date.MinValue
        EndDate = Date.MinValue
        LicenseText = String.Empty
        LicenseContent = String.Empty
        CustomerName = String.Empty
        Tier = AppUtils.LicenseMode.Standard
    End Sub

#Region " Network Functions "

    ''' <summary>
    ''' Downloads the revocation list and checks it against this machine. The current local time is
    ''' appended to the request address as text. Any status other than OK is reported as
    ''' FileNotFound, and no list check is made.
    ''' </summary>
    Public Function RequestLicense(ByVal cCode As String) As AppUtils.ResultCode
        Dim iStatus As AppUtils.HttpStatus
        Dim objRequest As New WebRequester()
        iStatus = AppUtils.HttpStatus.NotFound
        Dim cHeaders As String = String.Empty
        Dim cResponse As String = String.Empty
        With objRequest
            .SendRequest(StringLookup.GetString2(-871695716) & CStr(Now), cResponse, iStatus, False, cHeaders, System.Text.Encoding.UTF8, True, -1, False, String.Empty, String.Empty)
        End With
        If iStatus = AppUtils.HttpStatus.OK Then
            Return CheckRevocationList(cCode, cResponse)
        End If
        Return AppUtils.ResultCode.FileNotFound
    End Function

    ''' <summary>
    ''' Returns LicenseBlocked on the first line that names this data folder and whose entry matches
    ''' all four current identifiers. It returns Success if no line matches, and ServerListError for
    ''' empty or undecodable data.
    ''' </summary>
    Private Function CheckRevocationList(ByVal cCode As String, ByVal cData As String) As AppUtils.ResultCode
        Dim aDecoded() As Byte
        Dim brHex() As Byte
        Dim strField() As String
        Dim strLines() As String
        Dim iPos As Integer
        Dim key As String
        Dim value As String
        Dim cPlain As String
        Dim cHexText As String
        Dim cFolder As String
        Dim cEntry As String
        Dim cCpu As String
        Dim cMac As String
        Dim cBoard As String
        Dim cDrive As String
        Dim eCpu As String
        Dim eMac As String
        Dim eBoard As String
        Dim eDrive As String
        Try
            If cData.Length <= 0 Then
                Return AppUtils.ResultCode.ServerListError
            End If
            aDecoded = Nothing
            strLines = Nothing
            key = String.Empty
            value = String.Empty
            cHexText = String.Empty
            cPlain = String.Empty
            ' The response is hex text. It is turned into bytes and read as UTF-8, then passed
            ' through AppUtils.XorBytes with a fixed lookup key to get the plain list.
            ReDim brHex(CInt(cData.Length / 2 - 1))
            For iPos = 0 To brHex.Length - 1
                brHex(iPos) = CByte(StringLookup.GetString2(-871696023) & cData.Substring(iPos * 2, 2))
            Next
            cHexText = String.Empty
            cHexText = System.Text.Encoding.UTF8.GetString(brHex)
            AppUtils.XorBytes(cHexText, StringLookup.GetString2(-871695540), 65001, aDecoded)
            cPlain = System.Text.Encoding.UTF8.GetString(aDecoded)
            strLines = cPlain.Split(ControlChars.Cr)
            cFolder = String.Empty
            cEntry = String.Empty
            strField = Nothing
            ' The hardware values are read once before the loop, so each list line is compared
            ' without repeating the WMI queries.
            cCpu = GetCpuSerial()
            cBoard = GetBoardSerial()
            cMac = GetMacAddress()
            cDrive = GetDriveSerial(StringLookup.GetString2(-871696046))
            For Each cLine As String In strLines
                cFolder = String.Empty
                cEntry = String.Empty
                ' Two lookup strings are removed and the line is trimmed. Empty lines and lines
                ' starting with either marker string are then skipped.
                cLine = cLine.Replace(StringLookup.GetString2(-871701470), String.Empty).Replace(StringLookup.GetString2(-871701478), String.Empty).Trim()
                If cLine.StartsWith(StringLookup.GetString2(-871701424)) Or cLine.StartsWith(StringLookup.GetString2(-871695526)) Or cLine = String.Empty Then
                    Continue For
                End If
                strField = cLine.Split(","c)
                For Each cItem As String In strField
                    cItem = cItem.Trim()
                    If cItem <> String.Empty Then
                        iPos = cItem.IndexOf(StringLookup.GetString2(-871699476))
                        If iPos > 0 Then 'then key found
                            key = cItem.Substring(0, iPos).Trim.ToLower
                            value = cItem.Substring(iPos + 1, cItem.Length - iPos - 1).Trim
                            Select Case key
                                Case StringLookup.GetString2(-871696014)
                                    cFolder = value
                                Case StringLookup.GetString2(-871695507)
                                    cEntry = value
                            End Select
                        End If
                    End If
                Next cItem
                ' Only lines for this application's data folder are checked. The four output
                ' strings are cleared each time because ExtractLicenseFields leaves unset fields
                ' unchanged.
                If cFolder = AppUtils._dataFolder Then
                    eCpu = String.Empty
                    eBoard = String.Empty
                    eMac = String.Empty
                    eDrive = String.Empty
                    ' A block needs all four identifiers to match, which is stricter than the
                    ' three-of-four rule that accepts a license.
                    If ExtractLicenseFields(cEntry, eCpu, eBoard, eMac, eDrive) = AppUtils.ResultCode.Success AndAlso _
                       (eCpu = cCpu And eBoard = cBoard And eMac = cMac And eDrive = cDrive) Then
                        Return AppUtils.ResultCode.LicenseBlocked
                    End If
                End If
            Next cLine
            Return AppUtils.ResultCode.Success
        Catch ex As Exception
            Return AppUtils.ResultCode.ServerListError
        End Try
    End Function

#End Region
End Class
