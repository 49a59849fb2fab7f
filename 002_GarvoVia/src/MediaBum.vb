''' <summary>
''' Returns a VideoInfo for a page whose flv address may sit either in the page itself or in an XML
''' file the page points to. When a Content=/xml/... reference is present, that XML is fetched from
''' the site's host and replaces Html for the final flv search. Otherwise the original page is
''' searched directly. In download mode the title comes from the URL's file name and the thumbnail
''' from the first jpg address in the page.
''' </summary>
Module MediaBum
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

            If from = FromType.Download Then
                Dim title As String = url.Substring(url.LastIndexOf("/") + 1)
                ' A dot is required so the extension can be cut; for example, clip_name.html gives
                ' clip_name. A segment without a dot leaves the title unset.
                If title <> "" And title.Contains(".") Then
                    title = title.Substring(0, title.LastIndexOf(".")).Trim()
                    vi.Title = title
                End If

                If ShowImage Then
                    Dim ImageUrl As String = regGet(Html, "http.*jpg", True)
                    If ImageUrl <> "" Then
                        vi.urlImage = ImageUrl
                        vi.Image = GetImage(ImageUrl)
                    End If
                End If
               
            End If
            Dim VideoUrl As String = ""

            ' The reference ends with a quote, which is part of the match and is then removed
            ' together with all other quotes.
            Dim xml As String = regGet(Html, "Content=/xml/.*xml""", True).Replace("""", "")
            Dim head As String = "http://www.mediabum.com"
            If xml <> "" Then

                xml = xml.Substring(xml.IndexOf("=") + 1)
                head = head + xml
                Html = EasyHttp.Send(head, "", EasyHttp.HTTPMethod.GET, "", Nothing, "", "", "application/x-www-form-urlencoded")
                If Html = "" Then
                    vi.errInfo = ErrorMsg
                    Return vi
                End If
                If Html.StartsWith("Exception") Then
                    vi.errInfo = Html
                    Return vi
                End If
            End If
            ' At this point Html is either the XML response or, when there was no reference, the
            ' original page.
            VideoUrl = regGet(Html, "http.*flv", True)
            If VideoUrl <> "" Then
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
