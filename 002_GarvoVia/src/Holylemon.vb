' Resolves a video page to a wmv address. In download mode it also sets a title taken from the URL
' itself and an optional thumbnail found in the page. A single GET feeds everything. An empty
' response reports ErrorMsg, a response starting with Exception is passed through as errInfo, and
' any thrown error becomes errInfo with its message appended.
Imports System.Windows.Forms
Module Holylemon
    Public Function GetInfo(url As String) As VideoInfo
        Dim vi As New VideoInfo
        Try
            Dim Html As String = EasyHttp.Send(url, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
            If Html = "" Then
                vi.errInfo = ErrorMsg
                Return vi
            End If
            If Html.StartsWith("Exception") Then
                vi.errInfo = Html
                Return vi
            End If
            'Title
            If from = FromType.Download Then

                ' The title is the last path segment without its extension and without anything
                ' after the last double dash. For example, clip-name--42.html becomes
                ' clip-name--42 and then clip-name. RemoveInvalidChars runs only when a double
                ' dash is present.
                Dim title As String = url.Substring(url.LastIndexOf("/") + 1)
                If title <> "" Then
                    If title.Contains(".") Then title = title.Substring(0, title.LastIndexOf("."))
                    If title.Contains("--") Then
                        title = RemoveInvalidChars(title.Substring(0, title.LastIndexOf("--")))
                    End If
                    vi.Title = title
                End If
                If ShowImage Then
                    ' The quoted src value just before border= is matched. Quotes and border= are
                    ' stripped, and the text after the first = is kept as the image address.
                    Dim ImageUrl As String = regGet(Html, "src='http.*jpg'.border=", True).Replace("'", "").Replace("border=", "")
                    If ImageUrl <> "" Then
                        ImageUrl = ImageUrl.Substring(ImageUrl.IndexOf("=") + 1).Trim()
                        vi.urlImage = ImageUrl
                        vi.Image = GetImage(ImageUrl)
                    End If
                End If
                
            End If

            'Video
            Dim VideoUrl As String = ""
            VideoUrl = regGet(Html, "http.*wmv", True)

            If VideoUrl <> "" Then
                ' ExtName is set to wmv only on the success path, where a wmv address was found.
                vi.ExtName = "wmv"
                vi.urlVideo = VideoUrl.Trim()
                Return vi
            Else
                vi.errInfo = ErrorMsg
                Return vi
            End If
        Catch ex As Exception
            vi.errInfo = "Excepion:" + ex.Message
            Return vi
        End Try
    End Function
End Module
