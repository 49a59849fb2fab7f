' Collects usage statistics for one session and posts them as a single report. The constructor
' stamps the start time and creates the URL lists. Callers then record download URLs, each kept
' only once, and conversion results through the Add methods. Finally they call StartReport, which
' stamps the end time, gathers OS, .NET, culture and machine-identifier data, Base64-encodes each
' field, joins the fields with '&', encodes the whole string twice and POSTs it. StartReport
' returns True only when the reply body is exactly "ok"; every failure yields False rather than an
' exception.
Imports System.Text

Public Class ZenvitorReport
    Private product As String = ""
    Private version As String = ""
    Private os As String = ""
    Private dotnet As String = ""
    Private language As String = ""
    Private email As String = ""
    Private hash As String = ""


    ''' <summary>
    ''' Returns 0 when the WOW64 system directory does not exist, which is how getOs tells a 64-bit
    ''' system from a 32-bit one.
    ''' </summary>
    Private Declare Function GetSystemWow64Directory Lib "Kernel32.dll" Alias "GetSystemWow64DirectoryA" (ByVal lpBuffer As String, _
ByVal uSize As Int32) As Int32

    ''' <summary>
    ''' ANSI declaration used by getUID's first call; the volume serial comes back through
    ''' lpVolumeSerialNumber.
    ''' </summary>
    Private Declare Function GetVolumeInformation Lib "kernel32" Alias "GetVolumeInformationA" _
       (ByVal lpRootPathName As String, _
        ByVal lpVolumeNameBuffer As String, _
        ByVal nVolumeNameSize As Integer, _
        ByRef lpVolumeSerialNumber As Long, _
        ByVal lpMaximumComponentLength As Integer, _
        ByVal lpFileSystemFlags As Integer, _
        ByVal lpFileSystemNameBuffer As String, _
        ByVal nFileSystemNameSize As Integer) As Integer

    ''' <summary>
    ''' Both lists are created in New, and the Add methods use them without a null check, so the
    ''' constructor must run first.
    ''' </summary>
    Private arry_download_error_url As ArrayList
    Private arry_download_success_url As ArrayList
    Public Sub DownloadErrorUrl_Add(ByVal url As String)
        ' Duplicate URLs are ignored, so each URL appears once per report however often it is
        ' added.
        If arry_download_error_url.Contains(url) Then Return
        arry_download_error_url.Add(url)

    End Sub
    Public Sub DownloadSuccessUrl_Add(ByVal url As String)
        If arry_download_success_url.Contains(url) Then Return
        arry_download_success_url.Add(url)
    End Sub
    ''' <summary>
    ''' The counters only ever increase and are never reset; StartReport reads them as they stand at
    ''' that moment.
    ''' </summary>
    Private convert_error_count As Integer = 0
    Private convert_success_count As Integer = 0

    ''' <summary>
    ''' These encoded fields are overwritten on every StartReport call.
    ''' </summary>
    Private download_error_urls As String = ""
    Private download_success_urls As String = ""
    Private convert_error_count_base64 As String = ""
    Private convert_success_count_base64 As String = ""
    Private start_time As Date
    Private end_time As Date
    Private elapse_seconds As Long = 0
    Public Sub ConvertErrorCount_Add()
        convert_error_count += 1
    End Sub
    Public Sub ConvertSuccessCount_Add()
        convert_success_count += 1
    End Sub
    ''' <summary>
    ''' Product and version are encoded immediately, and start_time is taken here, so the elapsed
    ''' time covers the period from construction to the report.
    ''' </summary>
    Public Sub New(ByVal productName As String, ByVal productVersion As String)
        product = Tools.Base64.Encoder(productName)
        version = Tools.Base64.Encoder(productVersion)
        arry_download_error_url = New ArrayList
        arry_download_success_url = New ArrayList
        start_time = Now

    End Sub
    Private Function getOs() As String
        Dim osname As String = Environment.OSVersion.VersionString

        Try
            Dim sysFolder As String = Space(255)
            ' The 255-character buffer and its length are passed so the API has room to write the
            ' path; only the return value is used.
            Dim getFolder As Int32 = GetSystemWow64Directory(sysFolder, sysFolder.Length)
            If getFolder <> 0 Then
                osname += " 64bit"
            End If

        Catch ex As Exception

        End Try

        Return Tools.Base64.Encoder(osname)
    End Function
    ''' <summary>
    ''' //分步
    ''' 1.通过域名选择GarvoVia
    ''' 2.下载视频调用形参downloadvideo
    ''' 3.转换视频通过线程访问作为转换结果，成功加一
    ''' 4.生成报告，加密，访问服务器写数据库
    ''' </summary>
    ''' <param name="userEmail"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StartReport(ByVal userEmail As String) As Boolean
        Try
            Dim post_text As String
            Dim post_url As String
            post_url = "http://support.example/ProductInstall_V2.php"

            ' A null email is replaced with an empty string so the encoder always receives a
            ' string.
            If userEmail Is Nothing Then userEmail = ""
            email = Tools.Base64.Encoder(userEmail)
            end_time = Now
            ' CLng rounds the seconds to the nearest whole number, with halves going to the even
            ' value: 90.5 gives 90 and 91.5 gives 92.
            elapse_seconds = CLng((end_time - start_time).TotalSeconds)
            os = getOs()


            ' Current thread culture and installed UI culture joined by '#', for example
            ' "en-US#de-DE".
            language = Tools.Base64.Encoder(System.Threading.Thread.CurrentThread.CurrentCulture.Name & "#" & System.Globalization.CultureInfo.InstalledUICulture.Name)
            dotnet = Tools.Base64.Encoder(GetDotnet())


            hash = Tools.Base64.Encoder(getUID())


            download_error_urls = Tools.Base64.Encoder(get_error_urls())
            download_success_urls = Tools.Base64.Encoder(get_success_urls())
            convert_error_count_base64 = Tools.Base64.Encoder(convert_error_count)
            convert_success_count_base64 = Tools.Base64.Encoder(convert_success_count)
            Dim start_time_str As String = start_time.ToString("yyyy-MM-dd HH:mm:ss")
            Dim end_time_str As String = end_time.ToString("yyyy-MM-dd HH:mm:ss")

            ' There are 14 fields in a fixed order, and the receiver must split on '&' in this
            ' order. The success URLs come before the error URLs, and the conversion error count
            ' comes before the success count. Each URL list is already '&'-joined but is encoded
            ' again as a whole, so with standard Base64 output no field contains a bare '&'.
            post_text = product & "&" & version & "&" & os & "&" & dotnet & "&" & language & "&" & email & "&" & hash _
            & "&" & download_success_urls & "&" & download_error_urls & "&" & convert_error_count_base64 _
            & "&" & convert_success_count_base64 & "&" & Tools.Base64.Encoder(start_time_str) _
            & "&" & Tools.Base64.Encoder(end_time_str) & "&" & Tools.Base64.Encoder(elapse_seconds)
            ' The payload is encoded twice and sent as a single form field named content.
            post_text = "content=" & Tools.Base64.Encoder(Tools.Base64.Encoder(post_text))
            Dim req As System.Net.HttpWebRequest = CType(System.Net.HttpWebRequest.Create(post_url), System.Net.HttpWebRequest)
            ' Turning off Expect: 100-continue sends the body at once instead of waiting for an
            ' interim server reply.
            req.ServicePoint.Expect100Continue = False
            Dim res As System.Net.HttpWebResponse = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Dim tempStream As System.IO.Stream = Nothing
            '将URL编码后的字符串转化为字节
            Dim bys As Byte() = System.Text.Encoding.UTF8.GetBytes(post_text)
            '设置请求头
            With req
                ' Redirects are not followed, so a redirect response is read and compared itself
                ' instead of its target.
                .AllowAutoRedirect = False
                .Method = "POST"
                .UserAgent = "Zenvitor"
                .ContentType = "application/x-www-form-urlencoded"
                '获取或设置 Content-length 标头的值。
                .ContentLength = bys.Length
                .Proxy = Nothing
            End With

            '获得请求流
            tempStream = req.GetRequestStream()
            tempStream.Write(bys, 0, bys.Length)
            ' Closing the request stream finishes the body before GetResponse is called.
            tempStream.Close()
            Try
                ' Network failures and non-success status codes raise WebException and return
                ' False; any other exception reaches the outer Catch, which also returns False.
                res = CType(req.GetResponse(), System.Net.HttpWebResponse)
                sr = New System.IO.StreamReader(res.GetResponseStream(), Encoding.UTF8, True)
                Dim result As String
                result = sr.ReadToEnd
                ' The comparison is exact and case-sensitive, so a reply of "OK" or "ok" followed
                ' by a newline counts as failure.
                If result = "ok" Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As System.Net.WebException
                Return False
            Finally
                If Not sr Is Nothing Then
                    sr.Close()
                End If
            End Try

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Encodes each URL separately, appends '&amp;' after each, then trims the trailing '&amp;':
    ''' two URLs give "A&amp;B", and an empty list gives "".
    ''' </summary>
    Private Function get_error_urls() As String
        Dim ret As String = ""
        Dim url As String
        If Not arry_download_error_url Is Nothing Then
            For Each url In arry_download_error_url
                ret += Tools.Base64.Encoder(url) & "&"
            Next
            If Not ret = "" Then
                ret = ret.Trim("&"c)
            End If
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Same scheme as get_error_urls, applied to the success list.
    ''' </summary>
    Private Function get_success_urls() As String
        Dim ret As String = ""
        Dim url As String
        If Not arry_download_success_url Is Nothing Then
            For Each url In arry_download_success_url
                ret += Tools.Base64.Encoder(url) & "&"
            Next
            If Not ret = "" Then
                ret = ret.Trim("&"c)
            End If
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Lists folder names under the Framework directory next to the system folder that contain a
    ''' "v&lt;digit&gt;.&lt;digit&gt;" pattern, joined by '#'; for example, folders "v1.0" and
    ''' "v2.0x" give "v1.0#v2.0x". The match is unanchored, and an absent folder or an error leaves
    ''' whatever had been gathered so far.
    ''' </summary>
    Private Function GetDotnet() As String
        Dim dotnets As String() = Nothing

        Dim root As String = ""
        Dim net_path As String = ""
        Dim dir_temp As String = ""

        Dim ret As String = ""
        Try
            root = System.IO.Directory.GetParent(System.Environment.GetFolderPath(Environment.SpecialFolder.System)).FullName

            net_path = root & "\Microsoft.NET\Framework"
            If System.IO.Directory.Exists(net_path) Then
                dotnets = System.IO.Directory.GetDirectories(net_path)
                For Each dir_temp In dotnets
                    dir_temp = dir_temp.Substring(dir_temp.LastIndexOf("\") + 1).Trim
                    If System.Text.RegularExpressions.Regex.IsMatch(dir_temp, "[vV]\d\.\d\S*") Then
                        ret += dir_temp & " "
                    End If
                Next
                ret = ret.Trim.Replace(" ", "#")
            End If

        Catch ex As Exception

        End Try
        Return ret
    End Function
    ''' <summary>
    ''' Second binding with StringBuilder buffers, used by getUID's second call; its Boolean result
    ''' is ignored.
    ''' </summary>
    Private Class LIBWARP
        <System.Runtime.InteropServices.DllImport("Kernel32.dll", EntryPoint:="GetVolumeInformation")> _
        Friend Shared Function GetVolumeInformation(ByVal strRoot As String, _
        ByVal strVolumeName As System.Text.StringBuilder, _
        ByVal nSizeName As Integer, _
        ByRef serial As Integer, _
        ByRef maxComponentLength As Integer, _
        ByRef nFSOptions As Integer, _
        ByVal strFileSystemName As System.Text.StringBuilder, _
       ByVal nFSNameSize As Integer) As Boolean
        End Function
    End Class

    ''' <summary>
    ''' Builds a 20-character identifier from the system drive's volume data, queried twice through
    ''' different bindings, and returns a fixed string of nines on any exception.
    ''' </summary>
    Public Shared Function getUID() As String
        Try
            '第一部分硬盘序列号SN
            Dim VolumeName As [String] = New String(ChrW(0), 255)
            Dim FileSystemName As [String] = New String(ChrW(0), 255)
            Dim FSysFlags As Int32
            Dim serial As Long
            Dim mcl As Int32

            Dim drive As String = IO.Directory.GetDirectoryRoot(System.Environment.GetFolderPath(Environment.SpecialFolder.System))

            ' The return value is not checked; if the call fails, serial stays 0.
            GetVolumeInformation(drive, VolumeName, 256, serial, mcl, FSysFlags, FileSystemName, 256)


            Dim p1 As String = serial
            Dim VolumeName_Sb As New Text.StringBuilder(1024)
            Dim FileSystemName_Sb As New Text.StringBuilder(1024)
            Dim FileSystemFlags As Integer

            Dim DW5 As Integer  ' Max component length of file name or directory
            Dim SerNoStr As String
            ' Setup string variables
            Dim Ret As Integer
            Ret = VolumeName_Sb.Capacity
            DW5 = 0
            FileSystemFlags = 0
            ' The fourth argument is the serial parameter, so FileSystemFlags receives the volume
            ' serial. The same 1024-character capacity is passed as both buffer sizes.
            LIBWARP.GetVolumeInformation(drive, VolumeName_Sb, Ret, FileSystemFlags, DW5, DW5, FileSystemName_Sb, Ret)
            ' Produces lowercase hex text, for example 6699 becomes "1a2b"; a negative value gives
            ' eight two's-complement digits.
            SerNoStr = Convert.ToString(FileSystemFlags, 16)


            Dim tp As String = ""
            ' Replaces each hex character with its decimal character code, so "1a" becomes "4997".
            For i As Integer = 0 To SerNoStr.Length - 1
                tp &= Asc(SerNoStr.Substring(i, 1))
            Next

            ' The first serial and the digit string are concatenated and passed to Tools.Enc with
            ' 32.
            Dim enc_p1 As String = Tools.Enc(p1 & tp, 32)
            Dim st As String = ""


            ' The encrypted text is expanded in the same way, one decimal character code per
            ' character.
            For i As Integer = 0 To enc_p1.Length - 1
                st &= Asc(enc_p1.Substring(i, 1))
            Next

            ' If st has fewer than 20 characters, Substring throws and control goes to the Catch;
            ' a normal return is always exactly 20 digits.
            Dim st_20 As String = st.Substring(0, 20)
            If st_20 = "" Then st_20 = "88888888888888888888"

            Return st_20
        Catch ex As Exception
            ' The fixed fallback keeps the result 20 characters long even when the lookup fails.
            Return "99999999999999999999"
        End Try
    End Function

End Class
