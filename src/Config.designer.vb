<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Config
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Config))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button3 = New System.Windows.Forms.Button
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.C7 = New System.Windows.Forms.CheckBox
        Me.C4 = New System.Windows.Forms.CheckBox
        Me.C9 = New System.Windows.Forms.CheckBox
        Me.C8 = New System.Windows.Forms.CheckBox
        Me.C6 = New System.Windows.Forms.CheckBox
        Me.C5 = New System.Windows.Forms.CheckBox
        Me.C3 = New System.Windows.Forms.CheckBox
        Me.C2 = New System.Windows.Forms.CheckBox
        Me.C1 = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.status = New System.Windows.Forms.Label
        Me.Logobox = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me._Shell = New System.Windows.Forms.CheckBox
        Me.bkgr = New System.Windows.Forms.CheckBox
        Me.HostSelect = New System.Windows.Forms.ComboBox
        Me.Apply = New System.Windows.Forms.Button
        Me.Applyclz = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.clz = New System.Windows.Forms.CheckBox
        Me.autocopy = New System.Windows.Forms.CheckBox
        Me.remember_me = New System.Windows.Forms.CheckBox
        Me.min = New System.Windows.Forms.CheckBox
        Me.Browse = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.translink = New System.Windows.Forms.LinkLabel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.trans = New System.Windows.Forms.CheckBox
        Me.opct = New System.Windows.Forms.TrackBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.oplbl = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.sklbl = New System.Windows.Forms.Label
        Me.skale = New System.Windows.Forms.TrackBar
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.Eyed = New System.Windows.Forms.PictureBox
        Me.Selcolor = New System.Windows.Forms.Label
        Me.FontDialog1 = New System.Windows.Forms.FontDialog
        Me.logotxt = New System.Windows.Forms.TextBox
        Me.textcol = New System.Windows.Forms.PictureBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.posx = New System.Windows.Forms.TextBox
        Me.posy = New System.Windows.Forms.TextBox
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.Logobox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.opct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.skale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Eyed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.textcol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(-1, -1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(450, 244)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Gray
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.LinkLabel2)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.C7)
        Me.TabPage1.Controls.Add(Me.C4)
        Me.TabPage1.Controls.Add(Me.C9)
        Me.TabPage1.Controls.Add(Me.C8)
        Me.TabPage1.Controls.Add(Me.C6)
        Me.TabPage1.Controls.Add(Me.C5)
        Me.TabPage1.Controls.Add(Me.C3)
        Me.TabPage1.Controls.Add(Me.C2)
        Me.TabPage1.Controls.Add(Me.C1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.status)
        Me.TabPage1.Controls.Add(Me.Logobox)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(442, 218)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "    Edit Logo      "
        '
        'Button3
        '
        Me.Button3.BackgroundImage = My.Resources.Resources.bkg1
        Me.Button3.Location = New System.Drawing.Point(16, 172)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "Refresh"
        Me.ToolTip1.SetToolTip(Me.Button3, "Clear logo")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.ActiveLinkColor = System.Drawing.Color.DarkOrange
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.LinkColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.LinkLabel2.Location = New System.Drawing.Point(362, 200)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(70, 13)
        Me.LinkLabel2.TabIndex = 13
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Logo Options"
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.DodgerBlue
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.DarkOrange
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.LinkColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.LinkLabel1.Location = New System.Drawing.Point(184, 200)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(62, 13)
        Me.LinkLabel1.TabIndex = 12
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "uncheck all"
        Me.LinkLabel1.Visible = False
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.DodgerBlue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label5.Location = New System.Drawing.Point(17, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Logo position:"
        '
        'C7
        '
        Me.C7.AutoSize = True
        Me.C7.Location = New System.Drawing.Point(25, 152)
        Me.C7.Name = "C7"
        Me.C7.Size = New System.Drawing.Size(15, 14)
        Me.C7.TabIndex = 8
        Me.C7.UseVisualStyleBackColor = True
        '
        'C4
        '
        Me.C4.AutoSize = True
        Me.C4.Location = New System.Drawing.Point(25, 132)
        Me.C4.Name = "C4"
        Me.C4.Size = New System.Drawing.Size(15, 14)
        Me.C4.TabIndex = 5
        Me.C4.UseVisualStyleBackColor = True
        '
        'C9
        '
        Me.C9.AutoSize = True
        Me.C9.Location = New System.Drawing.Point(67, 152)
        Me.C9.Name = "C9"
        Me.C9.Size = New System.Drawing.Size(15, 14)
        Me.C9.TabIndex = 10
        Me.C9.UseVisualStyleBackColor = True
        '
        'C8
        '
        Me.C8.AutoSize = True
        Me.C8.Location = New System.Drawing.Point(46, 152)
        Me.C8.Name = "C8"
        Me.C8.Size = New System.Drawing.Size(15, 14)
        Me.C8.TabIndex = 9
        Me.C8.UseVisualStyleBackColor = True
        '
        'C6
        '
        Me.C6.AutoSize = True
        Me.C6.Location = New System.Drawing.Point(67, 132)
        Me.C6.Name = "C6"
        Me.C6.Size = New System.Drawing.Size(15, 14)
        Me.C6.TabIndex = 7
        Me.C6.UseVisualStyleBackColor = True
        '
        'C5
        '
        Me.C5.AutoSize = True
        Me.C5.Location = New System.Drawing.Point(46, 132)
        Me.C5.Name = "C5"
        Me.C5.Size = New System.Drawing.Size(15, 14)
        Me.C5.TabIndex = 6
        Me.C5.UseVisualStyleBackColor = True
        '
        'C3
        '
        Me.C3.AutoSize = True
        Me.C3.Location = New System.Drawing.Point(67, 112)
        Me.C3.Name = "C3"
        Me.C3.Size = New System.Drawing.Size(15, 14)
        Me.C3.TabIndex = 4
        Me.C3.UseVisualStyleBackColor = True
        '
        'C2
        '
        Me.C2.AutoSize = True
        Me.C2.Location = New System.Drawing.Point(46, 112)
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.Size(15, 14)
        Me.C2.TabIndex = 3
        Me.C2.UseVisualStyleBackColor = True
        '
        'C1
        '
        Me.C1.AutoSize = True
        Me.C1.Location = New System.Drawing.Point(25, 112)
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.Size(15, 14)
        Me.C1.TabIndex = 2
        Me.C1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackgroundImage = My.Resources.Resources.bkg1
        Me.Button2.Location = New System.Drawing.Point(16, 37)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Clear"
        Me.ToolTip1.SetToolTip(Me.Button2, "Clear logo")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'status
        '
        Me.status.AutoSize = True
        Me.status.BackColor = System.Drawing.Color.Transparent
        Me.status.Location = New System.Drawing.Point(106, 200)
        Me.status.Name = "status"
        Me.status.Size = New System.Drawing.Size(0, 13)
        Me.status.TabIndex = 2
        '
        'Logobox
        '
        Me.Logobox.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Logobox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Logobox.ErrorImage = My.Resources.Resources.im_error
        Me.Logobox.InitialImage = Nothing
        Me.Logobox.Location = New System.Drawing.Point(109, 8)
        Me.Logobox.Name = "Logobox"
        Me.Logobox.Size = New System.Drawing.Size(323, 187)
        Me.Logobox.TabIndex = 1
        Me.Logobox.TabStop = False
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.bkg1
        Me.Button1.Location = New System.Drawing.Point(16, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Browse"
        Me.ToolTip1.SetToolTip(Me.Button1, "Select a new logo/watermark")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Gray
        Me.TabPage3.Controls.Add(Me._Shell)
        Me.TabPage3.Controls.Add(Me.bkgr)
        Me.TabPage3.Controls.Add(Me.HostSelect)
        Me.TabPage3.Controls.Add(Me.Apply)
        Me.TabPage3.Controls.Add(Me.Applyclz)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Controls.Add(Me.clz)
        Me.TabPage3.Controls.Add(Me.autocopy)
        Me.TabPage3.Controls.Add(Me.remember_me)
        Me.TabPage3.Controls.Add(Me.min)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(442, 218)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "    Options    "
        '
        '_Shell
        '
        Me._Shell.AutoSize = True
        Me._Shell.BackColor = System.Drawing.Color.Transparent
        Me._Shell.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me._Shell.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me._Shell.Location = New System.Drawing.Point(239, 97)
        Me._Shell.Name = "_Shell"
        Me._Shell.Size = New System.Drawing.Size(126, 17)
        Me._Shell.TabIndex = 20
        Me._Shell.Text = "Integrate with shell"
        Me.ToolTip1.SetToolTip(Me._Shell, "add an entry to the contextual menu")
        Me._Shell.UseVisualStyleBackColor = False
        '
        'bkgr
        '
        Me.bkgr.AutoSize = True
        Me.bkgr.BackColor = System.Drawing.Color.Transparent
        Me.bkgr.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.bkgr.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.bkgr.Location = New System.Drawing.Point(239, 128)
        Me.bkgr.Name = "bkgr"
        Me.bkgr.Size = New System.Drawing.Size(145, 17)
        Me.bkgr.TabIndex = 19
        Me.bkgr.Text = "Use background image"
        Me.ToolTip1.SetToolTip(Me.bkgr, "Use background image")
        Me.bkgr.UseVisualStyleBackColor = False
        '
        'HostSelect
        '
        Me.HostSelect.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.HostSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HostSelect.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HostSelect.FormattingEnabled = True
        Me.HostSelect.Items.AddRange(New Object() {"ImageShack", "easy-upload", "PicLeech", "Imagik.fr"})
        Me.HostSelect.Location = New System.Drawing.Point(29, 126)
        Me.HostSelect.Name = "HostSelect"
        Me.HostSelect.Size = New System.Drawing.Size(140, 21)
        Me.HostSelect.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.HostSelect, "The default host")
        Me.HostSelect.Visible = False
        '
        'Apply
        '
        Me.Apply.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Apply.BackgroundImage = My.Resources.Resources.bkg1
        Me.Apply.Location = New System.Drawing.Point(251, 189)
        Me.Apply.Name = "Apply"
        Me.Apply.Size = New System.Drawing.Size(75, 23)
        Me.Apply.TabIndex = 2
        Me.Apply.Text = "Apply"
        Me.ToolTip1.SetToolTip(Me.Apply, "Apply without closing")
        Me.Apply.UseVisualStyleBackColor = False
        '
        'Applyclz
        '
        Me.Applyclz.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.Applyclz.BackgroundImage = My.Resources.Resources.bkg1
        Me.Applyclz.Location = New System.Drawing.Point(332, 189)
        Me.Applyclz.Name = "Applyclz"
        Me.Applyclz.Size = New System.Drawing.Size(100, 23)
        Me.Applyclz.TabIndex = 2
        Me.Applyclz.Text = "Apply and Close"
        Me.ToolTip1.SetToolTip(Me.Applyclz, "Apply and Close window")
        Me.Applyclz.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label2.Location = New System.Drawing.Point(11, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Default Host:"
        Me.ToolTip1.SetToolTip(Me.Label2, "The host to upload to when not logged in")
        Me.Label2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label4.Location = New System.Drawing.Point(217, 169)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(98, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "(not recommended)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label3.Location = New System.Drawing.Point(98, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "(default)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label9.Location = New System.Drawing.Point(223, 71)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 13)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "System:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label8.Location = New System.Drawing.Point(223, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Uploads:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label1.Location = New System.Drawing.Point(11, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Hide to tray on:"
        '
        'clz
        '
        Me.clz.AutoSize = True
        Me.clz.BackColor = System.Drawing.Color.Transparent
        Me.clz.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.clz.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.clz.Location = New System.Drawing.Point(29, 67)
        Me.clz.Name = "clz"
        Me.clz.Size = New System.Drawing.Size(54, 17)
        Me.clz.TabIndex = 0
        Me.clz.Text = "Close"
        Me.clz.UseVisualStyleBackColor = False
        '
        'autocopy
        '
        Me.autocopy.AutoSize = True
        Me.autocopy.BackColor = System.Drawing.Color.Transparent
        Me.autocopy.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.autocopy.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.autocopy.Location = New System.Drawing.Point(239, 44)
        Me.autocopy.Name = "autocopy"
        Me.autocopy.Size = New System.Drawing.Size(131, 17)
        Me.autocopy.TabIndex = 0
        Me.autocopy.Text = "AutoCopy direct link"
        Me.ToolTip1.SetToolTip(Me.autocopy, "Copy link on upload complete")
        Me.autocopy.UseVisualStyleBackColor = False
        '
        'remember_me
        '
        Me.remember_me.AutoSize = True
        Me.remember_me.BackColor = System.Drawing.Color.Transparent
        Me.remember_me.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.remember_me.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.remember_me.Location = New System.Drawing.Point(14, 168)
        Me.remember_me.Name = "remember_me"
        Me.remember_me.Size = New System.Drawing.Size(206, 17)
        Me.remember_me.TabIndex = 0
        Me.remember_me.Text = "Always remember account on login"
        Me.remember_me.UseVisualStyleBackColor = False
        '
        'min
        '
        Me.min.AutoSize = True
        Me.min.BackColor = System.Drawing.Color.Transparent
        Me.min.Checked = True
        Me.min.CheckState = System.Windows.Forms.CheckState.Checked
        Me.min.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.min.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.min.Location = New System.Drawing.Point(29, 44)
        Me.min.Name = "min"
        Me.min.Size = New System.Drawing.Size(72, 17)
        Me.min.TabIndex = 0
        Me.min.Text = "Minimize"
        Me.min.UseVisualStyleBackColor = False
        '
        'Browse
        '
        Me.Browse.Filter = "All Files|*.*|JPG Images|*.jpg|Bitmaps|*.bmp|PNG Images|*.png|GIF Images|*.gif"
        '
        'translink
        '
        Me.translink.ActiveLinkColor = System.Drawing.Color.DarkOrange
        Me.translink.AutoSize = True
        Me.translink.BackColor = System.Drawing.Color.Transparent
        Me.translink.LinkColor = System.Drawing.Color.DodgerBlue
        Me.translink.Location = New System.Drawing.Point(49, 327)
        Me.translink.Name = "translink"
        Me.translink.Size = New System.Drawing.Size(130, 13)
        Me.translink.TabIndex = 19
        Me.translink.TabStop = True
        Me.translink.Text = "Change Transparent color"
        Me.ToolTip1.SetToolTip(Me.translink, "The color that will be transparent in the logo")
        Me.translink.VisitedLinkColor = System.Drawing.Color.DodgerBlue
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label6.Location = New System.Drawing.Point(20, 261)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Logo text:"
        Me.ToolTip1.SetToolTip(Me.Label6, "Text That will show upon the Logo")
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Transparent
        Me.Button4.BackgroundImage = My.Resources.Resources.bkg1
        Me.Button4.Location = New System.Drawing.Point(349, 258)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(37, 20)
        Me.Button4.TabIndex = 15
        Me.Button4.Text = "..."
        Me.ToolTip1.SetToolTip(Me.Button4, "Change Font")
        Me.Button4.UseVisualStyleBackColor = False
        '
        'trans
        '
        Me.trans.AutoSize = True
        Me.trans.BackColor = System.Drawing.Color.Transparent
        Me.trans.Location = New System.Drawing.Point(29, 327)
        Me.trans.Name = "trans"
        Me.trans.Size = New System.Drawing.Size(15, 14)
        Me.trans.TabIndex = 18
        Me.trans.UseVisualStyleBackColor = False
        '
        'opct
        '
        Me.opct.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.opct.Location = New System.Drawing.Point(13, 31)
        Me.opct.Maximum = 100
        Me.opct.Name = "opct"
        Me.opct.Size = New System.Drawing.Size(329, 45)
        Me.opct.TabIndex = 9
        Me.opct.Value = 100
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.oplbl)
        Me.GroupBox1.Controls.Add(Me.opct)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox1.Location = New System.Drawing.Point(28, 473)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(358, 92)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Change Logo opacity"
        '
        'oplbl
        '
        Me.oplbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.oplbl.AutoSize = True
        Me.oplbl.Location = New System.Drawing.Point(303, 13)
        Me.oplbl.Name = "oplbl"
        Me.oplbl.Size = New System.Drawing.Size(33, 13)
        Me.oplbl.TabIndex = 11
        Me.oplbl.Text = "100%"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(11, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(333, 49)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.sklbl)
        Me.GroupBox2.Controls.Add(Me.skale)
        Me.GroupBox2.Controls.Add(Me.PictureBox2)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.GroupBox2.Location = New System.Drawing.Point(29, 357)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(395, 92)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Scale Logo"
        '
        'sklbl
        '
        Me.sklbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sklbl.AutoSize = True
        Me.sklbl.Location = New System.Drawing.Point(355, 13)
        Me.sklbl.Name = "sklbl"
        Me.sklbl.Size = New System.Drawing.Size(18, 13)
        Me.sklbl.TabIndex = 11
        Me.sklbl.Text = "x1"
        '
        'skale
        '
        Me.skale.BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.skale.LargeChange = 1
        Me.skale.Location = New System.Drawing.Point(13, 31)
        Me.skale.Name = "skale"
        Me.skale.Size = New System.Drawing.Size(370, 45)
        Me.skale.TabIndex = 20
        Me.skale.Value = 5
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(11, 29)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(374, 49)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        '
        'Eyed
        '
        Me.Eyed.BackColor = System.Drawing.Color.Transparent
        Me.Eyed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Eyed.Location = New System.Drawing.Point(185, 326)
        Me.Eyed.Name = "Eyed"
        Me.Eyed.Size = New System.Drawing.Size(32, 16)
        Me.Eyed.TabIndex = 12
        Me.Eyed.TabStop = False
        '
        'Selcolor
        '
        Me.Selcolor.AutoSize = True
        Me.Selcolor.BackColor = System.Drawing.Color.Transparent
        Me.Selcolor.Location = New System.Drawing.Point(223, 327)
        Me.Selcolor.Name = "Selcolor"
        Me.Selcolor.Size = New System.Drawing.Size(90, 13)
        Me.Selcolor.TabIndex = 13
        Me.Selcolor.Text = "No color selected"
        '
        'logotxt
        '
        Me.logotxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.logotxt.Font = New System.Drawing.Font("Segoe UI", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.logotxt.Location = New System.Drawing.Point(91, 258)
        Me.logotxt.MaximumSize = New System.Drawing.Size(252, 25)
        Me.logotxt.Name = "logotxt"
        Me.logotxt.Size = New System.Drawing.Size(252, 22)
        Me.logotxt.TabIndex = 14
        '
        'textcol
        '
        Me.textcol.BackColor = System.Drawing.Color.Transparent
        Me.textcol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.textcol.Location = New System.Drawing.Point(392, 260)
        Me.textcol.Name = "textcol"
        Me.textcol.Size = New System.Drawing.Size(32, 16)
        Me.textcol.TabIndex = 12
        Me.textcol.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.SystemColors.ButtonFace
        Me.Label7.Location = New System.Drawing.Point(20, 294)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(93, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Logo text position:"
        '
        'posx
        '
        Me.posx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.posx.Location = New System.Drawing.Point(119, 291)
        Me.posx.MaximumSize = New System.Drawing.Size(252, 25)
        Me.posx.Name = "posx"
        Me.posx.Size = New System.Drawing.Size(45, 20)
        Me.posx.TabIndex = 16
        Me.posx.Text = "     X"
        '
        'posy
        '
        Me.posy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.posy.Location = New System.Drawing.Point(170, 291)
        Me.posy.MaximumSize = New System.Drawing.Size(252, 25)
        Me.posy.Name = "posy"
        Me.posy.Size = New System.Drawing.Size(45, 20)
        Me.posy.TabIndex = 17
        Me.posy.Text = "     Y"
        '
        'Config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer), CType(CType(188, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(447, 476)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.posy)
        Me.Controls.Add(Me.posx)
        Me.Controls.Add(Me.logotxt)
        Me.Controls.Add(Me.Selcolor)
        Me.Controls.Add(Me.textcol)
        Me.Controls.Add(Me.Eyed)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.trans)
        Me.Controls.Add(Me.translink)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(453, 500)
        Me.Name = "Config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Preferences"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.Logobox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.opct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.skale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Eyed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.textcol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Logobox As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Browse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents status As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents clz As System.Windows.Forms.CheckBox
    Friend WithEvents min As System.Windows.Forms.CheckBox
    Friend WithEvents Applyclz As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HostSelect As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents remember_me As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Apply As System.Windows.Forms.Button
    Friend WithEvents C7 As System.Windows.Forms.CheckBox
    Friend WithEvents C4 As System.Windows.Forms.CheckBox
    Friend WithEvents C9 As System.Windows.Forms.CheckBox
    Friend WithEvents C8 As System.Windows.Forms.CheckBox
    Friend WithEvents C6 As System.Windows.Forms.CheckBox
    Friend WithEvents C5 As System.Windows.Forms.CheckBox
    Friend WithEvents C3 As System.Windows.Forms.CheckBox
    Friend WithEvents C2 As System.Windows.Forms.CheckBox
    Friend WithEvents C1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents translink As System.Windows.Forms.LinkLabel
    Friend WithEvents trans As System.Windows.Forms.CheckBox
    Friend WithEvents opct As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents skale As System.Windows.Forms.TrackBar
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents oplbl As System.Windows.Forms.Label
    Friend WithEvents sklbl As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Eyed As System.Windows.Forms.PictureBox
    Friend WithEvents Selcolor As System.Windows.Forms.Label
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents logotxt As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents textcol As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents posx As System.Windows.Forms.TextBox
    Friend WithEvents posy As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents autocopy As System.Windows.Forms.CheckBox
    Friend WithEvents bkgr As System.Windows.Forms.CheckBox
    Friend WithEvents _Shell As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
