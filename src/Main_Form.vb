' Holds the main window's controls and the state its upload and login work shares: designer-made
' control fields, worker threads, cross-thread callback delegates and per-host cookie containers.
' Each thread is built when the form is constructed. Its body takes an Object, so the argument
' given to Start reaches that body, which hands it on to the form's upload or login routine. The
' SetCallBack delegates are bound once to invoke_it and invoke_it2 and live as long as the form,
' as does each cookie container.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods elsewhere in this class attach to their
    ''' events with Handles clauses.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Browse As System.Windows.Forms.OpenFileDialog
    Friend WithEvents DLink As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents recently_uploaded As System.Windows.Forms.Button
    Friend WithEvents Pict As System.Windows.Forms.PictureBox
    Friend WithEvents Mini As System.Windows.Forms.Button
    Friend WithEvents Lbl As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DirectLinkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents RecentImagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Retry As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents NormalModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecentImagesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Throbber As AnimatedThrobber.Nomad.Controls.AnimatedThrobber
    Friend WithEvents Autoretry As System.Windows.Forms.CheckBox
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents showlogin As System.Windows.Forms.PictureBox
    Friend WithEvents pwfield As System.Windows.Forms.TextBox
    Friend WithEvents usrfield As System.Windows.Forms.TextBox
    Friend WithEvents log_in As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents HostSelect As System.Windows.Forms.ComboBox
    Friend WithEvents myimgs As System.Windows.Forms.LinkLabel
    Friend WithEvents ref As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents welcome As System.Windows.Forms.Label
    Private WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents _thlbl As System.Windows.Forms.Label
    Private WithEvents _mainthrobber As AnimatedThrobber.Nomad.Controls.AnimatedThrobber
    Friend WithEvents conf As System.Windows.Forms.PictureBox
    Friend WithEvents Host As System.Windows.Forms.Label
    Friend WithEvents p As System.Windows.Forms.Panel
    Friend WithEvents NewLinx As System.Windows.Forms.DomainUpDown
    Friend WithEvents ViewInBrowserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransparencyOnOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Private WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Private WithEvents CopyImageLocationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents ShowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents CloseToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents RecentImagesToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents alwz As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Field initializers run before the body of New, so these threads exist as soon as the form
    ''' does but stay unstarted. A Thread object can be started only once, and a second Start on the
    ''' same instance throws ThreadStateException. thread1 and thread4 share the UploadAsync body,
    ''' giving two separate upload threads.
    ''' </summary>
    Dim thread1 As New System.Threading.Thread(AddressOf UploadAsync)
    Dim thread2 As New System.Threading.Thread(AddressOf ImageShackLoginAsync)
    Dim thread3 As New System.Threading.Thread(AddressOf PicLeechLoginAsync)
    Dim thread4 As New System.Threading.Thread(AddressOf UploadAsync)
    Dim thread5 As New System.Threading.Thread(AddressOf PhotobucketLoginAsync)
    ''' <summary>
    ''' invoke_it and invoke_it2 must keep SetCallBack's ByRef Control and Object parameters, since
    ''' the delegates are bound to them here.
    ''' </summary>
    Dim inv As SetCallBack = New SetCallBack(AddressOf invoke_it)
    Dim inv2 As SetCallBack = New SetCallBack(AddressOf invoke_it2)
    Dim th As AnimatedThrobber.Nomad.Controls.AnimatedThrobber = New AnimatedThrobber.Nomad.Controls.AnimatedThrobber
    Dim sel(), dfiles() As String
    Dim still() As String
    Dim err As New Microsoft.VisualBasic.Collection
    Dim DLinx, dir, counttxt As String
    Public minimode As Boolean = False
    Dim through As Boolean = False
    Dim loggdin, keepOpen As Boolean
    Dim lasterror, dlfile, Pathfile, myimages, mail As String
    Dim c1, c2 As Color
    Dim down, up, init, curpt, unity, logopos As Point
    Dim idx, firstcount, ix, allcount As Integer
    Dim once = 0
    Dim msg = 0
    ''' <summary>
    ''' Each host field gets its own CookieContainer, so cookies from one host stay apart from the
    ''' others. They are created with the form and are not replaced anywhere in this code.
    ''' </summary>
    Dim im_cookie As New Net.CookieContainer
    Dim bk_cookie As New Net.CookieContainer
    Dim pc_cookie As New Net.CookieContainer
    Dim bk_images As String = ""
    Dim current_host As Integer

    ''' <summary>
    ''' InitializeComponent must come first so the designer fields are filled in before anything
    ''' touches the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Form's Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and only if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' The ByRef Control parameter lets a bound method replace the caller's own control variable,
    ''' not just change the control it points to.
    ''' </summary>
    Delegate Sub SetCallBack(ByRef ctrl As Control, ByVal obj As Object)

    ' Thread bodies: each hands the object that its thread's Start was given to the form's method for that work.
    Private Sub UploadAsync(ByVal files As Object)
        imageupload(files)
    End Sub
    Private Sub ImageShackLoginAsync(ByVal url As Object)
        im_login(url)
    End Sub
    Private Sub PicLeechLoginAsync(ByVal account As Object)
        LoginToPicLeech(account)
    End Sub
    Private Sub PhotobucketLoginAsync(ByVal account As Object)
        LoginToPhotobucket(account)
    End Sub
End Class
