''' <summary>
''' Holds shared settings and helpers for one site: a sample url, a login page address, a login
''' window size and a marker string. It also has a parser that pulls the video address from page
''' html. A shared Hashtable, created on first use, caches page html by url.
''' </summary>
Public Class safaribooksonline
    Public Class info
        Public Shared ReadOnly Property exampleUrl As String
            Get
                Return "http://my.safaribooksonline.com/9780768690729"
            End Get
        End Property
        Public Shared Property loginUrl As String = "https://ssl.safaribooksonline.com/login"
        Public Shared ReadOnly Property loginWindowSize As Size
            Get
                Return New Size(820, 450)
            End Get
        End Property


        Public Shared Property loggedinSuccessFlag As String = "logout"


        Public Shared Function getContentUrlFromUrl(url As String)
            Return url
        End Function

        Public Shared Function getVideoUrlFromHtml(html As String) As String
            ' Three nested matches narrow the html to the quoted value of flashtocdiv_content; the
            ' quotes are removed and entities decoded, so "flashtocdiv_content" value="a&amp;b"
            ' gives a&b.
            html = Tools.regGet(Tools.regGet(Tools.regGet(html, """flashtocdiv_content""\s+value="".*?""", True), "value="".*?""", True), """.*?""", True).Replace("""", "").Trim

            html = Tools.HtmlDecode(html)

            Return html

        End Function
        Public Shared Property ht As Hashtable = Nothing
        Public Shared Property isLoggedIn As Boolean = False

        ''' <summary>
        ''' An existing entry is removed first because Hashtable.Add throws on a duplicate key, so
        ''' the newest html replaces it.
        ''' </summary>
        Public Shared Sub addHashTable(url As String, html As String)
            If ht Is Nothing Then
                ht = New Hashtable
            End If

            If ht.ContainsKey(url) Then
                ht.Remove(url)
            End If
            ht.Add(url, html)
        End Sub

        ''' <summary>
        ''' Returns an empty string when the table hasn't been created or the url isn't cached.
        ''' </summary>
        Public Shared Function getHtmlFromHashTable(url As String) As String

            If ht IsNot Nothing Then
                If ht.ContainsKey(url) Then
                    Return ht.Item(url)
                End If
            End If
            Return ""
        End Function

    End Class
End Class
