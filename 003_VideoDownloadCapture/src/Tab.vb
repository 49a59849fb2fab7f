''' <summary>
''' 选项卡的Name
''' </summary>
Public Enum Tab
    ''' <summary>
    ''' Download is 0, Convert 1 and Record 2, in declaration order.
    ''' </summary>
    Download
    Convert
    Record
End Enum
