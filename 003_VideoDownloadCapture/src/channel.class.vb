' Builds the shared Channels array from the embedded video_channels.xml, with one clsChannels per
' /Zenvitor/item node. Each entry takes its title, url and source site from the node's attributes.
' The html and searchItems fields are left for other code to fill.
Imports System.Xml
Public Class VideoChannels
    Public Shared Property Channels As clsChannels()

    Class clsChannels
        Public Property title As String = ""
        Public Property from As website = website.youtube
        Public Property url As String = ""
        Public Property html As String = ""
        Public Property searchItems As GarvoVia.SearchInfo()
    End Class

    Enum website
        redtube
        youtube
    End Enum

    ''' <summary>
    ''' Each /Zenvitor/item in the embedded video_channels.xml must carry title, url and from
    ''' attributes.
    ''' </summary>
    Public Shared Sub initChannels()
        Dim xmlChannels As New XmlDocument
        xmlChannels.Load(GetResource("video_channels.xml"))
        Dim catitems As XmlNodeList = xmlChannels.SelectNodes("/Zenvitor/item")
        Dim itemscount As Integer = catitems.Count - 1
        For i As Integer = 0 To itemscount
            ' The array grows by one slot per node and ends sized to the node count. With no nodes
            ' the loop never runs and Channels keeps its earlier value.
            ReDim Preserve Channels(i)
            Channels(i) = New clsChannels
            With Channels(i)
                .title = catitems.Item(i).Attributes("title").Value.Trim
                .url = catitems.Item(i).Attributes("url").Value.Trim
                ' A from value other than the two listed keeps the default, youtube.
                Select Case catitems.Item(i).Attributes("from").Value.Trim
                    Case "youtube"
                        .from = website.youtube
                    Case "redtube"
                        .from = website.redtube
                End Select
            End With
        Next
    End Sub

End Class
