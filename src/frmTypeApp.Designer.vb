<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTypeApp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTypeApp))
        Me.wbMainApp = New System.Windows.Forms.WebBrowser
        Me.panTitle = New System.Windows.Forms.Panel
        Me.pbIco = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.btnMin = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.trimRightUpper = New System.Windows.Forms.Panel
        Me.trimTop = New System.Windows.Forms.Panel
        Me.trimLeftUpper = New System.Windows.Forms.Panel
        Me.trimLeft = New System.Windows.Forms.Panel
        Me.trimRight = New System.Windows.Forms.Panel
        Me.trimBottom = New System.Windows.Forms.Panel
        Me.cmsDefault = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinimizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MaximizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparatorOne = New System.Windows.Forms.ToolStripSeparator
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.panTitle.SuspendLayout()
        CType(Me.pbIco, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDefault.SuspendLayout()
        Me.SuspendLayout()
        '
        'wbMainApp
        '
        Me.wbMainApp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbMainApp.IsWebBrowserContextMenuEnabled = False
        Me.wbMainApp.Location = New System.Drawing.Point(1, 21)
        Me.wbMainApp.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbMainApp.Name = "wbMainApp"
        Me.wbMainApp.ScriptErrorsSuppressed = True
        Me.wbMainApp.ScrollBarsEnabled = False
        Me.wbMainApp.Size = New System.Drawing.Size(790, 544)
        Me.wbMainApp.TabIndex = 0
        Me.wbMainApp.Url = New System.Uri("about:blank", System.UriKind.Absolute)
        Me.wbMainApp.WebBrowserShortcutsEnabled = False
        '
        'panTitle
        '
        Me.panTitle.BackColor = System.Drawing.Color.Silver
        Me.panTitle.Controls.Add(Me.pbIco)
        Me.panTitle.Controls.Add(Me.lblTitle)
        Me.panTitle.Controls.Add(Me.btnMin)
        Me.panTitle.Controls.Add(Me.btnClose)
        Me.panTitle.Controls.Add(Me.trimRightUpper)
        Me.panTitle.Controls.Add(Me.trimTop)
        Me.panTitle.Controls.Add(Me.trimLeftUpper)
        Me.panTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTitle.Location = New System.Drawing.Point(0, 0)
        Me.panTitle.Name = "panTitle"
        Me.panTitle.Size = New System.Drawing.Size(792, 21)
        Me.panTitle.TabIndex = 1
        '
        'pbIco
        '
        Me.pbIco.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbIco.Location = New System.Drawing.Point(4, 3)
        Me.pbIco.Name = "pbIco"
        Me.pbIco.Size = New System.Drawing.Size(16, 16)
        Me.pbIco.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbIco.TabIndex = 8
        Me.pbIco.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Location = New System.Drawing.Point(23, 4)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(16, 13)
        Me.lblTitle.TabIndex = 7
        Me.lblTitle.Text = "---"
        '
        'btnMin
        '
        Me.btnMin.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnMin.BackgroundImage = CType(resources.GetObject("btnMin.BackgroundImage"), System.Drawing.Image)
        Me.btnMin.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnMin.FlatAppearance.BorderSize = 0
        Me.btnMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMin.Location = New System.Drawing.Point(757, 2)
        Me.btnMin.Name = "btnMin"
        Me.btnMin.Size = New System.Drawing.Size(16, 18)
        Me.btnMin.TabIndex = 6
        Me.btnMin.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnClose.FlatAppearance.BorderSize = 0
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Location = New System.Drawing.Point(774, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(16, 18)
        Me.btnClose.TabIndex = 6
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'trimRightUpper
        '
        Me.trimRightUpper.BackColor = System.Drawing.Color.Black
        Me.trimRightUpper.Dock = System.Windows.Forms.DockStyle.Right
        Me.trimRightUpper.Location = New System.Drawing.Point(791, 1)
        Me.trimRightUpper.Name = "trimRightUpper"
        Me.trimRightUpper.Size = New System.Drawing.Size(1, 20)
        Me.trimRightUpper.TabIndex = 5
        '
        'trimTop
        '
        Me.trimTop.BackColor = System.Drawing.Color.Black
        Me.trimTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.trimTop.Location = New System.Drawing.Point(1, 0)
        Me.trimTop.Name = "trimTop"
        Me.trimTop.Size = New System.Drawing.Size(791, 1)
        Me.trimTop.TabIndex = 4
        '
        'trimLeftUpper
        '
        Me.trimLeftUpper.BackColor = System.Drawing.Color.Black
        Me.trimLeftUpper.Dock = System.Windows.Forms.DockStyle.Left
        Me.trimLeftUpper.Location = New System.Drawing.Point(0, 0)
        Me.trimLeftUpper.Name = "trimLeftUpper"
        Me.trimLeftUpper.Size = New System.Drawing.Size(1, 21)
        Me.trimLeftUpper.TabIndex = 3
        '
        'trimLeft
        '
        Me.trimLeft.BackColor = System.Drawing.Color.Black
        Me.trimLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.trimLeft.Location = New System.Drawing.Point(0, 21)
        Me.trimLeft.Name = "trimLeft"
        Me.trimLeft.Size = New System.Drawing.Size(1, 545)
        Me.trimLeft.TabIndex = 2
        '
        'trimRight
        '
        Me.trimRight.BackColor = System.Drawing.Color.Black
        Me.trimRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.trimRight.Location = New System.Drawing.Point(791, 21)
        Me.trimRight.Name = "trimRight"
        Me.trimRight.Size = New System.Drawing.Size(1, 545)
        Me.trimRight.TabIndex = 4
        '
        'trimBottom
        '
        Me.trimBottom.BackColor = System.Drawing.Color.Black
        Me.trimBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.trimBottom.Location = New System.Drawing.Point(1, 565)
        Me.trimBottom.Name = "trimBottom"
        Me.trimBottom.Size = New System.Drawing.Size(790, 1)
        Me.trimBottom.TabIndex = 5
        '
        'cmsDefault
        '
        Me.cmsDefault.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RestoreToolStripMenuItem, Me.MoveToolStripMenuItem, Me.SizeToolStripMenuItem, Me.MinimizeToolStripMenuItem, Me.MaximizeToolStripMenuItem, Me.ToolStripSeparatorOne, Me.CloseToolStripMenuItem})
        Me.cmsDefault.Name = "cmsDefault"
        Me.cmsDefault.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.cmsDefault.Size = New System.Drawing.Size(148, 142)
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Enabled = False
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.RestoreToolStripMenuItem.Text = "&Restore"
        '
        'MoveToolStripMenuItem
        '
        Me.MoveToolStripMenuItem.Name = "MoveToolStripMenuItem"
        Me.MoveToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.MoveToolStripMenuItem.Text = "&Move"
        '
        'SizeToolStripMenuItem
        '
        Me.SizeToolStripMenuItem.Enabled = False
        Me.SizeToolStripMenuItem.Name = "SizeToolStripMenuItem"
        Me.SizeToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.SizeToolStripMenuItem.Text = "&Size"
        '
        'MinimizeToolStripMenuItem
        '
        Me.MinimizeToolStripMenuItem.Name = "MinimizeToolStripMenuItem"
        Me.MinimizeToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.MinimizeToolStripMenuItem.Text = "Mi&nimize"
        '
        'MaximizeToolStripMenuItem
        '
        Me.MaximizeToolStripMenuItem.Enabled = False
        Me.MaximizeToolStripMenuItem.Name = "MaximizeToolStripMenuItem"
        Me.MaximizeToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.MaximizeToolStripMenuItem.Text = "Ma&ximize"
        '
        'ToolStripSeparatorOne
        '
        Me.ToolStripSeparatorOne.Name = "ToolStripSeparatorOne"
        Me.ToolStripSeparatorOne.Size = New System.Drawing.Size(144, 6)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.CloseToolStripMenuItem.Text = "&Close"
        '
        'frmTypeApp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.wbMainApp)
        Me.Controls.Add(Me.trimBottom)
        Me.Controls.Add(Me.trimRight)
        Me.Controls.Add(Me.trimLeft)
        Me.Controls.Add(Me.panTitle)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("Location", My.MySettings.Default, "lastLoc", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = My.Resources.Resources.TypeWeb
        Me.Location = My.MySettings.Default.lastLoc
        Me.MinimumSize = New System.Drawing.Size(792, 495)
        Me.Name = "frmTypeApp"
        Me.Text = "MelroTor"
        Me.panTitle.ResumeLayout(False)
        Me.panTitle.PerformLayout()
        CType(Me.pbIco, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDefault.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents wbMainApp As System.Windows.Forms.WebBrowser
    Friend WithEvents panTitle As System.Windows.Forms.Panel
    Friend WithEvents trimTop As System.Windows.Forms.Panel
    Friend WithEvents trimLeftUpper As System.Windows.Forms.Panel
    Friend WithEvents trimLeft As System.Windows.Forms.Panel
    Friend WithEvents trimRight As System.Windows.Forms.Panel
    Friend WithEvents trimBottom As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents trimRightUpper As System.Windows.Forms.Panel
    Friend WithEvents btnMin As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pbIco As System.Windows.Forms.PictureBox
    Friend WithEvents cmsDefault As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RestoreToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinimizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaximizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorOne As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
