' Holds contrast, brightness, saturation and audio-delay values with an Enabled switch, all
' starting at zero or off.
Namespace Zenvitor
Public Class EffectInfo
    Public Property Enabled() As Boolean = False
    Public Property Contrast() As Double = 0.0
    Public Property Brightness() As Double = 0.0
    Public Property Saturation() As Double = 0.0
    Public Property AudioDelay() As Double = 0.0
End Class
End Namespace
