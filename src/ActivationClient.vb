''' <summary>
''' Activates a license key in two steps. Activate calls RequestCode, which sends the key through
''' WebRequester and keeps the body of an OK response in _response. ReadLicense then turns that body
''' into bytes two characters at a time, passes them through AppUtils.XorBytes and parses the
''' resulting name=value text. The public fields are filled only when the parsed code equals
''' AppUtils._dataFolder, so they should be read only after Activate returns Activated.
''' </summary>
Public NotInheritable Class ActivationClient
    Private _response As String = String.Empty
    Private _payload As String = String.Empty
    Private _licenseText As String = String.Empty
    Public Plan As String = String.Empty
    Public Period As String = String.Empty
    Public Quota As String = String.Empty
    Public Features As String = String.Empty
    Public VersionMajor As String = String.Empty
    Public VersionMinor As String = String.Empty
    Public VersionBuild As String = String.Empty

    ''' <summary>
    ''' Any failed request yields Failed without parsing; otherwise the result is whatever
    ''' ReadLicense returns.
    ''' </summary>
    Public Function Activate(ByVal key As String) As AppUtils.ResultCode
        If RequestCode(key) = AppUtils.ResultCode.Success Then
            Return ReadLicense()
        End If
        Return AppUtils.ResultCode.Failed
    End Function

    Private Function RequestCode(ByVal key As String) As AppUtils.ResultCode
        Dim status As AppUtils.HttpStatus = Nothing
        Dim requester As New WebRequester
        Dim header As String = String.Empty
        Dim body As String = String.Empty
        ' The query joins the current time and the key with a plus sign; Now's default text
        ' depends on the current culture.
        Dim url As String = "?" & Now & "+" & key
        Dim errorText As String = String.Empty
        requester.SendRequest(url, body, status, False, header, System.Text.Encoding.UTF8, True, -1, False, errorText, String.Empty)
        ' Any status other than OK leaves _response unchanged and reports Failed.
        If status = AppUtils.HttpStatus.OK Then
            _response = body
            Return AppUtils.ResultCode.Success
        End If
        Return AppUtils.ResultCode.Failed
    End Function

    Private Function ReadLicense() As AppUtils.ResultCode
        Try
            Dim data As Byte() = Nothing
            Dim lines As String() = Nothing
            If _response.Length <= 0 Then Return AppUtils.ResultCode.ErrorOccurred
            ' The upper bound is length/2 - 1, so 6 characters give 3 bytes; for 7 characters, 2.5
            ' rounds to 2 under CInt, still 3 bytes, and the last character is ignored.
            Dim raw As Byte() = New Byte(CInt(_response.Length / 2 - 1)) {}
            For i As Integer = 0 To raw.Length - 1
                ' A character pair that CByte cannot convert throws, which ends in ErrorOccurred.
                raw(i) = CByte(StringLookup.GetString2(-871696023) & _response.Substring(i * 2, 2))
            Next
            _payload = String.Empty
            _payload = System.Text.Encoding.UTF8.GetString(raw)
            AppUtils.XorBytes(_payload, "VX.ini", 65001, data)
            _licenseText = System.Text.Encoding.UTF8.GetString(data)
            lines = _licenseText.Split(Microsoft.VisualBasic.ChrW(13))
            Dim codeText As String = String.Empty
            Dim planText As String = String.Empty
            Dim periodText As String = String.Empty
            Dim quotaText As String = String.Empty
            Dim featureText As String = String.Empty
            Dim versionText As String = String.Empty
            Dim versionParts As String() = Nothing
            Dim pairs As String() = Nothing
            Dim culture As New System.Globalization.CultureInfo("zh-CN")
            For Each line As String In lines
                ' Byte order marks and question marks are removed, and Trim drops any line feed
                ' left by splitting on carriage return.
                line = line.Replace(Microsoft.VisualBasic.ChrW(65279), String.Empty).Replace("?", String.Empty).Trim()
                If line.StartsWith("#") Or line.StartsWith("//") Or line = String.Empty Then Continue For
                ' These variables persist across lines, so a later pair overwrites an earlier one.
                pairs = line.Split(","c)
                For Each pair As String In pairs
                    If pair = String.Empty Then Continue For
                    Dim position As Integer = pair.IndexOf("=")
                    If position > 0 Then
                        Dim name As String = pair.Substring(0, position).Trim().ToLower()
                        Dim value As String = pair.Substring(position + 1, pair.Length - position - 1).Trim()
                        ' Names map to fields under different names: info to Plan, size to Period,
                        ' ctime to Quota and vernum to Features, while vertime is split on
                        ' underscores, e.g. 1_2_3.
                        Select Case name
                            Case "code"
                                codeText = value
                            Case "info"
                                planText = value
                            Case "size"
                                periodText = value
                            Case "ctime"
                                quotaText = value
                            Case "vernum"
                                featureText = value
                                featureText = featureText.Replace("[, ]", "?")
                            Case "vertime"
                                versionText = value
                                versionParts = versionText.Split("_"c)
                        End Select
                    End If
                Next
                ' This runs after every non-skipped line, so the first line where the gathered
                ' code matches decides the result.
                If codeText = AppUtils._dataFolder Then
                    ' The version fields are set even if the plan check below fails.
                    If versionParts.Length = 3 Then
                        VersionMajor = versionParts(0)
                        VersionMinor = versionParts(1)
                        VersionBuild = versionParts(2)
                    End If
                    ' This is a string comparison, so the plan text must sort after
                    ' AppUtils._productName.
                    If planText > AppUtils._productName Then
                        Plan = planText
                        Period = periodText
                        Quota = quotaText
                        Features = featureText

                        Return AppUtils.ResultCode.Activated
                    End If
                    Return AppUtils.ResultCode.Failed
                End If
            Next
        Catch ex As Exception
            Return AppUtils.ResultCode.ErrorOccurred
        End Try

        ' Reached when no line produced a matching code.
        Return AppUtils.ResultCode.Failed
    End Function
End Class
