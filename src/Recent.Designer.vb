<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Recent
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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Recent))
        Me.P = New System.Windows.Forms.Panel()
        Me.Light = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DirectLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveFromListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewInBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TransparencyOffonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Fit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.P2 = New System.Windows.Forms.Panel()
        Me.upload = New System.Windows.Forms.Button()
        Me._Lnk = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'P
        '
        Me.P.AutoScroll = True
        Me.P.BackColor = System.Drawing.Color.Gray
        Me.P.Cursor = System.Windows.Forms.Cursors.NoMoveHoriz
        Me.P.Location = New System.Drawing.Point(2, 32)
        Me.P.Name = "P"
        Me.P.Size = New System.Drawing.Size(762, 133)
        Me.P.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.P, "Click an image to copy link")
        '
        'Light
        '
        Me.Light.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Light.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Light.BackgroundImage = My.Resources.Resources.bkg1
        Me.Light.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Light.Location = New System.Drawing.Point(597, 5)
        Me.Light.Name = "Light"
        Me.Light.Size = New System.Drawing.Size(75, 22)
        Me.Light.TabIndex = 4
        Me.Light.Text = "Light Mode"
        Me.Light.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Light.UseVisualStyleBackColor = False
        Me.Light.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 1
        '
        'Timer2
        '
        Me.Timer2.Interval = 10
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DirectLinkToolStripMenuItem, Me.RefreshToolStripMenuItem, Me.RemoveFromListToolStripMenuItem, Me.ViewInBrowserToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(188, 92)
        '
        'DirectLinkToolStripMenuItem
        '
        Me.DirectLinkToolStripMenuItem.Name = "DirectLinkToolStripMenuItem"
        Me.DirectLinkToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.DirectLinkToolStripMenuItem.Text = "Copy Image Location"
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'RemoveFromListToolStripMenuItem
        '
        Me.RemoveFromListToolStripMenuItem.Name = "RemoveFromListToolStripMenuItem"
        Me.RemoveFromListToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.RemoveFromListToolStripMenuItem.Text = "Remove From List"
        '
        'ViewInBrowserToolStripMenuItem
        '
        Me.ViewInBrowserToolStripMenuItem.Name = "ViewInBrowserToolStripMenuItem"
        Me.ViewInBrowserToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ViewInBrowserToolStripMenuItem.Text = "View in browser"
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HScrollBar1.Location = New System.Drawing.Point(2, 171)
        Me.HScrollBar1.Maximum = 1000
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(678, 16)
        Me.HScrollBar1.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(597, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 22)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Remove all"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Location = New System.Drawing.Point(441, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 15)
        Me.Label2.TabIndex = 5
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransparencyOffonToolStripMenuItem, Me.Fit})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(187, 48)
        '
        'TransparencyOffonToolStripMenuItem
        '
        Me.TransparencyOffonToolStripMenuItem.Name = "TransparencyOffonToolStripMenuItem"
        Me.TransparencyOffonToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.TransparencyOffonToolStripMenuItem.Text = "Transparency On/Off"
        '
        'Fit
        '
        Me.Fit.Name = "Fit"
        Me.Fit.Size = New System.Drawing.Size(186, 22)
        Me.Fit.Text = "Fit to screen width"
        '
        'P2
        '
        Me.P2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.P2.BackColor = System.Drawing.Color.Transparent
        Me.P2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.P2.Location = New System.Drawing.Point(2, 163)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(676, 5)
        Me.P2.TabIndex = 6
        Me.P2.Visible = False
        '
        'upload
        '
        Me.upload.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.upload.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.upload.BackgroundImage = My.Resources.Resources.bkg1
        Me.upload.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.upload.Location = New System.Drawing.Point(516, 4)
        Me.upload.Name = "upload"
        Me.upload.Size = New System.Drawing.Size(75, 22)
        Me.upload.TabIndex = 7
        Me.upload.Text = "Upload"
        Me.upload.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.upload.UseVisualStyleBackColor = False
        '
        '_Lnk
        '
        Me._Lnk.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Lnk.Location = New System.Drawing.Point(64, 5)
        Me._Lnk.Name = "_Lnk"
        Me._Lnk.Size = New System.Drawing.Size(313, 22)
        Me._Lnk.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Location = New System.Drawing.Point(23, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 15)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Link :"
        '
        'Recent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(684, 189)
        Me.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Light)
        Me.Controls.Add(Me.upload)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.P2)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.P)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me._Lnk)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(4000, 296)
        Me.MinimumSize = New System.Drawing.Size(190, 174)
        Me.Name = "Recent"
        Me.Text = "Recently Uploaded Images"
        Me.ToolTip2.SetToolTip(Me, "aaaaaaaa")
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents P As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DirectLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveFromListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Light As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TransparencyOffonToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Fit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents P2 As System.Windows.Forms.Panel
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewInBrowserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents upload As System.Windows.Forms.Button
    Friend WithEvents _Lnk As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
