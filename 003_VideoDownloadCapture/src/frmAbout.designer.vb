<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
    Inherits System.Windows.Forms.Form

    'Form Overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblWeb = New System.Windows.Forms.LinkLabel
        Me.lblRegInfo = New System.Windows.Forms.Label
        Me.lblAppName = New System.Windows.Forms.Label
        Me.lblAppCopyright = New System.Windows.Forms.Label
        Me.lblRegVersion = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblWeb
        '
        Me.lblWeb.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lblWeb.AutoSize = True
        Me.lblWeb.BackColor = System.Drawing.Color.Transparent
        Me.lblWeb.LinkColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(162, Byte), Integer))
        Me.lblWeb.Location = New System.Drawing.Point(329, 214)
        Me.lblWeb.Name = "lblWeb"
        Me.lblWeb.Size = New System.Drawing.Size(207, 13)
        Me.lblWeb.TabIndex = 10
        Me.lblWeb.TabStop = True
        Me.lblWeb.Text = "http://www.app-site.example"
        '
        'lblRegInfo
        '
        Me.lblRegInfo.AutoSize = True
        Me.lblRegInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblRegInfo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblRegInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblRegInfo.Location = New System.Drawing.Point(198, 181)
        Me.lblRegInfo.Name = "lblRegInfo"
        Me.lblRegInfo.Size = New System.Drawing.Size(52, 13)
        Me.lblRegInfo.TabIndex = 9
        Me.lblRegInfo.Text = "RegInfo"
        '
        'lblAppName
        '
        Me.lblAppName.AutoSize = True
        Me.lblAppName.BackColor = System.Drawing.Color.Transparent
        Me.lblAppName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblAppName.Location = New System.Drawing.Point(198, 133)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(246, 13)
        Me.lblAppName.TabIndex = 7
        Me.lblAppName.Text = "Video Download Capture V1.0.1 (Build 2008.7.10)"
        '
        'lblAppCopyright
        '
        Me.lblAppCopyright.AutoEllipsis = True
        Me.lblAppCopyright.AutoSize = True
        Me.lblAppCopyright.BackColor = System.Drawing.Color.Transparent
        Me.lblAppCopyright.ForeColor = System.Drawing.Color.FromArgb(CType(CType(9, Byte), Integer), CType(CType(61, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblAppCopyright.Location = New System.Drawing.Point(198, 157)
        Me.lblAppCopyright.Name = "lblAppCopyright"
        Me.lblAppCopyright.Size = New System.Drawing.Size(284, 13)
        Me.lblAppCopyright.TabIndex = 8
        Me.lblAppCopyright.Text = "Copyright(c) 2007 - 2012 Zenvitor.All Rights Reserved"
        '
        'lblRegVersion
        '
        Me.lblRegVersion.AutoSize = True
        Me.lblRegVersion.BackColor = System.Drawing.Color.Transparent
        Me.lblRegVersion.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblRegVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(137, Byte), Integer), CType(CType(28, Byte), Integer), CType(CType(2, Byte), Integer))
        Me.lblRegVersion.Location = New System.Drawing.Point(198, 196)
        Me.lblRegVersion.Name = "lblRegVersion"
        Me.lblRegVersion.Size = New System.Drawing.Size(84, 13)
        Me.lblRegVersion.TabIndex = 11
        Me.lblRegVersion.Text = "lblRegVersion"
        '
        'frmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.VideoDownloadCapture.My.Resources.Resources.about
        Me.ClientSize = New System.Drawing.Size(549, 245)
        Me.Controls.Add(Me.lblRegVersion)
        Me.Controls.Add(Me.lblWeb)
        Me.Controls.Add(Me.lblRegInfo)
        Me.Controls.Add(Me.lblAppName)
        Me.Controls.Add(Me.lblAppCopyright)
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmAbout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmAbout"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRegInfo As System.Windows.Forms.Label
    Friend WithEvents lblAppName As System.Windows.Forms.Label
    Friend WithEvents lblAppCopyright As System.Windows.Forms.Label
    Friend WithEvents lblRegVersion As System.Windows.Forms.Label
End Class
