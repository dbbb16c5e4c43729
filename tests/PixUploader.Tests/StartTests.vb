Imports PixUploader
Imports Microsoft.Win32

<Collection("program")>
Public Class StartTests

    <Fact>
    Public Sub MainWindowOpensThroughTheProgramsStart()
        ' App() returns only after the window has shown and Load has marked the login picture.
        Dim form As Main_Form = App()
        ' App() waited for Form1_Load to mark the login picture; its last step registers the pix: link protocol.
        Assert.True(Ask(Function() form.Visible))
        Dim command As RegistryKey = Registry.ClassesRoot.OpenSubKey("pix\shell\open\command")
        ' The protocol command quotes the program path and the %1 argument.
        Assert.Equal("""" & Application.ExecutablePath & """ ""%1""", CStr(command.GetValue("")))
    End Sub

    <Fact>
    Public Sub LogoPositionsFollowTheGridOfThePositionBoxes()
        ' Box positions on a 300 by 200 picture for a 40 by 20 logo: middle x is (300-40)/2=130,
        ' right x is 260, middle y is (200-20)/2=90, bottom y is 180.
        Dim backgr As New Bitmap(300, 200), logo As New Bitmap(40, 20)
        PixUploader.My.Settings.scale = 1
        Assert.Equal(New Point(0, 0), App.getLogoPos("1"c, backgr, logo))
        Assert.Equal(New Point(130, 0), App.getLogoPos("2"c, backgr, logo))
        Assert.Equal(New Point(260, 0), App.getLogoPos("3"c, backgr, logo))
        Assert.Equal(New Point(130, 90), App.getLogoPos("5"c, backgr, logo))
        Assert.Equal(New Point(0, 180), App.getLogoPos("7"c, backgr, logo))
        ' Characters that are not box numbers 1 to 9 give X of -1.
        Assert.Equal(-1, App.getLogoPos(","c, backgr, logo).X)
        Assert.Equal(-1, App.getLogoPos("0"c, backgr, logo).X)
        ' Scaled, the logo still ends at the bottom right corner.
        PixUploader.My.Settings.scale = 2
        ' At scale 2 the logo is 80 by 40, so box 9 gives 300-80=220 and 200-40=160.
        Assert.Equal(New Point(220, 160), App.getLogoPos("9"c, backgr, logo))
    End Sub

    <Fact>
    Public Sub InsertLogoLeavesAPictureWithoutLogoAsItIs()
        PixUploader.My.Settings.logo = ""
        PixUploader.My.Settings.logotext = ""
        Dim pic As String = Picture("plain.png", Color.Green)
        ' With neither a logo nor a logo text, the path that comes back is the one passed in.
        Assert.Equal(pic, App.insertLogo(pic))
    End Sub

    <Fact>
    Public Sub InsertLogoDrawsTheLogoWithoutItsTransparentColourAndKeepsTheFormat()
        Dim logo As New Bitmap(10, 10)
        Using g As Graphics = Graphics.FromImage(logo)
            g.Clear(Color.Red)
            ' The left half of the logo is blue and the right half stays red, the colour made
            ' transparent below.
            g.FillRectangle(Brushes.Blue, 0, 0, 5, 10)
        End Using
        PixUploader.My.Settings.logo = IO.Path.Combine(IO.Path.GetTempPath(), "pixtests-logo.png")
        logo.Save(PixUploader.My.Settings.logo, Imaging.ImageFormat.Png)
        PixUploader.My.Settings.logotext = ""
        PixUploader.My.Settings.check = "3"
        PixUploader.My.Settings.scale = 1
        PixUploader.My.Settings.usetransp = True
        PixUploader.My.Settings.transpcolor = Color.Red
        ' With box 3, the 10 by 10 logo covers x 90 to 99 and y 0 to 9 of the 100 by 50 JPEG.
        Dim marked As String = App.insertLogo(Picture("photo.jpg", Color.White, 100, 50))
        Using result As New Bitmap(marked)
            Assert.Equal(Imaging.ImageFormat.Jpeg, result.RawFormat)
            ' Thresholds rather than exact colours, because JPEG saving shifts the pixel values.
            Assert.True(result.GetPixel(92, 5).B > 200 And result.GetPixel(92, 5).R < 60, "logo at the top right")
            ' (97,5) lies in the red half, so the white picture shows through.
            Assert.True(result.GetPixel(97, 5).G > 200, "the transparent colour leaves the picture")
            Assert.True(result.GetPixel(5, 5).G > 200, "nothing at the top left")
        End Using
        PixUploader.My.Settings.logo = ""
        PixUploader.My.Settings.usetransp = False
    End Sub

End Class
