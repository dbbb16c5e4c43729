Imports Microsoft.Win32
Imports PixUploader

''' <summary>
''' Tests in this collection run one at a time against the single running program and share its
''' My.Settings, so each test sets the settings it relies on and puts back the ones that would
''' change later tests.
''' </summary>
<Collection("program")>
Public Class ConfigTests

    ' The settings window as the tray menu's Settings item opens it.
    Private Shared Function OpenSettings() As Config
        Dim form As Main_Form = App()
        UI(Sub() form.SettingsToolStripMenuItem.PerformClick())
        ' The form is read through the program's default instance on the UI thread; the menu click
        ' above is what makes that instance the window on screen.
        Dim config As Config = Ask(Function() PixUploader.My.MyProject.Forms.Config)
        ' Each test starts on the first tab, whatever tab an earlier test left selected.
        UI(Sub() config.TabControl1.SelectedIndex = 0)
        Return config
    End Function

    <Fact>
    Public Sub AnUploadCarriesTheLogoAtTheCheckedPositionsScaled()
        ' With scale 2 the 10 by 10 logo is drawn as 20 by 20: box 1 covers 0 to 19 on both axes,
        ' and box 9 on a 100 by 80 picture starts at 100-20=80 and 80-20=60.
        Dim logo As String = Picture("logo.png", Color.Red, 10, 10)
        Dim form As Main_Form = UploadTests.Ready(1)
        Dim config As Config = OpenSettings()
        PixUploader.My.Settings.logo = logo
        PixUploader.My.Settings.logotext = ""
        PixUploader.My.Settings.usetransp = False
        PixUploader.My.Settings.scale = 2
        UI(Sub()
               config.C1.Checked = True
               config.C9.Checked = True
           End Sub)
        ' (15,15) lies in the top-left logo and (85,65) in the bottom-right one; (25,25) is just
        ' past the first logo, and (50,40) is the centre, which stays white because no middle box
        ' is checked.
        UI(Sub() form.carry(" ", Picture("stamped.png", Color.White, 100, 80)))
        Assert.True(UploadTests.Finished(form))
        Using uploaded As New Bitmap(New IO.MemoryStream(Fetch(Ask(Function() form.DLink.Text))))
            Assert.Equal(Color.Red.ToArgb(), uploaded.GetPixel(15, 15).ToArgb())
            Assert.Equal(Color.Red.ToArgb(), uploaded.GetPixel(85, 65).ToArgb())
            Assert.Equal(Color.White.ToArgb(), uploaded.GetPixel(25, 25).ToArgb())
            Assert.Equal(Color.White.ToArgb(), uploaded.GetPixel(50, 40).ToArgb())
        End Using
        ' The same link that the check-string test uses to turn the logo off also clears the boxes
        ' ticked here.
        UI(Sub() CallMember(config, "LinkLabel1_LinkClicked", config.LinkLabel1, Nothing))
        PixUploader.My.Settings.logo = ""
    End Sub

    <Fact>
    Public Sub FreshSettingsDrawTheLogoAtX1AndTheTextVisible()
        Dim config As Config = OpenSettings()
        PixUploader.My.Settings.scale = 0
        PixUploader.My.Settings.logo = Picture("freshlogo.png", Color.Red, 10, 10)
        PixUploader.My.Settings.check = "1"
        PixUploader.My.Settings.usetransp = False
        PixUploader.My.Settings.logotext = "Pix"
        PixUploader.My.Settings.logotxtpos = New Point(0, 20)
        ' Load is run again so the window reads the settings set above, as a fresh start would.
        UI(Sub() CallMember(config, "cfg_Load", config, EventArgs.Empty))
        Using marked As New Bitmap(App.insertLogo(Picture("fresh.png", Color.White, 100, 50)))
            ' At scale 0 the logo keeps its 10 by 10 size, so (9,9) is its last pixel and (12,5)
            ' lies beside it.
            Assert.Equal(Color.Red.ToArgb(), marked.GetPixel(9, 9).ToArgb())
            Assert.Equal(Color.White.ToArgb(), marked.GetPixel(12, 5).ToArgb())
            ' The text in the colour that fresh settings hold.
            Assert.Contains(Enumerable.Range(0, 600), Function(i) marked.GetPixel(i Mod 40, 20 + i \ 40).R < 100)
        End Using
        PixUploader.My.Settings.logo = ""
        PixUploader.My.Settings.logotext = ""
    End Sub

    <Fact>
    Public Sub TheOpacitySliderFadesAPaletteLogoAndAnEmptyPreviewPicksNoColour()
        Dim config As Config = OpenSettings()
        Dim logo As String = IO.Path.Combine(IO.Path.GetTempPath(), "pixtests-logo.gif")
        ' The PNG is saved again as a GIF so that the logo is a palette image.
        Using gif As New Bitmap(Picture("giflogo.png", Color.Red, 10, 10))
            gif.Save(logo, Imaging.ImageFormat.Gif)
        End Using
        PixUploader.My.Settings.logo = logo
        UI(Sub()
               config.opct.Value = 50
               CallMember(config, "opacity_Scroll", config.opct, EventArgs.Empty)
           End Sub)
        ' The slider at 50 gives half of 255, and the pixel reads back with alpha 127.
        Assert.Equal(127, Ask(Function() CType(config.Logobox.Image, Bitmap).GetPixel(5, 5).A))
        PixUploader.My.Settings.logo = ""
        ' With no logo file and no preview image, clicking the preview must leave it empty.
        UI(Sub()
               config.Logobox.Image = Nothing
               CallMember(config, "Logobox_Click", config.Logobox, EventArgs.Empty)
           End Sub)
        Assert.Null(Ask(Function() config.Logobox.Image))
    End Sub

    <Fact>
    Public Sub ThePositionBoxesMakeTheCheckString()
        Dim config As Config = OpenSettings()
        ' Turning the logo off first starts the check string from no ticked boxes.
        UI(Sub() CallMember(config, "LinkLabel1_LinkClicked", config.LinkLabel1, Nothing))
        UI(Sub()
               ' C7 is ticked before C1, yet the string lists them in ascending order as "1,7".
               config.C7.Checked = True
               config.C1.Checked = True
           End Sub)
        Assert.Equal("1,7", PixUploader.My.Settings.check)
        UI(Sub() CallMember(config, "LinkLabel1_LinkClicked", config.LinkLabel1, Nothing))
        Assert.Equal("Logo disabled", Ask(Function() config.status.Text))
        Assert.Equal("", PixUploader.My.Settings.check)
    End Sub

    <Fact>
    Public Sub ApplySavesTheOptionsAndLoadReadsTheTrayBack()
        Dim config As Config = OpenSettings()
        ' A stored password, so that clearing remember_me can be seen to blank it.
        PixUploader.My.Settings.im_pw = "secret"
        UI(Sub()
               config.TabControl1.SelectedIndex = 1
               config.min.Checked = True
               config.clz.Checked = True
               config.autocopy.Checked = True
               config.remember_me.Checked = False
               config.HostSelect.SelectedIndex = 2
               config.Apply.PerformClick()
           End Sub)
        ' Both boxes together give 3; with only clz ticked the value is 2.
        Assert.Equal(3, PixUploader.My.Settings.tray)
        Assert.True(PixUploader.My.Settings.autocopy)
        Assert.Equal("", PixUploader.My.Settings.im_pw)
        Assert.Equal("PicLeech", PixUploader.My.Settings.defaulthost)
        UI(Sub()
               config.min.Checked = False
               config.Apply.PerformClick()
           End Sub)
        Assert.Equal(2, PixUploader.My.Settings.tray)
        UI(Sub()
               config.min.Checked = True
               config.clz.Checked = True
               ' With tray at 2, Load sets min off and clz on, overriding the ticks made just
               ' before it.
               CallMember(config, "cfg_Load", config, EventArgs.Empty)
           End Sub)
        Assert.False(Ask(Function() config.min.Checked))
        Assert.True(Ask(Function() config.clz.Checked))
        PixUploader.My.Settings.tray = 0
        PixUploader.My.Settings.autocopy = False
    End Sub

    <Fact>
    Public Sub TheShellEntryIsWrittenAndRemoved()
        Dim config As Config = OpenSettings()
        Const entry As String = "SystemFileAssociations\image\shell\Upload with Pix Uploader"
        UI(Sub()
               config.TabControl1.SelectedIndex = 1
               config._Shell.Checked = True
               config.Apply.PerformClick()
           End Sub)
        Assert.True(PixUploader.My.Settings.shell)
        ' The command quotes both the program path and the %1 file argument.
        Assert.Equal("""" & Application.ExecutablePath & """ ""%1""", CStr(Registry.ClassesRoot.OpenSubKey(entry & "\command").GetValue("")))
        UI(Sub()
               config._Shell.Checked = False
               config.Apply.PerformClick()
           End Sub)
        Assert.False(PixUploader.My.Settings.shell)
        ' Unticking removes the whole entry key, not only its command value.
        Assert.Null(Registry.ClassesRoot.OpenSubKey(entry))
    End Sub

End Class
