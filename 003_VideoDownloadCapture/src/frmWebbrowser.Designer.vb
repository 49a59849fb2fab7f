<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebbrowser
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.wbStatusText = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.adrBar = New System.Windows.Forms.ToolStrip()
        Me.btnBackward = New System.Windows.Forms.ToolStripButton()
        Me.btnForward = New System.Windows.Forms.ToolStripButton()
        Me.txtURL = New System.Windows.Forms.ToolStripComboBox()
        Me.btnGo = New System.Windows.Forms.ToolStripButton()
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnClearCache = New System.Windows.Forms.ToolStripButton()
        Me.btnViewCache = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSupport = New System.Windows.Forms.ToolStripButton()
        Me.closeTabContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.closeTabToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.duplicateTabToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.wb = New System.Windows.Forms.WebBrowser()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.adrBar.SuspendLayout()
        Me.closeTabContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.wbStatusText})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 576)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(842, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'wbStatusText
        '
        Me.wbStatusText.Name = "wbStatusText"
        Me.wbStatusText.Size = New System.Drawing.Size(39, 17)
        Me.wbStatusText.Text = "Ready"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.adrBar)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(842, 29)
        Me.Panel1.TabIndex = 0
        '
        'adrBar
        '
        Me.adrBar.AllowItemReorder = True
        Me.adrBar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.adrBar.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.adrBar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBackward, Me.btnForward, Me.txtURL, Me.btnGo, Me.btnRefresh, Me.btnStop, Me.ToolStripSeparator1, Me.btnClearCache, Me.btnViewCache, Me.ToolStripSeparator2, Me.btnSupport})
        Me.adrBar.Location = New System.Drawing.Point(0, 0)
        Me.adrBar.Name = "adrBar"
        Me.adrBar.Size = New System.Drawing.Size(842, 25)
        Me.adrBar.Stretch = True
        Me.adrBar.TabIndex = 6
        Me.adrBar.Text = "toolStrip1"
        '
        'btnBackward
        '
        Me.btnBackward.Enabled = False
        Me.btnBackward.Image = My.Resources.Resources.back
        Me.btnBackward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBackward.Name = "btnBackward"
        Me.btnBackward.Size = New System.Drawing.Size(49, 22)
        Me.btnBackward.Text = "Back"
        '
        'btnForward
        '
        Me.btnForward.Enabled = False
        Me.btnForward.Image = My.Resources.Resources.forward
        Me.btnForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnForward.Name = "btnForward"
        Me.btnForward.Size = New System.Drawing.Size(47, 22)
        Me.btnForward.Text = "Fwd"
        '
        'txtURL
        '
        Me.txtURL.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.txtURL.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.AllUrl
        Me.txtURL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtURL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.txtURL.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtURL.IntegralHeight = False
        Me.txtURL.Name = "txtURL"
        Me.txtURL.Size = New System.Drawing.Size(520, 25)
        '
        'btnGo
        '
        Me.btnGo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGo.ForeColor = System.Drawing.Color.Blue
        Me.btnGo.Image = My.Resources.Resources.webbrowser_go
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.btnGo.Size = New System.Drawing.Size(52, 22)
        Me.btnGo.Text = "Go"
        '
        'btnRefresh
        '
        Me.btnRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRefresh.Image = My.Resources.Resources.arrow_refresh
        Me.btnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(23, 22)
        Me.btnRefresh.Text = "Refresh"
        '
        'btnStop
        '
        Me.btnStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnStop.Image = My.Resources.Resources.button_cancel
        Me.btnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(23, 22)
        Me.btnStop.Text = "Stop"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnClearCache
        '
        Me.btnClearCache.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnClearCache.Image = My.Resources.Resources.clear_ie_cache
        Me.btnClearCache.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnClearCache.Name = "btnClearCache"
        Me.btnClearCache.Size = New System.Drawing.Size(23, 22)
        Me.btnClearCache.Text = "Clear IE Cache"
        '
        'btnViewCache
        '
        Me.btnViewCache.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnViewCache.Image = My.Resources.Resources.view_ie_cache
        Me.btnViewCache.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnViewCache.Name = "btnViewCache"
        Me.btnViewCache.Size = New System.Drawing.Size(23, 22)
        Me.btnViewCache.Text = "View IE Cache"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnSupport
        '
        Me.btnSupport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSupport.Image = My.Resources.Resources.support
        Me.btnSupport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSupport.Name = "btnSupport"
        Me.btnSupport.Size = New System.Drawing.Size(23, 22)
        Me.btnSupport.Text = "Help"
        '
        'closeTabContext
        '
        Me.closeTabContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.closeTabToolStripMenuItem1, Me.duplicateTabToolStripMenuItem1})
        Me.closeTabContext.Name = "contextMenuStrip1"
        Me.closeTabContext.Size = New System.Drawing.Size(193, 48)
        '
        'closeTabToolStripMenuItem1
        '
        Me.closeTabToolStripMenuItem1.Name = "closeTabToolStripMenuItem1"
        Me.closeTabToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.closeTabToolStripMenuItem1.Size = New System.Drawing.Size(192, 22)
        Me.closeTabToolStripMenuItem1.Text = "CloseTab"
        '
        'duplicateTabToolStripMenuItem1
        '
        Me.duplicateTabToolStripMenuItem1.Name = "duplicateTabToolStripMenuItem1"
        Me.duplicateTabToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.duplicateTabToolStripMenuItem1.Size = New System.Drawing.Size(192, 22)
        Me.duplicateTabToolStripMenuItem1.Text = "Duplicate Tab "
        '
        'wb
        '
        Me.wb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wb.Location = New System.Drawing.Point(0, 29)
        Me.wb.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wb.Name = "wb"
        Me.wb.ScriptErrorsSuppressed = True
        Me.wb.Size = New System.Drawing.Size(842, 547)
        Me.wb.TabIndex = 2
        '
        'frmWebbrowser
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(842, 598)
        Me.Controls.Add(Me.wb)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(850, 625)
        Me.Name = "frmWebbrowser"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Web Browser"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.adrBar.ResumeLayout(False)
        Me.adrBar.PerformLayout()
        Me.closeTabContext.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents wbStatusText As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents adrBar As System.Windows.Forms.ToolStrip
    Private WithEvents btnBackward As System.Windows.Forms.ToolStripButton
    Private WithEvents btnForward As System.Windows.Forms.ToolStripButton
    Private WithEvents txtURL As System.Windows.Forms.ToolStripComboBox
    Private WithEvents btnGo As System.Windows.Forms.ToolStripButton
    Private WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Private WithEvents btnStop As System.Windows.Forms.ToolStripButton
    Private WithEvents closeTabContext As System.Windows.Forms.ContextMenuStrip
    Private WithEvents closeTabToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents duplicateTabToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents wb As System.Windows.Forms.WebBrowser
    Friend WithEvents btnSupport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnClearCache As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnViewCache As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
End Class
