Partial Public Class Main_Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shared mouse-up handler for the form's picture buttons; only the left button counts, and the
    ''' released button is told apart by comparing its Name with known controls. login_KeyDown and
    ''' the Settings menu item call it directly with a made-up left click, and sender must be a
    ''' PictureBox or the cast throws.
    ''' </summary>
    Private Sub login_mup(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles log_in.MouseUp, alwz.MouseUp, ref.MouseUp, conf.MouseUp, showlogin.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        Dim b As PictureBox = DirectCast(sender, PictureBox)
        ' The released button loses its border; alwz then sets its own border again below to show
        ' that always-on-top is on.
        b.BorderStyle = BorderStyle.None
        If b.Name = alwz.Name Then
            If TopMost Then
                TopMost = False
                alwz.BorderStyle = BorderStyle.None
            Else
                TopMost = True
                alwz.BorderStyle = BorderStyle.FixedSingle
            End If
        End If

        If b.Name = ref.Name Then
            Retry_Click(Retry, Nothing)
        End If
        If b.Name = "Rite" Then
            ' The index only moves while inside the list: with 3 items, stepping right from index
            ' 2 leaves it at 2, and stepping left from 0 leaves it at 0.
            If NewLinx.SelectedIndex < NewLinx.Items.Count - 1 Then NewLinx.SelectedIndex += 1

        End If
        If b.Name = "Leff" Then
            If NewLinx.SelectedIndex > 0 Then NewLinx.SelectedIndex -= 1
        End If

        If b.Name = conf.Name Then
            Config.Show()
            Config.Visible = True
            Config.WindowState = FormWindowState.Normal
            ' Turning TopMost on and then off brings Config in front of other windows without
            ' leaving it always on top; it stays on top only while the main form is.
            Config.TopMost = True
            Config.TopMost = False
            If TopMost Then Config.TopMost = True
            Config.WindowState = FormWindowState.Normal
        End If
        If b.Name = showlogin.Name Then
            If HostSelect.SelectedIndex = -1 Then Exit Sub
            ' The showlogin Tag is login while no session is open. The = False binds tighter than
            ' And, so the panel opens only when the chosen host is none of the three listed by
            ' name.
            If showlogin.Tag = "login" And (HostSelect.Text = "Imagik.fr" Or HostSelect.Text = "PicLeech" Or HostSelect.Text = "easy-upload") = False Then
                usrfield.Visible = True
                If HostSelect.SelectedIndex = 0 Or HostSelect.SelectedIndex = -2 Or HostSelect.SelectedIndex = -3 Then
                    pwfield.Visible = True
                    usrfield.Text = "username / e-mail"
                    pwfield.PasswordChar = Nothing
                    pwfield.Text = "password"
                Else
                    ' For these hosts pwfield gets filler text instead of a prompt, which lets
                    ' login_TextChanged enable the button; log_in moves 180 pixels left, from x
                    ' 461 to 281, and the index 1 login moves it back to 461.
                    usrfield.Text = "registered e-mail"
                    pwfield.Text = "password1"
                    log_in.Location = New Point(461 - 180, log_in.Location.Y)
                End If
                log_in.Visible = True
                ' The button starts in its out state until login_TextChanged sees real entries in
                ' both fields.
                log_in.Image = My.Resources.delete
                log_in.Tag = "out"
                usrfield.ForeColor = c1
                welcome.Visible = False
                If Me.Width < 517 Then Me.Width = 517
                If HostSelect.SelectedIndex = 0 Then
                    If My.Settings.im_usr <> "" Then
                        usrfield.Text = My.Settings.im_usr
                        usrfield.ForeColor = Color.Black
                        If My.Settings.im_pw <> "" Then
                            pwfield.PasswordChar = "•"
                            ' A restored password is stored behind the 11-character marker that
                            ' login() strips, which also keeps the field from matching the
                            ' password prompt.
                            pwfield.Text = "remo###this" & My.Settings.im_pw
                            pwfield.ForeColor = Color.Black
                            pwfield.PasswordChar = "•"
                        End If
                    End If
                End If
                If HostSelect.SelectedIndex = -2 Then
                    If My.Settings.bk_usr <> "" Then
                        usrfield.Text = My.Settings.bk_usr
                        usrfield.ForeColor = Color.Black
                        If My.Settings.bk_pw <> "" Then
                            pwfield.PasswordChar = "•"
                            pwfield.Text = "remo###this" & My.Settings.bk_pw
                            pwfield.ForeColor = Color.Black
                            pwfield.PasswordChar = "•"
                        End If
                    End If
                End If
                If HostSelect.SelectedIndex = -1 Then
                    If My.Settings.pc_usr <> "" Then
                        usrfield.Text = My.Settings.pc_usr
                        usrfield.ForeColor = Color.Black
                        If My.Settings.pc_pw <> "" Then
                            pwfield.PasswordChar = "•"
                            pwfield.Text = "remo###this" & My.Settings.pc_pw
                            pwfield.ForeColor = Color.Black
                            pwfield.PasswordChar = "•"
                        End If
                    End If
                End If
                ' This runs after any restore, so a restored password is also drawn in the c2
                ' colour.
                pwfield.ForeColor = c2
                HostSelect.Visible = False
            ElseIf showlogin.Tag = "login" And HostSelect.Text = "Imagik.fr (no login)" Then

            Else
                ' Logout clears im_cookie, the saved e-mail, myimages and the stored im_ account,
                ' then shows the host list again; the bk_ and pc_ accounts stay stored.
                showlogin.Tag = "login"
                welcome.Text = "Logged out"
                myimgs.Visible = False
                welcome.Visible = False
                HostSelect.Text = "Logged out"
                im_cookie = New System.Net.CookieContainer()
                mail = ""
                myimages = ""
                My.Settings.im_pw = ""
                My.Settings.im_usr = ""
                HostSelect.Visible = True
                loggdin = False
            End If
        End If

        If b.Name = log_in.Name Then
            ' The Tag comes from login_TextChanged: in means both fields hold real entries;
            ' otherwise the Else below closes the panel without logging in.
            If log_in.Tag = "in" Then
                If HostSelect.SelectedIndex = 0 Then
                    log_in.Visible = False
                    ' A throbber takes the button's place, shifted by (2, 4): a button at (461,
                    ' 20) puts it at (463, 24). Label2_change hides it when the login reports
                    ' loggdin or loginerr.
                    th.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.Heartbeat
                    th.Size = New System.Drawing.Size(24, 25)
                    th.Name = "thb"
                    th.Parent = Me.GroupBox1
                    th.Location = log_in.Location + New Point(2, 4)
                    th.Visible = True
                    HostSelect.Visible = False
                    th.CreateControl()
                    th.Show()
                    Dim remember As MsgBoxResult
                    ' The account is offered for saving only when none is stored yet; with
                    ' Remember me on, no question is asked and the typed entries are saved at
                    ' once.
                    If My.Settings.im_usr = "" Then
                        If My.Settings.remember = False Then remember = MsgBox("Do you want the program to remember this account?", MsgBoxStyle.YesNo, "Remember me!") Else remember = MsgBoxResult.Yes
                        If remember = MsgBoxResult.Yes Then
                            My.Settings.im_usr = usrfield.Text : My.Settings.im_pw = pwfield.Text
                        ElseIf remember = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    ElseIf My.Settings.remember = True Then
                        ' With an account stored and Remember me on, the typed entries overwrite
                        ' the stored ones on each login; with Remember me off nothing is saved.
                        If My.Settings.remember = False Then
                        Else : remember = MsgBoxResult.Yes
                        End If
                        If remember = MsgBoxResult.Yes Then
                            My.Settings.im_usr = usrfield.Text : My.Settings.im_pw = pwfield.Text
                        ElseIf remember = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    login(usrfield.Text, pwfield.Text)
                ElseIf HostSelect.SelectedIndex = 1 Then
                    ' Host 1 needs only an e-mail: it is kept in mail for the upload form, and
                    ' login() returns at once for this index, so no request is made.
                    mail = usrfield.Text
                    login("unloco", "unloco")

                    usrfield.Visible = False
                    log_in.Visible = False
                    welcome.Visible = True
                    log_in.Location = New Point(461, log_in.Location.Y)
                    welcome.Text = "e-mail saved"
                    showlogin.Image = My.Resources.logout
                    showlogin.Tag = "logout"
                ElseIf HostSelect.SelectedIndex = -2 Then
                    log_in.Visible = False
                    th.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.Heartbeat
                    th.Size = New System.Drawing.Size(24, 25)
                    th.Name = "thb"
                    th.Parent = Me.GroupBox1
                    th.Location = log_in.Location + New Point(2, 4)
                    th.Visible = True
                    HostSelect.Visible = False
                    th.CreateControl()
                    th.Show()
                    If My.Settings.bk_usr = "" Then
                        Dim remember As MsgBoxResult
                        If My.Settings.remember = False Then remember = MsgBox("Do you want the program to remember this account?", MsgBoxStyle.YesNo, "Remember me!") Else remember = MsgBoxResult.Yes
                        If remember = MsgBoxResult.Yes Then
                            My.Settings.bk_usr = usrfield.Text : My.Settings.bk_pw = pwfield.Text
                        ElseIf remember = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    ElseIf My.Settings.remember = True Then
                        Dim remember As MsgBoxResult
                        If My.Settings.remember = False Then
                        Else : remember = MsgBoxResult.Yes
                        End If
                        If remember = MsgBoxResult.Yes Then
                            My.Settings.bk_usr = usrfield.Text : My.Settings.bk_pw = pwfield.Text
                        ElseIf remember = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    once = 0
                    msg = 0
                ElseIf HostSelect.SelectedIndex = 3 Then
                    ' Same steps as host 0, using the pc_ settings; login() then starts the thread
                    ' for index 3.
                    log_in.Visible = False
                    th.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.Heartbeat
                    th.Size = New System.Drawing.Size(24, 25)
                    th.Name = "thb"
                    th.Parent = Me.GroupBox1
                    th.Location = log_in.Location + New Point(2, 4)
                    th.Visible = True
                    HostSelect.Visible = False
                    th.CreateControl()
                    th.Show()
                    If My.Settings.pc_usr = "" Then
                        Dim remember As MsgBoxResult
                        If My.Settings.remember = False Then remember = MsgBox("Do you want the program to remember this account?", MsgBoxStyle.YesNo, "Remember me!") Else remember = MsgBoxResult.Yes
                        If remember = MsgBoxResult.Yes Then
                            My.Settings.pc_usr = usrfield.Text : My.Settings.pc_pw = pwfield.Text
                        ElseIf remember = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    ElseIf My.Settings.remember = True Then
                        Dim remember As MsgBoxResult
                        If My.Settings.remember = False Then
                        Else : remember = MsgBoxResult.Yes
                        End If
                        If remember = MsgBoxResult.Yes Then
                            My.Settings.pc_usr = usrfield.Text : My.Settings.pc_pw = pwfield.Text
                        ElseIf remember = MsgBoxResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    login(usrfield.Text, pwfield.Text)
                End If

            Else
                ' Pressing the button in its out state closes the panel and shows the host list
                ' again without logging in.
                HostSelect.Visible = True
                usrfield.Visible = False
                pwfield.Visible = False
                log_in.Visible = False
                myimgs.Visible = False
            End If

        End If
    End Sub




    ''' <summary>
    ''' Clears a prompt when a field is clicked or focused. And binds tighter than Or, so the test
    ''' reads (user prompt in usrfield) Or (password prompt in pwfield): a user name typed as
    ''' password is kept, and a restored password behind its marker is never cleared.
    ''' </summary>
    Private Sub login_click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pwfield.Click, usrfield.Click, pwfield.GotFocus, usrfield.GotFocus
        Dim b As TextBox = DirectCast(sender, TextBox)
        If (b.Text = "username / e-mail" Or b.Text = "registered e-mail") And b.Name = usrfield.Name Or b.Text = "password" And b.Name = pwfield.Name Then
            b.Text = ""
        End If
        b.ForeColor = Color.Black
        ' The password mask is applied whenever pwfield is clicked or focused, real text or not.
        If b.Name = pwfield.Name Then pwfield.PasswordChar = "•"
    End Sub
    ''' <summary>
    ''' Puts the prompt back into a field left empty. The user prompt depends on the host, index 0
    ''' getting the user-name form; the password prompt is shown unmasked, as PasswordChar Nothing
    ''' is character 0, which a TextBox treats as no mask.
    ''' </summary>
    Private Sub login_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pwfield.LostFocus, usrfield.LostFocus
        Dim b As TextBox = DirectCast(sender, TextBox)

        If b.Name = usrfield.Name And usrfield.Text = "" Then
            If HostSelect.SelectedIndex = 0 Then
                usrfield.Text = "username / e-mail"
            Else
                usrfield.Text = "registered e-mail"
            End If
            usrfield.ForeColor = c1

        End If
        If b.Name = pwfield.Name And pwfield.Text = "" Then
            pwfield.Text = "password"
            pwfield.PasswordChar = Nothing
            pwfield.ForeColor = c2
        End If
    End Sub

    Private Sub login_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pwfield.TextChanged, usrfield.TextChanged
        ' A prompt is no account. The e-mail-only fields hold "password1" in their hidden password field.
        If usrfield.Text <> "" And (usrfield.Text <> "username / e-mail" And usrfield.Text <> "registered e-mail") And pwfield.Text <> "" And pwfield.Text <> "password" Then
            ' login_mup and login_KeyDown read this Tag before logging in; the image only shows
            ' the state.
            log_in.Image = My.Resources.login
            log_in.Tag = "in"
        Else
            log_in.Image = My.Resources.delete
            log_in.Tag = "out"

        End If
    End Sub


    ''' <summary>
    ''' Copies the shown image's address when it is an http link. With no image loaded ImageLocation
    ''' is Nothing and StartsWith throws; that, like a clipboard failure, is swallowed by the empty
    ''' Catch.
    ''' </summary>
    Private Sub Pict_Click(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Pict.MouseClick
        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        Try

            If Pict.ImageLocation.StartsWith("http://") Then
                Clipboard.SetText(Pict.ImageLocation)
                Lbl.Text = "Link Copied"
            End If

        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Label2 serves as a message channel: the login code sends it codes through Me.Invoke with
    ''' inv2. Each code is acted on and the text set to a single space, which fires this handler
    ''' again with a value no branch takes, leaving the label ready for the next code, even a repeat
    ''' of the last one.
    ''' </summary>
    Private Sub Label2_change(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label2.TextChanged
        Select Case Label2.Text
            Case "loggdin"
                usrfield.Visible = False
                pwfield.Visible = False
                log_in.Visible = False
                showlogin.Image = My.Resources.logout
                showlogin.Tag = "logout"
                Label2.Text = " "
                myimgs.Visible = True
                loggdin = True
                th.Hide()

            Case "loginerr"

                th.Hide()
                log_in.Show()
                myimgs.Visible = False
                ' A failed login drops any cookies im_login stored before the failure was known.
                im_cookie = New System.Net.CookieContainer()
                myimages = ""
                Label2.Text = " "
                loggdin = False
            Case "copy"
                If Pict.ImageLocation <> Nothing Then
                    Clipboard.SetText(Pict.ImageLocation)
                    Lbl.Text = "Link Copied (Auto)"

                End If
                Label2.Text = " "
        End Select
        ' Codes carrying data are checked by prefix after the Select: info is 4 characters and
        ' pcinfo 6, so pcinfobob shows Welcome back bob; a pcinfo code does not start with info,
        ' so the two never clash.
        If Label2.Text.StartsWith("info") Then
            welcome.Text = "Welcome back " & Label2.Text.Substring(4)
            welcome.Visible = True
            Label2.Text = " "
        End If
        If Label2.Text.StartsWith("pcinfo") Then
            welcome.Text = "Welcome back " & Label2.Text.Substring(6)
            welcome.Visible = True
            Label2.Text = " "
        End If
    End Sub


    Private Sub HostSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HostSelect.Click

        If HostSelect.SelectedIndex = -1 Then
            Exit Sub
        End If

    End Sub

    Private Sub HostSelect_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HostSelect.MouseDoubleClick
        ' Double-clicking steps to the next host and wraps: with 4 hosts, index 3 goes back to 0.
        If HostSelect.SelectedIndex < HostSelect.Items.Count - 1 Then
            HostSelect.SelectedIndex += 1
        Else : HostSelect.SelectedIndex = 0

        End If

    End Sub


    ''' <summary>
    ''' Opens the login panel for host 0 and fills in the stored account when both user and password
    ''' are saved, the password behind the marker login() removes.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If HostSelect.SelectedIndex = 0 Then

            usrfield.Visible = True
            pwfield.Visible = True
            log_in.Visible = True
            If HostSelect.SelectedIndex = 0 Then
                usrfield.Text = "username / e-mail"
            Else
                usrfield.Text = "registered e-mail"
            End If

            usrfield.ForeColor = c1
            pwfield.Text = "password"
            welcome.Visible = False
            If Me.Width < 517 Then Me.Width = 517
            If My.Settings.im_usr <> "" And My.Settings.im_pw <> "" Then
                usrfield.Text = My.Settings.im_usr
                pwfield.Text = "remo###this" & My.Settings.im_pw
                usrfield.ForeColor = Color.Black
                pwfield.ForeColor = Color.Black
                pwfield.PasswordChar = "•"
            End If
            pwfield.ForeColor = c2
            HostSelect.Visible = False
        End If
    End Sub


    Private Sub Link_lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles myimgs.LinkClicked
        ' In single-line form the Else belongs to the inner If, so for host 0 the gallery opens
        ' with the myimages value when known and without it otherwise, and other hosts skip this
        ' line.
        If HostSelect.SelectedIndex = 0 Then If myimages <> "" Then Process.Start("http://my.imageshack.us/v_images_old.php?cookie=" & myimages) Else Process.Start("http://my.imageshack.us/v_images_old.php")
        If HostSelect.SelectedIndex = 2 Then Process.Start(bk_images)
        If HostSelect.SelectedIndex = 3 Then Process.Start("http://pic.leech.it/u_home.php")
    End Sub

    ''' <summary>
    ''' Enter logs in from either field. For host 0 the steps of login_mup run inline, but the
    ''' remember question is asked whenever no user and no password are stored, whatever the
    ''' Remember me setting.
    ''' </summary>
    Private Sub login_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles pwfield.KeyDown, usrfield.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Another host's fields log in as its arrow does.
            If log_in.Tag = "in" And HostSelect.SelectedIndex <> 0 Then
                login_mup(log_in, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            ElseIf log_in.Tag = "in" Then
                log_in.Visible = False
                th.Style = AnimatedThrobber.Nomad.Controls.ThrobberStyle.Heartbeat
                th.Size = New System.Drawing.Size(24, 25)
                th.Name = "thb"
                th.Parent = Me.GroupBox1
                th.Location = log_in.Location + New Point(2, 4)
                th.Visible = True
                HostSelect.Visible = False
                th.CreateControl()
                th.Show()
                If My.Settings.im_usr = "" And My.Settings.im_pw = "" Then
                    Dim remember As MsgBoxResult
                    remember = MsgBox("Do you want the program to remember this account?", MsgBoxStyle.YesNo, "Remember me!")
                    If remember = MsgBoxResult.Yes Then
                        My.Settings.im_usr = usrfield.Text
                        My.Settings.im_pw = pwfield.Text
                    ElseIf remember = MsgBoxResult.Cancel Then
                        Exit Sub
                    End If
                End If
                login(usrfield.Text, pwfield.Text)
            Else
                MsgBox("Please fill in all the fields")
            End If
        End If
    End Sub
    Private Sub Pict_LoadProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles Pict.LoadProgressChanged
        ' The throbber is shown only outside minimode, but is brought to the front in both;
        ' Pict_LoadCompleted hides it again.
        If minimode = False Then _mainthrobber.BackColor = Color.Transparent : _mainthrobber.Visible = True
        _mainthrobber.BackColor = Color.Transparent
        _mainthrobber.BringToFront()
    End Sub
    Private Sub Pict_LoadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles Pict.LoadCompleted

        _mainthrobber.Visible = False
    End Sub

    ''' <summary>
    ''' Restores the remembered session: with Remember me on and an ImageShack account stored, logs in.
    ''' </summary>
    Private Sub Main_Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The stored password is passed as stored; login() strips the marker only when it is
        ' there.
        If My.Settings.remember And My.Settings.im_usr <> "" And HostSelect.SelectedIndex = 0 Then HostSelect.Visible = False : login(My.Settings.im_usr, My.Settings.im_pw)
    End Sub

    Private Sub CloseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CloseToolStripMenuItem1.Click
        keepOpen = True
        Me.Close()
    End Sub

    Private Sub ShowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShowToolStripMenuItem.Click
        ' Reuses the tray icon's double-click handler, passing Nothing as its event data.
        NotifyIcon1_MouseDoubleClick(NotifyIcon1, Nothing)
    End Sub

    Private Sub SettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SettingsToolStripMenuItem.Click
        ' A made-up left click is needed because login_mup ignores other buttons; conf is matched
        ' by name.
        login_mup(conf, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Private Sub TransparencyOnOffToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TransparencyOnOffToolStripMenuItem.Click
        ' Any opacity below 1 counts as translucent, so the toggle goes back to fully opaque
        ' first.
        If Me.Opacity < 1 Then
            Me.Opacity = 1
        Else
            Me.Opacity = 0.7
        End If
    End Sub

    Private Sub ViewInBrowserToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewInBrowserToolStripMenuItem.Click
        Try
            If Pict.ImageLocation <> Nothing AndAlso Pict.ImageLocation.StartsWith("http://") Then Process.Start(Pict.ImageLocation)
        Catch ex As Exception
            log("View in browser: " + ex.Message)
        End Try
    End Sub

    Private Sub Pict_LocationChanged(sender As Object, e As EventArgs) Handles Pict.LocationChanged
        ' p follows Pict wherever it is placed, including the resets in Pict_MouseLeave and
        ' Pict_MouseUp.
        p.Location = Pict.Location
    End Sub

    Private Sub HostSelect_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles HostSelect.SelectedIndexChanged
        Host.Text = HostSelect.Text
    End Sub

    Private Sub NewLinx_Click(sender As System.Object, e As System.EventArgs) Handles NewLinx.Click
        ' Selects the whole text, so a click marks the entire link at once.
        NewLinx.Select(0, NewLinx.Text.Length)
    End Sub



    Private Sub NewLinx_SelectedItemChanged(sender As Object, e As System.EventArgs) Handles NewLinx.SelectedItemChanged

        If NewLinx.Text <> Nothing And NewLinx.Text.StartsWith("http://") Then
            Pict.ImageLocation = NewLinx.Text
            ' The counter is 1-based: the first of 5 links shows 1/5.
            Lbl.Text = "Image Displayed " & (NewLinx.SelectedIndex + 1).ToString & "/" & NewLinx.Items.Count.ToString
        End If
    End Sub

    Private Sub Pict_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pict.MouseDown

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
    End Sub

    Private Sub Pict_MouseLeave(sender As Object, e As System.EventArgs) Handles Pict.MouseLeave
        If minimode = False Then
            ' Resting spot of the picture: (68, 58) in the normal layout, (10, 20) in minimode.
            Pict.Location = New Point(68, 58)

        Else
            Pict.Location = New Point(10, 20)
        End If
    End Sub
    ''' <summary>
    ''' A left release puts the picture back in its resting spot and copies its http link; errors,
    ''' including a missing image, are swallowed.
    ''' </summary>
    Private Sub Pict_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Pict.MouseUp

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub
        If minimode = False Then
            Pict.Location = New Point(68, 58)

        Else
            Pict.Location = New Point(10, 20)

        End If
        Try

            If Pict.ImageLocation.StartsWith("http://") Then
                Clipboard.SetText(Pict.ImageLocation)
                Lbl.Text = "Link Copied"
            End If

        Catch ex As Exception
        End Try
    End Sub
End Class
