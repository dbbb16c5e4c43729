' Test helpers: the program started through its own start (My.Application.Run) on a UI thread of its own,
' the image-host stand-in on a loopback port as the process's web proxy, and a watcher that answers the
' message boxes the program shows and keeps their texts.
Imports System.IO
Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports PixUploader

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Every test class is in this collection, so the program ends once, after the last test.
<CollectionDefinition("program")>
Public Class ProgramRun
    Implements ICollectionFixture(Of ProgramEnd)
End Class

Public Class ProgramEnd
    Implements IDisposable
    Public Sub Dispose() Implements IDisposable.Dispose
        Harness.Finish()
    End Sub
End Class

Public Module Harness
    Public Port As Integer
    ' The stand-in account's password, with characters that a form or query string must encode.
    Public Const Password As String = "se&c+ret"
    Public ReadOnly Messages As New List(Of String)
    ' The button the watcher clicks on a message box that has it; otherwise it clicks OK.
    Public Reply As String = "Yes"
    Private mainForm As Main_Form
    Private uiThread As Thread

    Public Function App() As Main_Form
        SyncLock Messages
            If mainForm Is Nothing Then Start()
        End SyncLock
        Return mainForm
    End Function

    Private Sub Start()
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start() : Port = CType(probe.LocalEndpoint, IPEndPoint).Port : probe.Stop()
        Dim store As String = Path.Combine(Path.GetTempPath(), "pixtests-" & Port)
        Background(Sub() ImageHosts.ImageHosts.Main({Port.ToString(), "demo", Password, store}))
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & Port)
        ' Mono ends the program on an exception in a window's message handling (its LinkLabel painter throws
        ' now and then); Windows offers to go on. The tests go on, and print it.
        AddHandler Application.ThreadException, Sub(sender, e) Console.WriteLine("UI thread: " & e.Exception.ToString())
        uiThread = New Thread(Sub() PixUploader.My.MyProject.Application.Run(New String() {})) With {.IsBackground = True}
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.Start()
        Assert.True(WaitUntil(Function() OpenForms().OfType(Of Main_Form).Any(Function(f) f.Visible)), "main window did not open")
        Dim form As Main_Form = OpenForms().OfType(Of Main_Form).First()
        ' Form1_Load marks the login picture last but one; the window is visible before Load ends.
        Assert.True(WaitUntil(Function() form.IsHandleCreated AndAlso CStr(form.Invoke(Function() form.showlogin.Tag)) = "login"), "Form1_Load did not end")
        mainForm = form
        Background(AddressOf AnswerMessageBoxes)
    End Sub

    ' Ends the program as its window's closing does, so that no window is left when the runner exits.
    Public Sub Finish()
        If mainForm Is Nothing Then Return
        PixUploader.My.Settings.tray = 0
        mainForm.BeginInvoke(New MethodInvoker(AddressOf Application.Exit))
        uiThread.Join(10000)
    End Sub

    Private Sub Background(ByVal work As ThreadStart)
        Dim t As New Thread(work) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Function OpenForms() As Form()
        Try
            Return Application.OpenForms.Cast(Of Form).ToArray()
        Catch ex As InvalidOperationException
            Return New Form() {}
        End Try
    End Function

    Private Sub AnswerMessageBoxes()
        Do
            For Each box As Form In OpenForms().Where(Function(f) f.GetType().Name.Contains("MessageBox"))
                Dim text As Object = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)
                Dim buttons As Button() = box.Controls.OfType(Of Button).ToArray()
                Dim answer As Button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Reply), buttons.First())
                SyncLock Messages
                    If Not box.IsDisposed AndAlso box.Tag Is Nothing Then Messages.Add(CStr(text)) : box.Tag = "answered"
                End SyncLock
                Try
                    box.BeginInvoke(New MethodInvoker(AddressOf answer.PerformClick))
                Catch ex As Exception
                End Try
            Next
            Thread.Sleep(100)
        Loop
    End Sub

    Public Function WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        Do
            If condition() Then Return True
            Thread.Sleep(50)
        Loop While Date.Now < deadline
        Return False
    End Function

    Public Sub UI(ByVal work As Action)
        App().Invoke(work)
    End Sub

    Public Function Ask(Of T)(ByVal question As Func(Of T)) As T
        Return CType(App().Invoke(question), T)
    End Function

    ' Runs a member of the program that is not public, as its event or thread would.
    Public Function CallMember(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(target, args)
    End Function

    Public Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return FieldOf(target, name).GetValue(target)
    End Function

    Private Function FieldOf(ByVal target As Object, ByVal name As String) As FieldInfo
        Dim type As Type = target.GetType()
        Do Until type.GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic) IsNot Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
    End Function

    ' A picture made for the test: width x height of one colour, saved in the given format.
    Public Function Picture(ByVal name As String, ByVal colour As Color, Optional ByVal width As Integer = 60, Optional ByVal height As Integer = 40) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), "pixtests-pictures", name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using bmp As New Bitmap(width, height), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(colour)
            bmp.Save(file, If(name.EndsWith(".jpg"), Imaging.ImageFormat.Jpeg, Imaging.ImageFormat.Png))
        End Using
        Return file
    End Function

    ' What the stand-in serves at a link, fetched through the proxy.
    Public Function Fetch(ByVal link As String) As Byte()
        Using client As New WebClient()
            Return client.DownloadData(link)
        End Using
    End Function
End Module
