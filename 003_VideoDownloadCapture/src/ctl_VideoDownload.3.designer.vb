Partial Class ctl_VideoDownload
    Inherits System.Windows.Forms.UserControl

End Class
