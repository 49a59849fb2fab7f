Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The images in Resources.resx (the share icons; each is a blank placeholder).
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GarvoVia.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property share_stumbleupon__32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_stumbleupon__32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_delete_normal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_delete_normal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_delete_hover() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_delete_hover", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_pinit_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_pinit_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_linkin_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_linkin_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_facebook_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_facebook_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_twitter_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_twitter_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property share_google_plus_32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("share_google_plus_32", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
