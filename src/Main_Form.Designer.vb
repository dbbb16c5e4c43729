Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main_Form))
        Me.Button1 = New System.Windows.Forms.Button
        Me.Browse = New System.Windows.Forms.OpenFileDialog
        Me.DLink = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.welcome = New System.Windows.Forms.Label
        Me.HostSelect = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pwfield = New System.Windows.Forms.TextBox
        Me.usrfield = New System.Windows.Forms.TextBox
        Me.log_in = New System.Windows.Forms.PictureBox
        Me.Autoretry = New System.Windows.Forms.CheckBox
        Me.showlogin = New System.Windows.Forms.PictureBox
        Me.recently_uploaded = New System.Windows.Forms.Button
        Me.Pict = New System.Windows.Forms.PictureBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DirectLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecentImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewInBrowserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Mini = New System.Windows.Forms.Button
        Me.Lbl = New System.Windows.Forms.Label
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyImageLocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecentImagesToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.Retry = New System.Windows.Forms.Button
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NormalModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RecentImagesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.TransparencyOnOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ref = New System.Windows.Forms.PictureBox
        Me.Throbber = New AnimatedThrobber.Nomad.Controls.AnimatedThrobber
        Me.Cancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.myimgs = New System.Windows.Forms.LinkLabel
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.conf = New System.Windows.Forms.PictureBox
        Me.alwz = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me._thlbl = New System.Windows.Forms.Label
        Me._mainthrobber = New AnimatedThrobber.Nomad.Controls.AnimatedThrobber
        Me.Host = New System.Windows.Forms.Label
        Me.p = New System.Windows.Forms.Panel
        Me.NewLinx = New System.Windows.Forms.DomainUpDown
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.log_in, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.showlogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.ref, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.conf, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.alwz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(537, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 22)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Browse"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Browse
        '
        Me.Browse.Filter = "All Images|*.*|JPG Images|*.jpg|Bitmaps|*.bmp|PNG Images|*.png|GIF Images|*.gif"
        Me.Browse.Multiselect = True
        Me.Browse.RestoreDirectory = True
        '
        'DLink
        '
        Me.DLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DLink.Location = New System.Drawing.Point(77, 47)
        Me.DLink.Name = "DLink"
        Me.DLink.Size = New System.Drawing.Size(454, 22)
        Me.DLink.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Image Link:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.welcome)
        Me.GroupBox1.Controls.Add(Me.HostSelect)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.pwfield)
        Me.GroupBox1.Controls.Add(Me.usrfield)
        Me.GroupBox1.Controls.Add(Me.log_in)
        Me.GroupBox1.Controls.Add(Me.Autoretry)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.DLink)
        Me.GroupBox1.Controls.Add(Me.showlogin)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(2, 381)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(631, 78)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Upload Image: "
        '
        'welcome
        '
        Me.welcome.AutoSize = True
        Me.welcome.Location = New System.Drawing.Point(133, 21)
        Me.welcome.Name = "welcome"
        Me.welcome.Size = New System.Drawing.Size(67, 13)
        Me.welcome.TabIndex = 18
        Me.welcome.Text = "Logged out"
        Me.welcome.Visible = False
        '
        'HostSelect
        '
        Me.HostSelect.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.HostSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HostSelect.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HostSelect.FormattingEnabled = True
        Me.HostSelect.Items.AddRange(New Object() {"ImageShack", "easy-upload", "PicLeech", "Imagik.fr"})
        Me.HostSelect.Location = New System.Drawing.Point(133, 16)
        Me.HostSelect.Name = "HostSelect"
        Me.HostSelect.Size = New System.Drawing.Size(140, 21)
        Me.HostSelect.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.HostSelect, " select the host to upload images to")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Host:"
        '
        'pwfield
        '
        Me.pwfield.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pwfield.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.pwfield.Location = New System.Drawing.Point(279, 16)
        Me.pwfield.Name = "pwfield"
        Me.pwfield.Size = New System.Drawing.Size(140, 22)
        Me.pwfield.TabIndex = 15
        Me.pwfield.Text = "password"
        Me.pwfield.Visible = False
        '
        'usrfield
        '
        Me.usrfield.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.usrfield.ForeColor = System.Drawing.SystemColors.InactiveCaption
        Me.usrfield.Location = New System.Drawing.Point(133, 16)
        Me.usrfield.Name = "usrfield"
        Me.usrfield.Size = New System.Drawing.Size(140, 22)
        Me.usrfield.TabIndex = 15
        Me.usrfield.Text = "username / e-mail"
        Me.usrfield.Visible = False
        '
        'log_in
        '
        Me.log_in.BackColor = System.Drawing.Color.Transparent
        Me.log_in.BackgroundImage = CType(resources.GetObject("log_in.BackgroundImage"), System.Drawing.Image)
        Me.log_in.Location = New System.Drawing.Point(461, 11)
        Me.log_in.Name = "log_in"
        Me.log_in.Size = New System.Drawing.Size(34, 33)
        Me.log_in.TabIndex = 14
        Me.log_in.TabStop = False
        Me.ToolTip2.SetToolTip(Me.log_in, "Login/Cancel")
        Me.log_in.Visible = False
        '
        'Autoretry
        '
        Me.Autoretry.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Autoretry.AutoSize = True
        Me.Autoretry.Location = New System.Drawing.Point(537, 21)
        Me.Autoretry.Name = "Autoretry"
        Me.Autoretry.Size = New System.Drawing.Size(81, 17)
        Me.Autoretry.TabIndex = 4
        Me.Autoretry.Text = "Auto-Retry"
        Me.ToolTip2.SetToolTip(Me.Autoretry, "Automatically retry upon upload error")
        Me.Autoretry.UseVisualStyleBackColor = True
        '
        'showlogin
        '
        Me.showlogin.BackColor = System.Drawing.Color.Transparent
        Me.showlogin.BackgroundImage = CType(resources.GetObject("showlogin.BackgroundImage"), System.Drawing.Image)
        Me.showlogin.Image = CType(resources.GetObject("showlogin.Image"), System.Drawing.Image)
        Me.showlogin.Location = New System.Drawing.Point(93, 11)
        Me.showlogin.Name = "showlogin"
        Me.showlogin.Size = New System.Drawing.Size(34, 33)
        Me.showlogin.TabIndex = 14
        Me.showlogin.TabStop = False
        Me.ToolTip2.SetToolTip(Me.showlogin, "Login to imageshack")
        '
        'recently_uploaded
        '
        Me.recently_uploaded.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.recently_uploaded.BackgroundImage = CType(resources.GetObject("recently_uploaded.BackgroundImage"), System.Drawing.Image)
        Me.recently_uploaded.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.recently_uploaded.Location = New System.Drawing.Point(12, 14)
        Me.recently_uploaded.Name = "recently_uploaded"
        Me.recently_uploaded.Size = New System.Drawing.Size(118, 23)
        Me.recently_uploaded.TabIndex = 5
        Me.recently_uploaded.Text = "Recently Uploaded"
        Me.ToolTip2.SetToolTip(Me.recently_uploaded, "Recent Images")
        Me.recently_uploaded.UseVisualStyleBackColor = False
        '
        'Pict
        '
        Me.Pict.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pict.BackColor = System.Drawing.Color.Transparent
        Me.Pict.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pict.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Pict.ErrorImage = Nothing
        Me.Pict.Image = CType(resources.GetObject("Pict.Image"), System.Drawing.Image)
        Me.Pict.InitialImage = CType(resources.GetObject("Pict.InitialImage"), System.Drawing.Image)
        Me.Pict.Location = New System.Drawing.Point(68, 58)
        Me.Pict.Name = "Pict"
        Me.Pict.Size = New System.Drawing.Size(500, 300)
        Me.Pict.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Pict.TabIndex = 6
        Me.Pict.TabStop = False
        Me.Pict.WaitOnLoad = True
        Me.ToolTip2.SetToolTip(Me.Pict, "Drag images here to start upload")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DirectLinkToolStripMenuItem, Me.RecentImagesToolStripMenuItem, Me.ViewInBrowserToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(188, 70)
        '
        'DirectLinkToolStripMenuItem
        '
        Me.DirectLinkToolStripMenuItem.Name = "DirectLinkToolStripMenuItem"
        Me.DirectLinkToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.DirectLinkToolStripMenuItem.Text = "Copy Image Location"
        '
        'RecentImagesToolStripMenuItem
        '
        Me.RecentImagesToolStripMenuItem.Name = "RecentImagesToolStripMenuItem"
        Me.RecentImagesToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.RecentImagesToolStripMenuItem.Text = "Recent Images"
        '
        'ViewInBrowserToolStripMenuItem
        '
        Me.ViewInBrowserToolStripMenuItem.Name = "ViewInBrowserToolStripMenuItem"
        Me.ViewInBrowserToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ViewInBrowserToolStripMenuItem.Text = "View in Browser"
        '
        'Mini
        '
        Me.Mini.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Mini.BackgroundImage = CType(resources.GetObject("Mini.BackgroundImage"), System.Drawing.Image)
        Me.Mini.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Mini.Location = New System.Drawing.Point(136, 14)
        Me.Mini.Name = "Mini"
        Me.Mini.Size = New System.Drawing.Size(100, 23)
        Me.Mini.TabIndex = 5
        Me.Mini.Text = "Mini mode"
        Me.ToolTip2.SetToolTip(Me.Mini, "Go mini mode")
        Me.Mini.UseVisualStyleBackColor = False
        '
        'Lbl
        '
        Me.Lbl.AutoSize = True
        Me.Lbl.BackColor = System.Drawing.Color.Transparent
        Me.Lbl.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.Lbl.Location = New System.Drawing.Point(342, 18)
        Me.Lbl.Name = "Lbl"
        Me.Lbl.Size = New System.Drawing.Size(10, 15)
        Me.Lbl.TabIndex = 9
        Me.Lbl.Text = " "
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip4
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "Image Upload"
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyImageLocationToolStripMenuItem, Me.ShowToolStripMenuItem, Me.RecentImagesToolStripMenuItem2, Me.SettingsToolStripMenuItem, Me.CloseToolStripMenuItem1})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(188, 114)
        '
        'CopyImageLocationToolStripMenuItem
        '
        Me.CopyImageLocationToolStripMenuItem.Name = "CopyImageLocationToolStripMenuItem"
        Me.CopyImageLocationToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.CopyImageLocationToolStripMenuItem.Text = "Copy Image Location"
        Me.CopyImageLocationToolStripMenuItem.ToolTipText = "Copy last Image Location"
        '
        'ShowToolStripMenuItem
        '
        Me.ShowToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowToolStripMenuItem.Name = "ShowToolStripMenuItem"
        Me.ShowToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.ShowToolStripMenuItem.Text = "Show Pix Uploader"
        '
        'RecentImagesToolStripMenuItem2
        '
        Me.RecentImagesToolStripMenuItem2.Name = "RecentImagesToolStripMenuItem2"
        Me.RecentImagesToolStripMenuItem2.Size = New System.Drawing.Size(187, 22)
        Me.RecentImagesToolStripMenuItem2.Text = "Recent Images"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'CloseToolStripMenuItem1
        '
        Me.CloseToolStripMenuItem1.Name = "CloseToolStripMenuItem1"
        Me.CloseToolStripMenuItem1.Size = New System.Drawing.Size(187, 22)
        Me.CloseToolStripMenuItem1.Text = "Close"
        '
        'Retry
        '
        Me.Retry.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Retry.BackgroundImage = CType(resources.GetObject("Retry.BackgroundImage"), System.Drawing.Image)
        Me.Retry.Enabled = False
        Me.Retry.Location = New System.Drawing.Point(242, 14)
        Me.Retry.Name = "Retry"
        Me.Retry.Size = New System.Drawing.Size(81, 23)
        Me.Retry.TabIndex = 8
        Me.Retry.Text = "Retry"
        Me.ToolTip2.SetToolTip(Me.Retry, "Retry")
        Me.Retry.UseVisualStyleBackColor = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NormalModeToolStripMenuItem, Me.RecentImagesToolStripMenuItem1, Me.TransparencyOnOffToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(187, 70)
        '
        'NormalModeToolStripMenuItem
        '
        Me.NormalModeToolStripMenuItem.Name = "NormalModeToolStripMenuItem"
        Me.NormalModeToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.NormalModeToolStripMenuItem.Text = "Normal mode"
        Me.NormalModeToolStripMenuItem.ToolTipText = "Double click"
        '
        'RecentImagesToolStripMenuItem1
        '
        Me.RecentImagesToolStripMenuItem1.Name = "RecentImagesToolStripMenuItem1"
        Me.RecentImagesToolStripMenuItem1.Size = New System.Drawing.Size(186, 22)
        Me.RecentImagesToolStripMenuItem1.Text = "Recent Images"
        '
        'TransparencyOnOffToolStripMenuItem
        '
        Me.TransparencyOnOffToolStripMenuItem.Name = "TransparencyOnOffToolStripMenuItem"
        Me.TransparencyOnOffToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.TransparencyOnOffToolStripMenuItem.Text = "Transparency On/Off"
        Me.TransparencyOnOffToolStripMenuItem.ToolTipText = "Middle click"
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = False
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'ref
        '
        Me.ref.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ref.Image = CType(resources.GetObject("ref.Image"), System.Drawing.Image)
        Me.ref.Location = New System.Drawing.Point(75, 1)
        Me.ref.Name = "ref"
        Me.ref.Size = New System.Drawing.Size(23, 19)
        Me.ref.TabIndex = 16
        Me.ref.TabStop = False
        Me.ToolTip1.SetToolTip(Me.ref, "Retry")
        Me.ref.Visible = False
        '
        'Throbber
        '
        Me.Throbber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Throbber.BackColor = System.Drawing.Color.Transparent
        Me.Throbber.Location = New System.Drawing.Point(600, 14)
        Me.Throbber.Name = "Throbber"
        Me.Throbber.Size = New System.Drawing.Size(24, 25)
        Me.Throbber.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.ImageShack
        Me.Throbber.TabIndex = 12
        Me.Throbber.TabStop = True
        Me.Throbber.Visible = False
        '
        'Cancel
        '
        Me.Cancel.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Cancel.BackgroundImage = CType(resources.GetObject("Cancel.BackgroundImage"), System.Drawing.Image)
        Me.Cancel.Location = New System.Drawing.Point(242, 14)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(81, 23)
        Me.Cancel.TabIndex = 8
        Me.Cancel.Text = "Cancel"
        Me.Cancel.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 360)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Label2"
        Me.Label2.Visible = False
        '
        'myimgs
        '
        Me.myimgs.ActiveLinkColor = System.Drawing.Color.DarkOrange
        Me.myimgs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.myimgs.AutoSize = True
        Me.myimgs.BackColor = System.Drawing.Color.Transparent
        Me.myimgs.LinkColor = System.Drawing.Color.WhiteSmoke
        Me.myimgs.Location = New System.Drawing.Point(532, 363)
        Me.myimgs.Name = "myimgs"
        Me.myimgs.Size = New System.Drawing.Size(97, 15)
        Me.myimgs.TabIndex = 15
        Me.myimgs.TabStop = True
        Me.myimgs.Text = "Go to my images"
        Me.myimgs.Visible = False
        Me.myimgs.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        '
        'conf
        '
        Me.conf.BackColor = System.Drawing.Color.Transparent
        Me.conf.Image = CType(resources.GetObject("conf.Image"), System.Drawing.Image)
        Me.conf.Location = New System.Drawing.Point(10, 58)
        Me.conf.Name = "conf"
        Me.conf.Size = New System.Drawing.Size(48, 48)
        Me.conf.TabIndex = 18
        Me.conf.TabStop = False
        Me.ToolTip2.SetToolTip(Me.conf, "Select Logo/Options")
        '
        'alwz
        '
        Me.alwz.BackColor = System.Drawing.Color.Transparent
        Me.alwz.Image = My.Resources.Resources.lock
        Me.alwz.Location = New System.Drawing.Point(10, 112)
        Me.alwz.Name = "alwz"
        Me.alwz.Size = New System.Drawing.Size(48, 48)
        Me.alwz.TabIndex = 18
        Me.alwz.TabStop = False
        Me.ToolTip2.SetToolTip(Me.alwz, "Always On Top")
        '
        '_thlbl
        '
        Me._thlbl.AutoSize = True
        Me._thlbl.Location = New System.Drawing.Point(12, 333)
        Me._thlbl.Name = "_thlbl"
        Me._thlbl.Size = New System.Drawing.Size(41, 15)
        Me._thlbl.TabIndex = 17
        Me._thlbl.Text = "Label4"
        Me._thlbl.Visible = False
        '
        '_mainthrobber
        '
        Me._mainthrobber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._mainthrobber.BackColor = System.Drawing.Color.Transparent
        Me._mainthrobber.Location = New System.Drawing.Point(538, 67)
        Me._mainthrobber.Name = "_mainthrobber"
        Me._mainthrobber.Size = New System.Drawing.Size(24, 25)
        Me._mainthrobber.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.ImageShack
        Me._mainthrobber.TabIndex = 12
        Me._mainthrobber.TabStop = True
        Me._mainthrobber.Visible = False
        '
        'Host
        '
        Me.Host.AutoSize = True
        Me.Host.Location = New System.Drawing.Point(12, 304)
        Me.Host.Name = "Host"
        Me.Host.Size = New System.Drawing.Size(32, 15)
        Me.Host.TabIndex = 19
        Me.Host.Text = "Host"
        Me.Host.Visible = False
        '
        'p
        '
        Me.p.BackColor = System.Drawing.Color.Transparent
        Me.p.Location = New System.Drawing.Point(68, 58)
        Me.p.Name = "p"
        Me.p.Size = New System.Drawing.Size(47, 43)
        Me.p.TabIndex = 13
        '
        'NewLinx
        '
        Me.NewLinx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NewLinx.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NewLinx.Location = New System.Drawing.Point(92, 362)
        Me.NewLinx.Name = "NewLinx"
        Me.NewLinx.Size = New System.Drawing.Size(428, 22)
        Me.NewLinx.TabIndex = 20
        Me.NewLinx.Text = " Uploaded Images"
        Me.NewLinx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(538, 493)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 22)
        Me.Button2.TabIndex = 0
        Me.Button2.Text = "Browse"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(538, 547)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 22)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Browse"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Main_Form
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(634, 462)
        Me.ContextMenuStrip = Me.ContextMenuStrip2
        Me.Controls.Add(Me.Host)
        Me.Controls.Add(Me._mainthrobber)
        Me.Controls.Add(Me._thlbl)
        Me.Controls.Add(Me.myimgs)
        Me.Controls.Add(Me.conf)
        Me.Controls.Add(Me.Throbber)
        Me.Controls.Add(Me.Lbl)
        Me.Controls.Add(Me.alwz)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Mini)
        Me.Controls.Add(Me.NewLinx)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.recently_uploaded)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Retry)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.ref)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Pict)
        Me.Controls.Add(Me.p)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(650, 500)
        Me.MinimumSize = New System.Drawing.Size(350, 300)
        Me.Name = "Main_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BranoVio PiX Uploader"
        Me.ToolTip1.SetToolTip(Me, "Double click for normal mode")
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.log_in, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.showlogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        CType(Me.ref, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.conf, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.alwz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
