''' <summary>
''' Values shared by every site parser.
''' </summary>
Friend Module Func
    ''' <summary>
    ''' The text a parser puts into VideoInfo.errInfo when it finds no video on the page.
    ''' </summary>
    Public ErrorMsg As String = "Could not get the video address from this page."

    ''' <summary>
    ''' What the result is wanted for; parsers take the title and thumbnail only for a download.
    ''' Nothing sets it, so it stays Download.
    ''' </summary>
    Public from As FromType = FromType.Download
End Module
