''' <summary>
''' Values rise from 0 to 3 in order, from Unregister up to pro.
''' </summary>
Public Enum AppVersionType
    ''' <summary>
    ''' 未注册
    ''' </summary>
    Unregister

    ''' <summary>
    ''' Lite版
    ''' </summary>
    lite

    ''' <summary>
    ''' 标准版
    ''' </summary>
    std

    ''' <summary>
    ''' 专业版
    ''' </summary>
    pro
End Enum
