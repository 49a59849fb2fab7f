Namespace Converter
    ''' <summary>
    ''' The conversion profiles (output formats) and their presets. The built-in ones are read from
    ''' profiles.xml next to the program; the custom presets are kept in CustomPresets.xml beside the
    ''' user's settings and added to their profiles at load.
    ''' </summary>
    Public Class Profile

        ''' <summary>An output format: its choices for the preset editor and its presets.</summary>
        Public Class ProfileInfo
            <Xml.Serialization.XmlAttribute> Public Format As String
            <Xml.Serialization.XmlAttribute> Public Extension As String
            Public VideoInfo As New VideoInfo
            ''' <summary>One entry per audio codec the format offers.</summary>
            <Xml.Serialization.XmlElement("AudioInfo")> Public AudioInfo() As AudioInfo
            <Xml.Serialization.XmlElement("Preset")> Public Preset() As Preset
        End Class

        ''' <summary>Comma-separated choices; sizes are "W x H", plus Original and Custom.</summary>
        Public Class VideoInfo
            <Xml.Serialization.XmlAttribute> Public FrameSize As String = "Original"
            <Xml.Serialization.XmlAttribute> Public Codec As String = ""
            <Xml.Serialization.XmlAttribute> Public FrameRate As String = "Auto"
            <Xml.Serialization.XmlAttribute> Public BitRate As String = "Auto"
        End Class

        Public Class AudioInfo
            <Xml.Serialization.XmlAttribute> Public Codec As String
            <Xml.Serialization.XmlAttribute> Public Channels As String
            <Xml.Serialization.XmlAttribute> Public SampleRate As String
            <Xml.Serialization.XmlAttribute> Public BitRate As String
        End Class

        ''' <summary>
        ''' One set of output options. A size of 0 x 0 keeps the source size; rates are numbers or
        ''' "Auto" (the tool's default).
        ''' </summary>
        Public Class Preset
            <Xml.Serialization.XmlAttribute> Public PresetName As String = ""
            <Xml.Serialization.XmlAttribute> Public Extension As String
            <Xml.Serialization.XmlAttribute> Public ImageName As String = "custom"
            <Xml.Serialization.XmlAttribute> Public isCustom As Boolean
            <Xml.Serialization.XmlAttribute> Public VideoWidth As Integer
            <Xml.Serialization.XmlAttribute> Public VideoHeight As Integer
            <Xml.Serialization.XmlAttribute> Public VideoCodec As String = ""
            <Xml.Serialization.XmlAttribute> Public VideoFrameRate As String = "Auto"
            <Xml.Serialization.XmlAttribute> Public VideoBitRate As String = "Auto"
            <Xml.Serialization.XmlAttribute> Public AudioEnable As Boolean = True
            <Xml.Serialization.XmlAttribute> Public AudioCodec As String = ""
            <Xml.Serialization.XmlAttribute> Public AudioChannels As String = "Auto"
            <Xml.Serialization.XmlAttribute> Public AudioSimpleRate As String = "Auto"
            <Xml.Serialization.XmlAttribute> Public AudioBitRate As String = "Auto"
            <Xml.Serialization.XmlAttribute> Public dvdCreateForder As Boolean
            <Xml.Serialization.XmlAttribute> Public dvdCreateISO As Boolean
        End Class

        Public Shared ReadOnly Property fileProfiles As String
            Get
                Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "profiles.xml")
            End Get
        End Property
        Public Shared ReadOnly Property fileCustomPresets As String
            Get
                Return IO.Path.Combine(Config.UserAppDataPath, "CustomPresets.xml")
            End Get
        End Property

        Private Shared ReadOnly serializer As New Xml.Serialization.XmlSerializer(GetType(ProfileInfo()), New Xml.Serialization.XmlRootAttribute("Profiles"))

        ''' <summary>Reads the built-in profiles and adds the saved custom presets to them.</summary>
        Public Shared Function Load() As ProfileInfo()
            Dim profiles() As ProfileInfo
            Using r = IO.File.OpenRead(fileProfiles)
                profiles = CType(serializer.Deserialize(r), ProfileInfo())
            End Using
            If IO.File.Exists(fileCustomPresets) Then
                Using r = IO.File.OpenRead(fileCustomPresets)
                    For Each saved As ProfileInfo In CType(serializer.Deserialize(r), ProfileInfo())
                        Dim p = profiles.FirstOrDefault(Function(x) x.Format = saved.Format)
                        If p IsNot Nothing AndAlso saved.Preset IsNot Nothing Then p.Preset = If(p.Preset, {}).Concat(saved.Preset).ToArray
                    Next
                End Using
            End If
            Return profiles
        End Function

        ''' <summary>Writes the custom presets of Func.ProfileConvert, by format, to fileCustomPresets.</summary>
        Public Shared Sub SaveCustomPreset()
            Try
                Dim saved = (From p In Func.ProfileConvert
                             Select New ProfileInfo With {.Format = p.Format, .Extension = p.Extension, .VideoInfo = Nothing,
                                                          .Preset = If(p.Preset, {}).Where(Function(x) x.isCustom).ToArray}).ToArray
                IO.Directory.CreateDirectory(Config.UserAppDataPath)
                Using w = IO.File.Create(fileCustomPresets)
                    serializer.Serialize(w, saved)
                End Using
            Catch ex As Exception
                log(ex.ToString, True)
            End Try
        End Sub

        ''' <summary>The small icon of a format, e.g. "MP4" gives profile_small_mp4.</summary>
        Public Shared Function GetProfileImage(ByVal format As String) As Image
            Return CType(My.Resources.ResourceManager.GetObject("profile_small_" & format.ToLower), Image)
        End Function

        ''' <summary>The picture of a preset, e.g. "iphone" gives profile_iphone.</summary>
        Public Shared Function GetPresetImage(ByVal imageName As String) As Image
            Return CType(My.Resources.ResourceManager.GetObject("profile_" & imageName), Image)
        End Function

        ''' <summary>A number written in the data file ("5.1", "29.97") as a number of the local culture.</summary>
        Public Shared Function correctNumberFromEnglishNumber(ByVal s As String) As Double
            Return Double.Parse(s, Globalization.CultureInfo.InvariantCulture)
        End Function

    End Class
End Namespace
