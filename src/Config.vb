''' <summary>
''' Settings form that edits My.Settings for the logo or watermark, its overlay text, tray
''' behaviour, default host, the image context-menu entry and the background image, and shows a live
''' preview in Logobox. Most handlers write one setting and then call RefreshAll, which draws on a
''' fresh copy of the backgr resource: the text first, then the logo at each position listed in the
''' check setting via Main_Form.getLogoPos. The field frm holds the loaded logo bitmap between
''' redraws, and resizeit lets the next RefreshAll keep frm instead of reloading it from disk. The
''' slider index (scale1) and the draw factor (scale) are always written as a pair. Settings are
''' saved by Apply and again on closing, and closing also brings Main_Form back from the tray.
''' </summary>
Public Class Config
    Dim logo As String
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        On Error GoTo err
        If Browse.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Loading the file is only a test: if it is not a readable image, FromFile throws and
            ' control jumps to err, so the saved logo path stays as it was because it is assigned
            ' only after this line.
            Dim _tmp As Image = Image.FromFile(Browse.FileName)
            ' Image.FromFile keeps the file locked until the image is disposed, so it is released
            ' at once; RefreshAll loads the file again from its path.
            _tmp.Dispose()
            My.Settings.logo = Browse.FileName
            LinkLabel1.Visible = False
            status.Text = "New logo saved"
            Button1.Text = "Change"
            ' Redraws the preview with the new logo at every ticked position.
            Call RefreshAll(Nothing, Nothing)
        Else
            Exit Sub
        End If
        Exit Sub
err:
        MsgBox("Error creating the new logo/watermark" & vbNewLine & "Please make sure that the selected file is a valid image type", MsgBoxStyle.Information, "Invalid image file")
    End Sub


    ''' <summary>
    ''' Uses the same index-to-factor table as scale_Scroll, so the last slider position is stored
    ''' even if the slider was moved by keyboard. For example, index 8 stores scale1 = 8 for the
    ''' slider and scale = 1.5 for drawing.
    ''' </summary>
    Private Sub cfg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Select Case skale.Value
            Case 0
                sklbl.Text = "x0.1"
                My.Settings.scale1 = 0
                My.Settings.scale = 0.1
            Case 1
                sklbl.Text = "x0.2"
                My.Settings.scale1 = 1
                My.Settings.scale = 0.2
            Case 2
                sklbl.Text = "x0.4"
                My.Settings.scale1 = 2
                My.Settings.scale = 0.4
            Case 3
                sklbl.Text = "x0.6"
                My.Settings.scale1 = 3
                My.Settings.scale = 0.6
            Case 4
                sklbl.Text = "x0.8"
                My.Settings.scale1 = 4
                My.Settings.scale = 0.8
            Case 5
                sklbl.Text = "x1"
                My.Settings.scale1 = 5
                My.Settings.scale = 1
            Case 6
                sklbl.Text = "x1.1"
                My.Settings.scale1 = 6
                My.Settings.scale = 1.1
            Case 7
                sklbl.Text = "x1.2"
                My.Settings.scale1 = 7
                My.Settings.scale = 1.2
            Case 8
                sklbl.Text = "x1.5"
                My.Settings.scale1 = 8
                My.Settings.scale = 1.5
            Case 9
                sklbl.Text = "x2"
                My.Settings.scale1 = 9
                My.Settings.scale = 2
            Case 10
                sklbl.Text = "x3"
                My.Settings.scale1 = 10
                My.Settings.scale = 3
        End Select
        ' The text position is only stored when both boxes hold numbers, and otherwise the
        ' previous point stays. Val returns a Double that is rounded into the Point, so "12.6"
        ' becomes 13.
        If IsNumeric(posx.Text) And IsNumeric(posy.Text) Then
            My.Settings.logotxtpos = New Point(Val(posx.Text), Val(posy.Text))
        End If
        My.Settings.useback = bkgr.Checked
        ' Closing the settings restores the main form from the tray: it is shown, the tray icon is
        ' hidden, and it returns to the taskbar in normal size.
        Main_Form.Visible = True
        Main_Form.NotifyIcon1.Visible = False
        Main_Form.ShowInTaskbar = True
        Main_Form.WindowState = FormWindowState.Normal
        ' Tray, host and shell choices are only written by Apply; this saves whatever the other
        ' handlers have already put into the settings.
        My.Settings.Save()
    End Sub


    Private Sub cfg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load  'load my config
        Me.TopMost = True
        If My.Settings.useback = True Then
            Me.BackgroundImage = My.Resources.bkg
            Me.TabPage1.BackgroundImage = My.Resources.bkg
            Me.TabPage3.BackgroundImage = My.Resources.bkg
        End If

        ' In Visual Basic a String compared with Nothing also matches "", so an empty path skips
        ' both branches. An existing file is loaded into frm, and a missing file clears the
        ' setting after a warning.
        If My.Settings.logo <> Nothing And My.Computer.FileSystem.FileExists(My.Settings.logo) Then
            frm = CType(Image.FromFile(My.Settings.logo), Bitmap)
            LinkLabel2.Visible = True
            Button1.Text = "Change"
        ElseIf My.Settings.logo <> Nothing And My.Computer.FileSystem.FileExists(My.Settings.logo) = False Then
            MsgBox("The previously saved Logo does no longer exist." & (vbCr) & "Please specify another file.", MsgBoxStyle.Information, "404 Not Found")
            My.Settings.logo = Nothing
        End If
        bkgr.Checked = My.Settings.useback
        ' 267 is the collapsed height; LinkLabel2 switches between it and 480.
        Me.Height = 267
        ' The original link colour is kept so that LinkLabel2 can restore it when the form
        ' collapses.
        cl = LinkLabel2.LinkColor
        ' tray encodes both boxes: 1 is minimize only, 2 is close only, and 3 is both, the same as
        ' in Apply. With 0 the boxes keep their designer state.
        If My.Settings.tray <> 0 Then
            min.Checked = ((My.Settings.tray = 1) Or (My.Settings.tray = 3))
            clz.Checked = My.Settings.tray > 1
        End If

        ' An unset or empty host selects the first entry of the list.
        If My.Settings.defaulthost = Nothing Then
            HostSelect.SelectedIndex = 0
        Else
            HostSelect.Text = My.Settings.defaulthost
        End If
        If My.Settings.remember = True Then
            remember_me.Checked = True
        End If

        ' check holds digits separated by commas, such as "7,3,1"; IsNumeric skips the commas, and
        ' each digit ticks the box named "C" plus that digit. Each tick raises RefreshAll, which
        ' rewrites check from the boxes ticked so far. The loop keeps walking the string it read
        ' at the start, so by the end check again lists every box.
        If My.Settings.check <> Nothing Then
            For Each chk As Char In My.Settings.check
                If IsNumeric(chk) Then
                    Dim _cb As CheckBox = CType(TabPage1.Controls("C" & chk), CheckBox)
                    _cb.Checked = True
                End If
            Next
        End If

        If My.Settings.usetransp = True Then
            trans.Checked = True
        End If

        ' A Color compared with Nothing is compared with Color.Empty, so both an unset colour and
        ' Transparent leave the picker untouched.
        If My.Settings.transpcolor <> Nothing And My.Settings.transpcolor <> Color.Transparent Then
            Selcolor.Text = My.Settings.transpcolor.ToString
            Eyed.BackColor = My.Settings.transpcolor
        End If

        ' An opacity of 0 reads as unset, so the slider keeps its designer value.
        If My.Settings.opacity <> Nothing Then
            opct.Value = My.Settings.opacity()
            oplbl.Text = opct.Value.ToString & "%"
        End If
        ' A scale of 0 means it was never saved, because the table never stores 0. In that case
        ' the slider starts at 5 (x1), and the logo is drawn at x1.
        If My.Settings.scale = Nothing Then
            skale.Value = 5
            My.Settings.scale1 = 5
            My.Settings.scale = 1
        Else
            ' Restores the slider from the stored index and the label from the factor, for example
            ' 1.5 becomes "x1.5".
            skale.Value = My.Settings.scale1
            sklbl.Text = "x" & My.Settings.scale.ToString
        End If

        If My.Settings.logotext <> Nothing Then
            logotxt.Text = My.Settings.logotext
        End If
        Try
            ' When logofont is null, calling Equals on it throws, and the outer Catch installs the
            ' default font; a saved font passes through unchanged.
            If My.Settings.logofont.Equals(Nothing) = False Then
                Try
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            My.Settings.logofont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        End Try
        ' Filling these boxes raises posx_TextChanged, which stores the point and redraws once
        ' both boxes hold numbers.
        posx.Text = My.Settings.logotxtpos.X.ToString
        posy.Text = My.Settings.logotxtpos.Y.ToString

        _Shell.Checked = My.Settings.shell


        If My.Settings.logocol.Equals(Nothing) = False Then
            logotxt.ForeColor = My.Settings.logocol
            textcol.BackColor = My.Settings.logocol
            ' Set, so that Mono's settings file keeps it: Mono writes a setting still at its default as
            ' empty, and reads that back as no colour at the next start.
            My.Settings.logocol = My.Settings.logocol
        End If
        ' transp follows the transparency box here, so the saved transparent colour is only
        ' applied to the logo when that box is ticked.
        Call RefreshAll(Nothing, Nothing, trans.Checked)
    End Sub

    ''' <summary>
    ''' Handles both buttons; sender tells them apart, and only Applyclz hides the form afterwards.
    ''' </summary>
    Private Sub Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Apply.Click, Applyclz.Click
        Dim cnt As Control = CType(sender, Control)
        ' For example, ticking only "close" stores 2, and Load turns that back into clz ticked
        ' with min unticked.
        If min.Checked = True And clz.Checked = True Then
            My.Settings.tray = 3
        ElseIf min.Checked = True Then
            My.Settings.tray = 1
        ElseIf clz.Checked = True Then
            My.Settings.tray = 2
        Else
            My.Settings.tray = 0
        End If
        My.Settings.autocopy = autocopy.Checked
        My.Settings.remember = remember_me.Checked 'remember last session
        ' When the session is not remembered, the stored im_pw value is cleared.
        If My.Settings.remember = False Then
            My.Settings.im_pw = ""
        End If

        ' SelectedIndex is -1 when the box holds typed text that is not in the list; the host is
        ' then stored empty, and Load falls back to the first entry.
        If HostSelect.SelectedIndex <> -1 Then
            My.Settings.defaulthost = HostSelect.Text
        Else
            My.Settings.defaulthost = ""
        End If
        ' Hiding does not close the form, so FormClosing does not run; the rest of Apply still
        ' runs and saves.
        If cnt.Name = Applyclz.Name Then
            Me.Visible = False
        End If


        Dim Ext() As String = {".jpg", ".bmp", ".png", ".ico", ".gif"}
        Dim Val() As String = {".bmp", ".dib", ".gif", ".ico", ".jfif", ".jpe", ".jpeg", ".jpg", ".mac", ".pct", ".pic", ".pict", ".png", ".pnt", ".pntg", ".qti", ".qtif", ".tif", ".tiff", ".wdp"}
        Try
            ' The entry under the "*" class's shell key is removed every time, whichever way the
            ' box is set. A missing key or refused access throws here and is ignored.
            My.Computer.Registry.ClassesRoot.OpenSubKey("*").OpenSubKey("shell", True).DeleteSubKeyTree("Upload with PixUploader")
        Catch ex As Exception
        End Try

        If _Shell.Checked = True Then

            Dim command As String = """" & Application.ExecutablePath & """ ""%1"""
            Dim regi As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the key if it exists, so applying twice rewrites the same entry
            ' under the image file class.
            regi = My.Computer.Registry.ClassesRoot.CreateSubKey("SystemFileAssociations", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree).CreateSubKey("image").CreateSubKey("shell").CreateSubKey("Upload with Pix Uploader")
            ' The icon file is expected in the same folder as the executable.
            regi.SetValue("icon", IO.Path.GetDirectoryName(Application.ExecutablePath) & "\earth upload.ico")
            regi = regi.CreateSubKey("command")
            regi.SetValue("", command)
            My.Settings.shell = True
        Else
            Dim regi As Microsoft.Win32.RegistryKey = My.Computer.Registry.ClassesRoot _
                                                   .OpenSubKey("SystemFileAssociations") _
                                                   .OpenSubKey("image") _
                                                   .OpenSubKey("shell", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
            Try
                ' If the entry is already gone, the exception is logged and the setting is still
                ' cleared.
                regi.DeleteSubKeyTree("Upload with Pix Uploader")
            Catch ex As Exception
                Main_Form.log(ex.Message)
            End Try
            My.Settings.shell = False
        End If
        My.Settings.Save()
    End Sub

    Private Sub HostSelect_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HostSelect.SelectedIndexChanged
        ' Apply overwrites this with the box's Text, or with an empty string when no item is
        ' selected.
        My.Settings.defaulthost = CStr(HostSelect.SelectedValue)
    End Sub

    ''' <summary>
    ''' Last position returned by getLogoPos; an X below 0 means that position is not drawn.
    ''' </summary>
    Dim logopos As Point
    Dim frm As System.Drawing.Bitmap
    Dim transparency As Boolean = False
    Dim transparent As Boolean = False
    ''' <summary>
    ''' Set by scale_Scroll so that the next RefreshAll keeps frm instead of reloading it from the
    ''' file; RefreshAll clears it again, so it affects only one redraw.
    ''' </summary>
    Dim resizeit As Boolean = False
    ''' <summary>
    ''' Event callers get the default transp = True, so the saved transparent colour is applied on
    ''' every redraw except calls that pass trans.Checked.
    ''' </summary>
    Private Sub RefreshAll(ByVal sender As Object, ByVal e As System.EventArgs, Optional ByVal transp As Boolean = True) Handles C7.CheckedChanged, C4.CheckedChanged, C9.CheckedChanged, C8.CheckedChanged, C6.CheckedChanged, C5.CheckedChanged, C3.CheckedChanged, C2.CheckedChanged, C1.CheckedChanged
        Dim str As String = ""
        ' Each read of a My.Resources bitmap gives a new Bitmap, so drawing here never changes the
        ' resource.
        Dim backgr As System.Drawing.Bitmap = My.Resources.backgr
        ' Every control on TabPage1 whose name has two characters is taken to be a position box.
        ' Names are prepended, so if the boxes are visited as C1, C3, C7 this builds "7,3,1," and
        ' the trailing comma is cut below.
        For Each cnt As Control In TabPage1.Controls
            If cnt.Name.Length = 2 Then
                Dim ch As CheckBox = CType(cnt, CheckBox)
                If ch.Checked = True Then str = ch.Name.Last & "," & str
            End If
        Next
        If str <> Nothing Then
            str = str.Substring(0, str.Length - 1)
            My.Settings.check = str
            ' The text is drawn even before any logo, so with text set and no logo the preview
            ' still shows it.
            If My.Settings.logotext <> Nothing Then 'if logo with text
                Dim graph As Graphics = Graphics.FromImage(backgr)
                Logobox.Image = Nothing
                Dim brsh As New SolidBrush(My.Settings.logocol)
                graph.DrawString(logotxt.Text, My.Settings.logofont, brsh, My.Settings.logotxtpos)
                graph.Save()
                Logobox.Image = backgr
            Else 'if logo 
                Logobox.Image = Nothing
            End If

            If My.Settings.logo <> Nothing Then
                ' The logo is reloaded from disk on each redraw, which also undoes an earlier
                ' MakeTransparent. When a flag is set, the current frm is kept and the flags are
                ' reset for the next call.
                If transparency = False And resizeit = False Then
                    If frm IsNot Nothing Then frm.Dispose()
                    frm = CType(Image.FromFile(My.Settings.logo), Bitmap)
                Else
                    resizeit = False
                    transparency = False
                End If
                Dim g As Graphics = Graphics.FromImage(backgr)
                ' MakeTransparent changes frm in place, turning every pixel of that colour fully
                ' transparent.
                If (My.Settings.transpcolor <> Nothing) And (transp = True) Then
                    frm.MakeTransparent(My.Settings.transpcolor)
                End If
                ' Every character, commas included, is passed to getLogoPos, and only results with
                ' an X of 0 or more are drawn.
                For Each chk As Char In My.Settings.check
                    logopos = Main_Form.getLogoPos(chk, backgr, frm)

                    Logobox.Image = Nothing
                    If logopos.X > -1 Then
                        ' The size is scaled and rounded: a 200x100 logo at scale 1.5 is drawn at
                        ' 300x150.
                        g.DrawImage(frm, logopos.X, logopos.Y, CInt(frm.Width * My.Settings.scale), CInt(frm.Height * My.Settings.scale))

                        ' The text is drawn again after each logo so that it stays on top.
                        If My.Settings.logotext <> Nothing Then 'if logo with text
                            Dim brsh As New SolidBrush(My.Settings.logocol)
                            g.DrawString(logotxt.Text, My.Settings.logofont, brsh, My.Settings.logotxtpos)
                        End If
                        g.Save()
                        Logobox.Image = backgr

                    End If
                Next
                status.Text = "to disable Logo "
                LinkLabel1.Visible = True
            End If
        Else
            ' With no ticked box, the preview shows only the text, and check is cleared so that
            ' the next Load ticks nothing.
            If My.Settings.logotext <> Nothing Then 'if logo with text
                Dim graph As Graphics = Graphics.FromImage(backgr)
                Logobox.Image = Nothing
                Dim brsh As New SolidBrush(My.Settings.logocol)
                graph.DrawString(logotxt.Text, My.Settings.logofont, brsh, My.Settings.logotxtpos)
                graph.Save()
                Logobox.Image = backgr
            Else 'if logo 
                Logobox.Image = Nothing
            End If
            status.Text = "Logo disabled"
            LinkLabel1.Visible = False
            str = ""
            My.Settings.check = ""
        End If
    End Sub

    ''' <summary>
    ''' Each untick raises RefreshAll; once the last box clears, RefreshAll takes its branch for no
    ''' ticked box.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim str As String = ""
        For Each cnt As Control In TabPage1.Controls
            If cnt.Name.Length = 2 Then
                Dim ch As CheckBox = CType(cnt, CheckBox)
                ch.Checked = False 'uncheck all 
            End If
        Next

        str = ""
        My.Settings.check = ""
        LinkLabel1.Visible = False

    End Sub

    ''' <summary>
    ''' Clearing logotxt raises its TextChanged handler, which stores the empty text and redraws.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Logobox.ImageLocation = ""
        Logobox.Image = Nothing
        Button1.Text = "Browse"
        My.Settings.logo = ""
        My.Settings.logotext = ""
        logotxt.Text = ""
    End Sub

    Dim cl As Color
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Toggles the form between the collapsed height of 267 and the expanded height of 480, and
        ' colours the link orange while it is expanded.
        If Me.Height = 267 Then
            Me.Height = 480
            LinkLabel2.LinkColor = Color.DarkOrange
        Else
            Me.Height = 267
            LinkLabel2.LinkColor = cl
        End If

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trans.CheckedChanged
        ' RefreshAll reloads frm from disk, so unticking shows the logo again without
        ' transparency.
        My.Settings.usetransp = trans.Checked
        Call RefreshAll(Nothing, Nothing, trans.Checked)
    End Sub

    Private Sub opacity_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opct.Scroll
        oplbl.Text = opct.Value & "%"
        My.Settings.opacity = opct.Value

        If My.Settings.logo <> Nothing Then
            ' A copy, so that a palette logo such as a GIF takes Graphics and SetPixel too.
            Dim prevfn As Bitmap = New Bitmap(Image.FromFile(My.Settings.logo))
            Dim g As Graphics = Graphics.FromImage(prevfn)
            Dim _bmp As Bitmap = prevfn
            Main_Form.log("1 :" & _bmp.GetPixel(1, 1).ToString)
            prevfn = New Bitmap(_bmp.Width, _bmp.Height)
            g = Graphics.FromImage(prevfn)
            ' Alpha comes from the percentage: 50% gives Int(127.5) = 127, and 100% gives 255.
            Dim o As Integer = Int((opct.Value / 100) * 255)
            Dim np As Color
            ' Each pixel's alpha is replaced rather than scaled, so pixels that were fully
            ' transparent also take alpha o; RGB is kept. GetPixel(1, 1) above needs an image of
            ' at least 2x2.
            For x As Integer = 0 To _bmp.Width - 1
                For ii As Integer = 0 To _bmp.Height - 1
                    np = _bmp.GetPixel(x, ii)
                    np = Color.FromArgb(o, np)
                    _bmp.SetPixel(x, ii, np)
                Next
            Next

            g.DrawImage(_bmp, 0, 0)
            g.Save()
            Main_Form.log("2 :" & _bmp.GetPixel(1, 1).ToString)
            ' The preview shows only the faded logo, not the background composite that RefreshAll
            ' builds.
            Logobox.Image = _bmp
        End If

    End Sub

    Private Sub translink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles translink.LinkClicked
        ' Only tells the user how to pick; the colour is picked in Logobox_Click.
        MsgBox("Click on the logo to choose the color you want to make transparent !", MsgBoxStyle.Information, "Transparency")
        transparent = True
    End Sub

    Private Sub scale_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles skale.Scroll
        ' Same table as FormClosing. For example, index 0 gives "x0.1" with factor 0.1, and 5
        ' gives "x1".
        Select Case skale.Value
            Case 0
                sklbl.Text = "x0.1"
                My.Settings.scale1 = 0
                My.Settings.scale = 0.1
            Case 1
                sklbl.Text = "x0.2"
                My.Settings.scale1 = 1
                My.Settings.scale = 0.2
            Case 2
                sklbl.Text = "x0.4"
                My.Settings.scale1 = 2
                My.Settings.scale = 0.4
            Case 3
                sklbl.Text = "x0.6"
                My.Settings.scale1 = 3
                My.Settings.scale = 0.6
            Case 4
                sklbl.Text = "x0.8"
                My.Settings.scale1 = 4
                My.Settings.scale = 0.8
            Case 5
                sklbl.Text = "x1"
                My.Settings.scale1 = 5
                My.Settings.scale = 1
            Case 6
                sklbl.Text = "x1.1"
                My.Settings.scale1 = 6
                My.Settings.scale = 1.1
            Case 7
                sklbl.Text = "x1.2"
                My.Settings.scale1 = 7
                My.Settings.scale = 1.2
            Case 8
                sklbl.Text = "x1.5"
                My.Settings.scale1 = 8
                My.Settings.scale = 1.5
            Case 9
                sklbl.Text = "x2"
                My.Settings.scale1 = 9
                My.Settings.scale = 2
            Case 10
                sklbl.Text = "x3"
                My.Settings.scale1 = 10
                My.Settings.scale = 3
        End Select
        ' With no logo, only the setting and the label change.
        If My.Settings.logo = Nothing Then Exit Sub
        Dim prevfn As Bitmap = CType(Image.FromFile(My.Settings.logo), Bitmap)
        Dim nfn As New Bitmap(CInt(prevfn.Width * My.Settings.scale), CInt(prevfn.Height * My.Settings.scale))
        Dim g As Graphics = Graphics.FromImage(nfn)
        g.DrawImage(prevfn, 0, 0, nfn.Width + 1, nfn.Height + 1)
        g.Save()
        prevfn = nfn
        ' With resizeit set, RefreshAll keeps the current frm and scales it itself with the new
        ' factor.
        resizeit = True
        Call RefreshAll(Nothing, Nothing)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        RefreshAll(Nothing, Nothing)
    End Sub
    Private Sub Logobox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Logobox.Click

        Dim pbox As Bitmap
        Dim colr As Color
        Dim pntold As New Point
        ' The click point is found in Logobox coordinates by subtracting the form and the nested
        ' control offsets from the screen position, and then (4, 22). For example, mouse (300,
        ' 250), form (100, 100), Logobox (20, 30) and both tab offsets (0, 0) give (180, 120),
        ' then (176, 98).
        Dim p As Point = (MousePosition - Me.Location - Logobox.Location - TabPage1.Location - TabControl1.Location)

        Dim pnt As Point = New Point(4, 22)
        pntold = p - pnt
        Main_Form.log(pntold)
        ' With no logo and no text the preview holds no image, and no colour is picked. The point
        ' must lie inside the image, or GetPixel throws.
        If Logobox.Image Is Nothing Then Exit Sub
        ' A copy is read, so GetPixel works whatever format the preview image has.
        pbox = New Bitmap(Logobox.Image)
        colr = pbox.GetPixel(pntold.X, pntold.Y)
        Eyed.BackColor = colr
        My.Settings.transpcolor = colr
        ' Ticking trans raises its own handler, which stores usetransp and redraws before this
        ' redraw.
        trans.Checked = True
        Call RefreshAll(Nothing, Nothing)
    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Eyed.Click
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Same effect as picking from the preview, but the colour comes from the dialog.
            My.Settings.transpcolor = ColorDialog1.Color
            trans.Checked = True
            Call RefreshAll(Nothing, Nothing)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Any error setting or reading the font is skipped, and the preview is still redrawn.
        On Error Resume Next

        FontDialog1.Font = My.Settings.logofont
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.logofont = FontDialog1.Font
        End If
        Call RefreshAll(Nothing, Nothing)
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles logotxt.TextChanged
        ' Each keystroke stores the text and redraws the preview.
        My.Settings.logotext = logotxt.Text
        Call RefreshAll(Nothing, Nothing)
    End Sub

    Private Sub textcol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textcol.Click
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim colr As Color = ColorDialog1.Color

            textcol.BackColor = colr
            logotxt.ForeColor = colr
            My.Settings.logocol = colr
        End If
        ' Redraws even when the dialog was cancelled.
        Call RefreshAll(Nothing, Nothing)
    End Sub

    Private Sub posx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles posy.Click, posx.Click
        Dim x As TextBox = CType(sender, TextBox)
        ' Selecting all the text on click lets typing replace the number.
        x.SelectionStart = 0
        x.SelectionLength = x.TextLength
    End Sub

    Private Sub posx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles posy.TextChanged, posx.TextChanged
        ' Shared by both boxes: the point is stored and redrawn only while both hold numbers.
        If IsNumeric(posx.Text) And IsNumeric(posy.Text) Then
            My.Settings.logotxtpos = New Point(Val(posx.Text), Val(posy.Text))
            Call RefreshAll(Nothing, Nothing)
        End If
    End Sub

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Capture is released first so that the message built below reaches the default window
        ' procedure while the button is still down.
        Me.Capture = False
        Dim m As Message = _
        Message.Create(Me.Handle, &HA1, New IntPtr(2), IntPtr.Zero)
        Me.DefWndProc(m)
    End Sub

    Private Sub TabPage3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage3.GotFocus
        Me.Height = 267

    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Collapses the form to 267 when the tab at index 1 is shown.
        If TabControl1.SelectedIndex = 1 Then Me.Height = 267
    End Sub

    ''' <summary>
    ''' Applies or clears the background on the main form, Recent and this form at once. The flag is
    ''' saved only by Apply or on closing.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles bkgr.CheckedChanged
        If bkgr.Checked = True Then
            My.Settings.useback = True
            Dim _bkgr As System.Drawing.Bitmap = My.Resources.bkg
            Main_Form.BackgroundImage = _bkgr
            Recent.BackgroundImage = _bkgr
            Me.BackgroundImage = _bkgr
            Me.TabPage1.BackgroundImage = _bkgr
            Me.TabPage3.BackgroundImage = _bkgr
        Else
            My.Settings.useback = False
            Dim _bkgr = Nothing
            Main_Form.BackgroundImage = _bkgr
            Recent.BackgroundImage = _bkgr
            Me.BackgroundImage = _bkgr
            Me.TabPage1.BackgroundImage = _bkgr
            Me.TabPage3.BackgroundImage = _bkgr
        End If
    End Sub
End Class
