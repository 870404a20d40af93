Imports System.Runtime.InteropServices

''' <summary>
''' Module chứa các hàm và định nghĩa xử lý chung
''' </summary>
''' <remarks></remarks>
Partial Public Module AppUtils

    ''' <summary>
    ''' Declares User32's ANSI SendMessage with the last argument taken ByRef, so a CopyDataStruct
    ''' is passed by address as the lParam of a WM_COPYDATA message.
    ''' </summary>
    Public Declare Function SendMessage Lib "User32.dll" Alias "SendMessageA" ( _
                  ByVal hWnd As Integer, _
                  ByVal msg As Integer, _
                  ByVal wParam As Integer, _
                  ByRef lParam As CopyDataStruct) As Integer

    ''' <summary>
    ''' Cấu trúc chứa thông tin dùng để truyền và nhận dữ liệu ServerTrans
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure CopyDataStruct
        ''' <summary>
        ''' Loại gói tin
        ''' </summary>
        ''' <remarks></remarks>
        Public _dwData As IntPtr
        ''' <summary>
        ''' Kích thước dữ liệu dưới dạng byte
        ''' </summary>
        ''' <remarks></remarks>
        Public _cbData As Integer
        ''' <summary>
        ''' Địa chỉ truy cập nội dung vùng nhớ chứa dữ liệu
        ''' </summary>
        ''' <remarks></remarks>
        Public _lpData As IntPtr
    End Structure

    ''' <summary>
    ''' Loại file output dữ liệu
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum OutputFormat
        ''' <summary>
        ''' Sử dụng để ghi dữ liệu vào file XLS
        ''' </summary>
        ''' <remarks></remarks>
        Xls = 0
        ''' <summary>
        ''' Sử dụng để ghi dữ liệu vào file XLSX
        ''' </summary>
        ''' <remarks></remarks>
        Xlsx = 1
        ''' <summary>
        ''' Sử dụng để ghi dữ liệu vào file CSV
        ''' </summary>
        ''' <remarks></remarks>
        CSV = 2
        ''' <summary>
        ''' Sử dụng để ghi dữ liệu vào file TXT
        ''' </summary>
        ''' <remarks></remarks>
        TXT = 3
    End Enum

    Public _copyDataBuffer As CopyDataStruct

    Public _labelTexts() As String = {"0", "4", "8", "c", "2", "6", "a", "e", "1", "5", "9", "d", "3", "7", "b", "f"}

    Public _workFolder As String = String.Empty

    ''' <summary>
    ''' Window that SendCommand posts to; it must be set before the first SendCommand call.
    ''' </summary>
    Public _windowHandle As Integer
    ''' <summary>
    ''' Tên của Ứng dụng
    ''' </summary>
    ''' <remarks></remarks>
    Public _appTitle As String
    ''' <summary>
    ''' Folder lưu dữ liệu output
    ''' </summary>
    ''' <remarks></remarks>
    Public _dataFolder As String

    Public _productName As String

    Public _runTracker As RunTracker = New RunTracker
    Public _database As DatabaseHelper = New DatabaseHelper

    ''' <summary>
    ''' Trạng thái lưu trữ dữ liệu DataProtocol trong Log
    ''' </summary>
    ''' <remarks></remarks>
    Public _modeFlag As ModeFlag = ModeFlag.KhongLuu


    ''' <summary>
    ''' SendCommand blocks on this after each message, so it must be created before the first call,
    ''' and something must signal it once per message.
    ''' </summary>
    Public _responseEvent As Threading.AutoResetEvent

    Public _defaultSection As String = "X2"

    Public _registration As New LicenseManager
    Public _registrationSlotA As New LicenseManager
    Public _registrationSlotB As New LicenseManager
    Public _registrationSlotC As New LicenseManager
    Public _registrationSlotD As New LicenseManager
    Public _activation As New ActivationClient

    Public _retryCount As Integer = 0

    ''' <summary>
    ''' Loaded from and saved to the SHOWALERT key. GetTextEncoding uses it to decide whether UTF
    ''' encodings emit a byte order mark.
    ''' </summary>
    Public _useByteOrderMark As Boolean = False
    Public _encodingChoice As EncodingChoice = EncodingChoice.Utf8
    ''' <summary>
    ''' Read only when _encodingChoice is Custom. LoadConfig falls back to Utf8 when it is blank.
    ''' </summary>
    Public _encodingName As String = String.Empty

    ''' <summary>
    ''' Sends the message as UTF-8 bytes in a WM_COPYDATA (74) call. The kind goes in _dwData, and
    ''' _cbData counts bytes, not characters: "Đa" is 2 characters but 3 bytes.
    ''' </summary>
    Public Sub SendCommand(ByVal kind As MessageKind, ByVal message As String)
        Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(message)
        Dim data As CopyDataStruct
        'Copy dữ liệu vào vùng nhớ unmanaged
        Dim buffer As IntPtr = Marshal.AllocHGlobal(bytes.Length)
        Marshal.Copy(bytes, 0, buffer, bytes.Length)
        data._dwData = CType(CInt(kind), IntPtr)
        data._cbData = bytes.Length
        data._lpData = buffer
        SendMessage(_windowHandle, 74, IntPtr.Zero, data)
        ' The unmanaged buffer is freed only after _responseEvent is signalled, so this call
        ' blocks the calling thread until the receiver answers.
        _responseEvent.WaitOne()
        Marshal.FreeHGlobal(buffer)
    End Sub

    ''' <summary>
    ''' Đọc file cấu hình của ClientTrans
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadConfig() As ResultCode
        Dim lines() As String
        Dim pos As Integer
        Dim reader As IO.TextReader
        '          Nội dung cấu hình đọc từ file CFG
        Dim decoded As String
        Dim content As String = String.Empty

        'Khởi tạo giá trị mặc định
        decoded = String.Empty
        Dim key As String = String.Empty
        Dim value As String = String.Empty

        'Kiểm tra file cấu hình ClientTrans.cfg đã tồn tại chưa
        If Not System.IO.File.Exists(Application.StartupPath & "\ClientTrans.cfg") Then Return ResultCode.NotFound

        'Đọc nội dung của file ClientTrans.cfg
        reader = System.IO.File.OpenText(Application.StartupPath & "\ClientTrans.cfg")
        content = IO.TextReader.Synchronized(reader).ReadToEnd().Trim()
        reader.Close()
        reader.Dispose()

        'Giải mã cấu hình
        If DecodeHexText(content, "CONFIG_KEY", 65001, decoded) <> ResultCode.Success Then
            Try
                System.IO.File.Delete(Application.StartupPath & "\ClientTrans.cfg")
            Catch ex As Exception
            End Try
            Return ResultCode.NotFound
        End If

        'Cấu hình nội dung sai chuẩn
        If decoded.Trim() = String.Empty Then Return ResultCode.InvalidData
        'Đọc từng dòng của cấu hình
        lines = Split(decoded, vbCrLf)
        If lines.Length <= 0 Then Return ResultCode.InvalidData

        For Each line As String In lines
            ' Only a ";" in the very first column marks a comment, because the check runs before
            ' trimming.
            If line.StartsWith(";") Then Continue For

            line = line.Replace(vbLf, String.Empty).Replace(vbCr, String.Empty).Trim()
            If line <> String.Empty Then
                'Vị trí ký tự phân cách cấu hình
                pos = line.IndexOf(":")
                'Có tồn tại cấu hình
                If pos > 0 Then
                    'Tham số cấu hình
                    key = line.Substring(0, pos).Trim().ToLower()
                    'Cấu hình mới
                    value = line.Substring(pos + 1, line.Length - pos - 1).Trim()

                    ' Key names are matched in lower case, and unknown keys are skipped. If a key
                    ' repeats, the last line wins.
                    Select Case key
                        Case "folder"
                            Try
                                'Lưu lại cấu hình
                                _workFolder = value
                            Catch ex As Exception
                                _workFolder = Application.StartupPath
                            End Try
                            Exit Select

                        Case "showalert"
                            Try
                                ' Only the exact text "Yes" sets the flag. "yes" or "No" clears
                                ' it.
                                _useByteOrderMark = IIf(value = "Yes", True, False)
                            Catch ex As Exception
                                _useByteOrderMark = False
                            End Try
                            Exit Select
                        Case "writefileformat"
                            Try
                                ' SaveConfig writes the enum as its integer. A non-numeric value
                                ' makes CInt throw, which resets it to Utf8.
                                _encodingChoice = CInt(value)
                            Catch ex As Exception
                                _encodingChoice = EncodingChoice.Utf8
                            End Try
                            Exit Select
                        Case "encoderlayout"
                            Try
                                _encodingName = value
                            Catch ex As Exception
                                _encodingName = String.Empty
                            End Try
                    End Select
                End If
            End If
        Next
        ' Custom with no encoding name is not usable, so it falls back to Utf8.
        If _encodingChoice = EncodingChoice.Custom And _encodingName.Trim() = String.Empty Then _encodingChoice = EncodingChoice.Utf8

        'Settings thành công
        Return ResultCode.Success
    End Function

    ''' <summary>
    ''' Giải mã dữ liệu hex string thành chuỗi
    ''' </summary>
    ''' <param name="hexText"></param>
    ''' <param name="key"></param>
    ''' <param name="codePage"></param>
    ''' <param name="result"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function DecodeHexText(ByVal hexText As String, ByVal key As String, ByVal codePage As Integer, ByRef result As String) As ResultCode
        Try
            Dim text As String
            Dim hexBytes() As Byte
            Dim plainBytes() As Byte

            'Khởi tạo giá trị mặc định
            text = String.Empty
            hexBytes = Nothing
            plainBytes = Nothing

            'Convert Hex string to Byte array
            ReDim hexBytes(hexText.Length / 2 - 1)
            For i As Integer = 0 To hexBytes.Length - 1
                hexBytes(i) = CType("&H" & hexText.Substring(i * 2, 2), Byte)
            Next

            ' XorBytes works on the bytes this text re-encodes to, so DecodeHexText and
            ' EncodeHexText must be given the same code page and key.
            text = System.Text.Encoding.GetEncoding(codePage).GetString(hexBytes)
            Call XorBytes(text, key, codePage, plainBytes)

            'Convert Byte array to string
            result = System.Text.Encoding.GetEncoding(codePage).GetString(plainBytes)

            Return ResultCode.Success
        Catch ex As Exception
            Return ResultCode.InvalidData
        End Try
    End Function

    ''' <summary>
    ''' Giải mã dữ liệu
    ''' </summary>
    ''' <param name="text"></param>
    ''' <param name="key"></param>
    ''' <param name="codePage"></param>
    ''' <param name="result"></param>
    ''' <remarks></remarks>
    Public Function XorBytes(ByVal text As String, ByVal key As String, ByVal codePage As Integer, ByRef result() As Byte) As ResultCode
        Dim bytes() As Byte
        Dim keyPos, index As Integer
        Dim source As String

        bytes = System.Text.Encoding.GetEncoding(codePage).GetBytes(text)
        source = text

        ' The loop counts the characters of text, not its bytes, so only the first text.Length
        ' bytes are XORed.
        For index = 1 To text.Length
            ' keyPos starts at 0, so the key is used from its last character backwards and wraps
            ' around: key "ABC" XORs bytes with C, B, A, C, B, A and so on.
            keyPos -= 1
            If keyPos < 1 Then keyPos = key.Length
            bytes(index - 1) = bytes(index - 1) Xor Asc(Mid(key, keyPos, 1))
        Next

        result = bytes
    End Function

    Public Function SaveConfig() As ResultCode
        Dim writer As IO.StreamWriter
        Dim content, encoded As String
        content = String.Empty
        encoded = String.Empty

        Try
            '==========================================================
            'Lưu dữ liệu cấu hình
            '==========================================================
            'Lưu thư mục mặc định chứa dữ liệu output
            content = "FOLDER:" & _workFolder

            ' Keys are written in upper case and LoadConfig lower-cases them when reading. The
            ' key, code page 65001 and CRLF line breaks must match LoadConfig.
            content &= vbCrLf & "SHOWALERT:" & IIf(_useByteOrderMark = True, "Yes", "No")
            content &= vbCrLf & "WRITEFILEFORMAT:" & _encodingChoice
            content &= vbCrLf & "ENCODERLAYOUT:" & _encodingName

            If EncodeHexText(content, "CONFIG_KEY", 65001, encoded) = ResultCode.Success Then
                ' CreateText replaces any existing ClientTrans.cfg completely.
                writer = System.IO.File.CreateText(Application.StartupPath & "\ClientTrans.cfg")
                writer.Write(encoded)
                writer.Close()
                writer.Dispose()
            Else
                MsgBox("Không thể lưu nội dung cấu hình", MsgBoxStyle.Information, _appTitle)
            End If

            Return ResultCode.Success
        Catch ex As Exception
            Return ResultCode.InvalidData
        End Try
    End Function

    Public Function EncodeHexText(ByVal text As String, ByVal key As String, ByVal codePage As Integer, ByRef result As String) As ResultCode
        Try
            Dim bytes() As Byte = Nothing
            Dim hexText As String = String.Empty
            Dim index As Integer

            Call XorBytes(text, key, codePage, bytes)

            For index = 0 To bytes.Length - 1
                ' PadLeft keeps every byte at two characters (&HA becomes "0A"), which
                ' DecodeHexText relies on when it reads fixed pairs.
                hexText &= Hex(bytes(index)).PadLeft(2, "0"c)
            Next

            result = hexText

            Return ResultCode.Success
        Catch ex As Exception
            Return ResultCode.InvalidData
        End Try
    End Function

    ''' <summary>
    ''' The manifest name is "&lt;assembly name&gt;.Data.&lt;resourceName&gt;". If no resource
    ''' matches, this returns Nothing and the callers' Try blocks turn that into an error code.
    ''' </summary>
    Private Function GetResourceStream(ByVal resourceName As String) As IO.Stream
        '               Lấy nội dung của file có kiểu “Embedded Resource” trong bộ nhớ
        Return System.Reflection.Assembly.GetExecutingAssembly() _
                                                       .GetManifestResourceStream( _
                                                        System.Reflection.Assembly.GetExecutingAssembly().GetName().Name & ".Data." & resourceName)
    End Function


    Public Function ReadResourceText(ByVal resourceName As String, ByRef text As String) As ResultCode
        Try
            Dim stream As IO.Stream = GetResourceStream(resourceName)
            Dim buffer() As Byte
            Dim i As Integer
            'Đọc nội dung file
            With stream
                ' The resource must be at least 20 bytes long. A shorter or empty one makes Read
                ' throw, and the function returns InvalidData.
                ReDim buffer(.Length - 1)
                'Đọc 20 bytes đầu, sau đó đọc từng byte còn lại
                i = .Read(buffer, 0, 20)
                Do While i < .Length
                    buffer(i) = Convert.ToByte(.ReadByte())
                    i += 1
                Loop

                text = System.Text.Encoding.UTF8.GetString(buffer)
            End With

            Return ResultCode.Success
        Catch ex As Exception
            Return ResultCode.InvalidData
        End Try
    End Function

    Public Function ExtractResourceToFile(ByVal resourceName As String, ByVal filePath As String) As ResultCode
        Try
            ' A file that cannot be deleted, for example because it is locked, returns
            ' DeleteFailed before the resource is read.
            If System.IO.File.Exists(filePath) Then
                'Xóa file cũ
                Try
                    System.IO.File.Delete(filePath)
                Catch ex As Exception
                    Return ResultCode.DeleteFailed
                End Try
            End If

            Dim stream As IO.Stream = GetResourceStream(resourceName)
            Dim buffer() As Byte
            Dim i As Integer

            'Đọc nội dung file
            With stream
                ReDim buffer(.Length - 1)
                'Đọc 20 bytes đầu, sau đó đọc từng byte còn lại
                i = .Read(buffer, 0, 20)
                Do While i < .Length
                    buffer(i) = Convert.ToByte(.ReadByte())
                    i += 1
                Loop

                'Ghi file
                Using fs As IO.FileStream = IO.File.Open(filePath, IO.FileMode.Create, IO.FileAccess.Write)
                    Using bw As New IO.BinaryWriter(fs)
                        bw.Write(buffer)
                        'Đóng binary writer
                        bw.Close()
                    End Using
                    'Đóng filestream
                    fs.Close()
                End Using
            End With

            Return ResultCode.Success
        Catch ex As Exception
            Return ResultCode.WriteFailed
        End Try
    End Function

    ''' <summary>
    ''' Hàm thực hiện thao tác xóa ký tự phân cách ở đầu và cuối của chuỗi dữ liệu
    ''' </summary>
    ''' <param name="text">Chuỗi dữ liệu (Tham chiếu)</param>
    ''' <param name="separator">Ký tự cần xóa ở trước và sau chuỗi</param>
    ''' <remarks></remarks>
    Public Sub TrimSequence(ByRef text As String, ByVal separator As String)
        Do While text.StartsWith(separator)
            text = text.Substring(separator.Length, text.Length - separator.Length)
        Loop
        Do While text.EndsWith(separator)
            text = text.Substring(0, text.Length - separator.Length)
        Loop
    End Sub

    ''' <summary>
    ''' Thực hiện nhảy số ngẫu nhiên trong khoảng min đến max
    ''' </summary>
    ''' <param name="minValue"></param>
    ''' <param name="maxValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RandomBetween(ByVal minValue As Integer, ByVal maxValue As Integer) As Integer
        Try
            ' Static means the generator is seeded once, on the first call, and shared by every
            ' later call.
            Static generator As Random = New Random(DateTime.Now.Millisecond())
            Return generator.Next(minValue, maxValue + 1)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' state must be indexable with two Boolean items: index 0 runs the activation check and index
    ''' 1 runs the logout check, for example {True, True}.
    ''' </summary>
    Public Sub RunLicenseCheck(ByVal state As Object)
        Dim checkLogout, checkActivation As Boolean
        Dim token As String

        checkActivation = state(0)
        checkLogout = state(1)
        token = String.Empty

        If checkActivation = True Then
            token = _registration.ComputeHash()
            ' A rejected activation sends at most one message: Period values other than 0, 1 or 2
            ' send nothing. In every rejected case the logout check is skipped.
            If _activation.Activate(token) = ResultCode.ActivationRejected Then
                Select Case CInt(_activation.Period)
                    'Username không hợp lệ
                    Case 0
                        SendCommand(MessageKind.InvalidUser, String.Empty)
                    'Password sai
                    Case 1
                        SendCommand(MessageKind.WrongPassword, String.Empty)
                    Case 2
                        SendCommand(MessageKind.ActivationExpired, String.Empty)
                End Select
                Return
            End If
        End If

        If checkLogout = True Then
            ' The token from the activation step is reused, so the hash is computed only once per
            ' call.
            If token = String.Empty Then token = _registration.ComputeHash()
            'Kiểm tra token request Logout tối đa sau 15 giây
            System.Threading.Thread.Sleep(RandomBetween(5, 15) * 1000)
            'Có đăng nhập vào hệ thống. Gửi yêu cầu logout
            If _registration.Edition <> LicenseStatus.NotLoggedIn Then
                If _registration.RequestLicense(token) = ResultCode.LogoutRequired Then
                    'Gửi yêu cầu Logout đến client
                    SendCommand(MessageKind.Logout, String.Empty)
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Lấy giờ hệ thống từ trang web
    ''' </summary>
    ''' <param name="serverTime"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FetchServerDate(ByRef serverTime As DateTime) As ResultCode
        Dim status As HttpStatus
        Dim culture As Globalization.CultureInfo
        Dim requester As WebRequester = New WebRequester
        Dim response As String
        Dim buffer As String = String.Empty

        'Khởi tạo giá trị mặc định
        response = String.Empty
        culture = New System.Globalization.CultureInfo("en-US")

        'GMT
        Dim url As String = "http://www.time.gov/actualtime.cgi"
        Call requester.SendRequest(url, response, status)
        ' The first source that returns OK wins. The body is parsed with en-US rules, and a body
        ' that is not a date throws FormatException to the caller.
        If status = HttpStatus.OK Then
            serverTime = DateTime.Parse(response, culture)
            Return ResultCode.Success
        End If

        'Direct Home
        url = "http://www.direct.gov.uk/en/UKGovernment/AboutDirectGov/DG_4000221"
        Call requester.SendRequest(url, response, status)
        If status = HttpStatus.OK Then
            serverTime = DateTime.Parse(response, culture)
            Return ResultCode.Success
        End If

        ' serverTime is left unchanged when neither source answers.
        Return ResultCode.TimeUnavailable
    End Function
    ''' <summary>
    ''' Active Visual Studio
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ActivateExistingWindow()
        Try
            Dim windowKind As String = "Window"
            Try
                ' Finds a running Visual Studio instance. If none is running, a COMException is
                ' thrown and the method does nothing.
                Dim instance As Object = Marshal.GetActiveObject("VisualStudio.DTE")
                'Connect to Visual Studio
                If instance IsNot Nothing Then

                    Dim dte As EnvDTE.DTE = CType(instance, EnvDTE.DTE)

                    'Get all windows
                    For Each window As EnvDTE.Window In dte.Windows
                        If window.ObjectKind = windowKind Then
                            'Activate it
                            window.Activate()
                            ' As a side effect, saves all open documents in that Visual Studio
                            ' instance. Only the first matching window is used.
                            dte.ExecuteCommand("File.SaveAll")
                            Exit For
                        End If
                    Next
                End If

            Catch ex As COMException

            Catch ex As Exception
                Throw ex
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Custom encoding names must be known to the runtime, or GetEncoding throws ArgumentException
    ''' to the caller. Unmatched choices, including out-of-range integers from the file, fall back
    ''' to Encoding.UTF8.
    ''' </summary>
    Public Function GetTextEncoding() As System.Text.Encoding
        Select Case _encodingChoice
            Case EncodingChoice.Ascii
                Return System.Text.Encoding.ASCII
            Case EncodingChoice.Utf8
                Return New System.Text.UTF8Encoding(_useByteOrderMark)
            Case EncodingChoice.Unicode
                Return New System.Text.UnicodeEncoding(False, _useByteOrderMark)
            Case EncodingChoice.UnicodeBE
                Return New System.Text.UnicodeEncoding(True, _useByteOrderMark)
            Case EncodingChoice.Unicode32
                Return New System.Text.UTF32Encoding(False, _useByteOrderMark)
            Case EncodingChoice.Unicode32BE
                Return New System.Text.UTF32Encoding(True, _useByteOrderMark)
            Case EncodingChoice.Ansi
                Return System.Text.Encoding.GetEncoding("windows-1252")
            Case EncodingChoice.Custom
                If _encodingName <> String.Empty Then
                    Return System.Text.Encoding.GetEncoding(_encodingName)
                End If
        End Select
        Return System.Text.Encoding.UTF8
    End Function

    ''' <summary>
    ''' Returns the byte order mark for the choice whether or not _useByteOrderMark is set. Callers
    ''' must handle Nothing for ASCII, ANSI and any custom name other than the five listed, which
    ''' are matched without regard to case.
    ''' </summary>
    Public Function GetPreamble() As Byte()
        Select Case _encodingChoice
            Case EncodingChoice.Ascii
                Return Nothing
            Case EncodingChoice.Utf8
                Return New Byte() {&HEF, &HBB, &HBF}
            Case EncodingChoice.Unicode
                Return New Byte() {&HFF, &HFE}
            Case EncodingChoice.UnicodeBE
                Return New Byte() {&HFE, &HFF}
            Case EncodingChoice.Unicode32
                Return New Byte() {&HFF, &HFE, &H0, &H0}
            Case EncodingChoice.Unicode32BE
                Return New Byte() {&H0, &H0, &HFE, &HFF}
            Case EncodingChoice.Ansi
                Return Nothing
            Case EncodingChoice.Custom
                If _encodingName = String.Empty Then Return Nothing
                Select Case _encodingName.ToLower
                    Case "utf-8"
                        Return New Byte() {&HEF, &HBB, &HBF}
                    Case "utf-16"
                        Return New Byte() {&HFF, &HFE}
                    Case "utf-16be"
                        Return New Byte() {&HFE, &HFF}
                    Case "utf-32"
                        Return New Byte() {&HFF, &HFE, &H0, &H0}
                    Case "utf-32be"
                        Return New Byte() {&H0, &H0, &HFE, &HFF}
                End Select
        End Select
        Return Nothing
    End Function
    Public Function GetFileSize(ByVal filePath As String) As Long
        Dim info As System.IO.FileInfo = New System.IO.FileInfo(filePath)
        ' The size is in bytes. A missing file makes FileInfo.Length throw FileNotFoundException.
        Return info.Length
    End Function

    ''' <summary>
    ''' Strips at most one leading "/", one trailing "/" and then one trailing "\": "/a/b/" gives
    ''' "a/b" and "//a" gives "/a".
    ''' </summary>
    Public Sub TrimSlashes(ByRef name As String)
        Dim result As String = name
        If result.StartsWith("/") Then
            result = result.Substring(1, result.Length - 1)
        End If
        If result.EndsWith("/") Then
            result = result.Substring(0, result.Length - 1)
        End If
        If result.EndsWith("\") Then
            result = result.Substring(0, result.Length - 1)
        End If
        name = result
    End Sub

    ''' <summary>
    ''' Hàm thực hiện update file data ra file zip
    ''' </summary>
    ''' <param name="zipPath">Tên file zip</param>
    ''' <param name="dataFile">Tên file data</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UpdateZipEntry(ByVal zipPath As String, ByVal dataFile As String) As ResultCode
        Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zipPath)

            ' The file is taken from the zip's own folder and stored at the archive root ("" path),
            ' replacing any entry with the same name. Save rewrites the zip in place.
            zip.UpdateFile(System.IO.Path.GetDirectoryName(zipPath) & "\" & dataFile, "")
            zip.Save()
        End Using
        Return ResultCode.Success
    End Function

    ''' <summary>
    ''' Giải nén file zip
    ''' </summary>
    ''' <param name="zipPath">Tên file zip</param>
    ''' <param name="dataFile">Relative file data</param>
    ''' <param name="tempDir">Thư mục tạm giải nén</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExtractZipEntry(ByVal zipPath As String, ByVal dataFile As String, ByVal tempDir As String) As ResultCode
        Dim zip As Ionic.Zip.ZipFile = Nothing
        Try
            Dim pos As Integer
            zip = Ionic.Zip.ZipFile.Read(zipPath)
            Dim folder As String
            Dim fileName As String = String.Empty
            'Tách tên file data và đường dẫn
            folder = String.Empty
            ' "sub/data.xml" splits into the archive folder "sub" and the name "data.xml". A name
            ' with no "/" or with one only at position 0 is kept whole, with an empty folder.
            pos = dataFile.LastIndexOf("/")
            If pos > 0 Then
                folder = dataFile.Substring(0, pos)
                pos += 1
                fileName = dataFile.Substring(pos, dataFile.Length - pos)
            Else
                folder = String.Empty
                fileName = dataFile
            End If

            ' Looks up "Temp\<name>" within that archive folder and extracts it to tempDir,
            ' overwriting existing files without asking.
            zip.ExtractSelectedEntries("Temp\" & fileName, folder, tempDir, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
            zip.Dispose()
            Return ResultCode.Success
        Catch ex As Exception
            If zip IsNot Nothing Then zip.Dispose()
            Return ResultCode.ExtractFailed
        End Try
    End Function

    Public Function CheckFileAssociation() As ResultCode
        Dim key As Microsoft.Win32.RegistryKey

        ' Excel.Sheet.12 is the ProgID that Excel 2007 and later register for .xlsx workbooks.
        key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("Excel.Sheet.12", False)
        If key Is Nothing Then
            If MsgBox("Chương trình yêu cầu hệ thống phải có MS Excel (từ version 2007 trở lên)" & vbCrLf & "Bạn có muốn cài đặt MS Excel bây giờ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, _appTitle) = MsgBoxResult.Yes Then
                Process.Start("http://office.microsoft.com/en-us/try/products-viewer.aspx")
            End If
            ' Returns InvalidData whether or not the user chooses to open the download page.
            Return ResultCode.InvalidData
        End If

        key.Close()
        Return ResultCode.Success
    End Function

    Public Function ContainsNoForbiddenChars(ByVal text As String) As Boolean
        Dim forbidden As String = ""
        Dim ch As [Char]
        ' test if forbidden characters are in string
        For Each ch In forbidden
            If text.IndexOf(ch) >= 0 Then Return False
        Next
        Return True
    End Function
End Module
