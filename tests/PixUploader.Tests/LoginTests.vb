Imports System.Net
Imports PixUploader

<Collection("program")>
Public Class LoginTests

    ''' <summary>
    ''' A single left click at (5,5), which is what the login pictures' mouse-up handler receives.
    ''' </summary>
    Private Shared ReadOnly Left As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)

    ' Opens the fields with the key picture, fills them and presses the arrow, as a user does.
    Private Shared Function LogIn(ByVal user As String, ByVal password As String) As Main_Form
        Dim form As Main_Form = UploadTests.Ready(0)
        UI(Sub()
               ' An earlier test may have left a session open; the first click logs it out, so the
               ' next click opens the fields.
               If CStr(form.showlogin.Tag) = "logout" Then CallMember(form, "login_mup", form.showlogin, Left)
               CallMember(form, "login_mup", form.showlogin, Left)
               form.usrfield.Text = user
               form.pwfield.Text = password
               CallMember(form, "login_mup", form.log_in, Left)
           End Sub)
        Return form
    End Function

    Private Shared Function Cookies(ByVal form As Main_Form) As CookieCollection
        Return CType(GetField(form, "im_cookie"), CookieContainer).GetCookies(New Uri("http://www.imageshack.us/"))
    End Function

    <Fact>
    Public Sub LoggingInWelcomesTheUserAndKeepsTheCookies()
        PixUploader.My.Settings.remember = True
        PixUploader.My.Settings.im_usr = ""
        Dim form As Main_Form = LogIn("demo", Password)
        ' The welcome text and the images link appear only after the login reply has come back,
        ' hence the waits.
        Assert.True(WaitUntil(Function() Ask(Function() form.welcome.Text) = "Welcome back demo"))
        Assert.True(WaitUntil(Function() Ask(Function() form.myimgs.Visible)))
        Assert.Equal("logout", Ask(Function() CStr(form.showlogin.Tag)))
        Assert.True(GetField(form, "loggdin"))
        Assert.Equal({"myid", "myimages", "isUSER"}, Cookies(form).Cast(Of Cookie).Select(Function(c) c.Name).ToArray())
        Assert.Equal("demo", Cookies(form)("isUSER").Value)
        ' remember is on, so the name is written to the settings.
        Assert.Equal("demo", PixUploader.My.Settings.im_usr)
    End Sub

    <Fact>
    Public Sub ARefusedAccountShowsTheErrorAndTheFieldsAgain()
        PixUploader.My.Settings.remember = False
        PixUploader.My.Settings.im_usr = "demo"
        Dim form As Main_Form = LogIn("demo", "wrong")
        ' The watcher in the harness records the error box's text and answers it.
        Assert.True(WaitUntil(Function() Messages.Contains("Login error, please check your account details")))
        Assert.True(WaitUntil(Function() Ask(Function() form.log_in.Visible)))
        Assert.False(Ask(Function() form.myimgs.Visible))
        Assert.False(GetField(form, "loggdin"))
        ' A refused login leaves the cookie container empty.
        Assert.Equal(0, Cookies(form).Count)
    End Sub

    <Fact>
    Public Sub LoggingOutClearsTheSessionAndTheStoredAccount()
        PixUploader.My.Settings.remember = True
        Dim form As Main_Form = LogIn("demo", Password)
        Assert.True(WaitUntil(Function() Ask(Function() CStr(form.showlogin.Tag)) = "logout"))
        ' With the tag at "logout", clicking the key picture ends the session.
        UI(Sub() CallMember(form, "login_mup", form.showlogin, Left))
        Assert.Equal("login", Ask(Function() CStr(form.showlogin.Tag)))
        Assert.Equal("Logged out", Ask(Function() form.welcome.Text))
        Assert.False(Ask(Function() form.myimgs.Visible))
        Assert.False(GetField(form, "loggdin"))
        Assert.Equal(0, Cookies(form).Count)
        ' Logging out blanks both stored account settings, even though remember was on.
        Assert.Equal("", PixUploader.My.Settings.im_usr)
        Assert.Equal("", PixUploader.My.Settings.im_pw)
    End Sub

    <Fact>
    Public Sub APromptIsNoAccountAndEnterSavesTheEmailOfTheHostShown()
        Dim form As Main_Form = UploadTests.Ready(0)
        UI(Sub()
               If CStr(form.showlogin.Tag) = "logout" Then CallMember(form, "login_mup", form.showlogin, Left)
               CallMember(form, "login_mup", form.showlogin, Left)
               form.usrfield.Text = "demo"
           End Sub)
        ' The password field still shows its prompt.
        Assert.Equal("out", Ask(Function() CStr(form.log_in.Tag)))
        ' The fields stay up for easy-upload, as mini mode and back shows them: Enter saves its e-mail, each time.
        PixUploader.My.Settings.im_usr = "demo"
        UI(Sub()
               ' Index 1 is the easy-upload host, whose login takes an e-mail address.
               form.HostSelect.SelectedIndex = 1
               form.usrfield.Text = "me@example.org"
               form.pwfield.Text = "x"
               CallMember(form, "login_KeyDown", form.usrfield, New KeyEventArgs(Keys.Enter))
               ' Enter is pressed twice, and the e-mail is kept both times without changing the
               ' stored user.
               CallMember(form, "login_KeyDown", form.usrfield, New KeyEventArgs(Keys.Enter))
           End Sub)
        Assert.Equal("me@example.org", GetField(form, "mail"))
        Assert.Equal("demo", PixUploader.My.Settings.im_usr)
        ' The arrow is moved to this point while the fields stay up.
        Assert.Equal(New Point(461, 11), Ask(Function() form.log_in.Location))
    End Sub

    <Fact>
    Public Sub ARememberedAccountLogsInWhenTheWindowIsShown()
        Dim form As Main_Form = UploadTests.Ready(0)
        UI(Sub()
               ' The text is cleared so the wait below can only succeed on a welcome written by
               ' this login.
               form.welcome.Text = ""
               ' Shown first, so the assertion after OnShown proves that it hides the host choice.
               form.HostSelect.Visible = True
           End Sub)
        PixUploader.My.Settings.remember = True
        PixUploader.My.Settings.im_usr = "demo"
        ' The arrow stores the password field as shown, with the mark a remembered password carries.
        PixUploader.My.Settings.im_pw = "remo###this" & Password
        ' OnShown is run directly, as showing the window would run it.
        UI(Sub() CallMember(form, "OnShown", EventArgs.Empty))
        Assert.False(Ask(Function() form.HostSelect.Visible))
        Assert.True(WaitUntil(Function() Ask(Function() form.welcome.Text) = "Welcome back demo"))
        Assert.True(WaitUntil(Function() GetField(form, "loggdin")))
    End Sub

End Class
