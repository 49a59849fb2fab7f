''' <summary>
''' Fetches one page and pulls the address that follows flvPath= through the last "flv" on the line.
''' The title is read only when Func.from is FromType.Download. The address is URL-decoded before it
''' is stored, and failures go to errInfo.
''' </summary>
Module wunbuck

    Public Function getInfo(ByVal url As String) As VideoInfo
        Dim vInfo As New VideoInfo
        Try
            Dim result As String = EasyHttp.Send(url)
            If result = "" Then
                vInfo.errInfo = Func.ErrorMsg
                Return vInfo
            End If
            If result.StartsWith("Exception") Then
                vInfo.errInfo = result
                Return vInfo
            End If
            If Func.from = FromType.Download Then
                Dim title As String = Tools.getTitle(result)
                If title <> "" Then
                    vInfo.Title = title
                End If
            End If

            ' The greedy ".*" runs to the last "flv" on the line, so extra text may be included.
            ' Tools.getUrl then extracts the address from it.
            Dim re As String = "flvPath=http://.*flv"
            Dim video As String = Tools.regGet(result, re, True)
            If video <> "" Then
                video = Tools.getUrl(video)
            End If
            If video <> "" Then
                ' The address is decoded before it is stored, so any percent-encoded characters in
                ' the flvPath value become plain characters.
                vInfo.urlVideo = Tools.UrlDecode(video)
                Return vInfo
            End If
            vInfo.errInfo = Func.ErrorMsg
            Return vInfo
        Catch ex As Exception
            vInfo.errInfo = "Excepion:" & ex.Message
            Return vInfo
        End Try
    End Function

End Module
