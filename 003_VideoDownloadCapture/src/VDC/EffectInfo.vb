Namespace VDC

    ''' <summary>
    ''' Effect info
    ''' </summary>
    ''' <remarks></remarks>
    Public Class EffectInfo

        ''' <summary>
        ''' A new instance is neutral: effects off and every value, including the audio delay, at
        ''' zero.
        ''' </summary>
        Public Sub New()
            Me.Enabled = False
            Me.Contrast = 0
            Me.Brightness = 0
            Me.Saturation = 0
            Me.AudioDelay = 0
        End Sub

        ''' <summary>
        ''' If effect is Enabled
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Enabled() As Boolean

        ''' <summary>
        ''' Value of contrast
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Contrast() As Double

        ''' <summary>
        ''' Value of brightness
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Brightness() As Double

        ''' <summary>
        ''' Value of saturation
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Saturation() As Double

        ''' <summary>
        ''' Stored beside the picture values; this class applies no range or unit check to any of
        ''' them.
        ''' </summary>
        Public Property AudioDelay() As Double

    End Class

End Namespace
