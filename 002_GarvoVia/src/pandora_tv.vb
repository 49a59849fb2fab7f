' Returns a VideoInfo marked as flv whose urlVideo is the address getUrl finds in the fetched
' page. Any exception yields Nothing instead of a VideoInfo with errInfo.
Imports GarvoVia.EasyHttp
Imports GarvoVia.Tools

Public Class pandora_tv
    Shared Function GetInfo(ByVal url As String) As VideoInfo
        '        'http://www.pandora.tv/viewPlayer.pv?playerWidth=423&playerHeight=238&vid=26167394&curCateCode=00&uid=temp2000&playMode=embed'
        Try
            Dim vInfo As New VideoInfo
            vInfo.ExtName = "flv"
            Dim html As String
            html = Send(url)
            'http://flvs.pandora.tv/pandora/MT_711/26167394.flv?ts=130834955856800000&v02=&hmac=84760773ebc2e6c32f39778c42ea7967

            vInfo.urlVideo = getUrl(html)
            Return vInfo
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class
