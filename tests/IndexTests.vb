Imports System.IO
Imports System.Net
Imports System.Reflection
Imports Library
Imports Library.Common
Imports WebSocketSharp
Imports Xunit

''' <summary>
''' Drives Index as the program joins it, with the permission granted by the test's own call and a
''' settings file of its own whose ip is 127.0.0.1.
''' </summary>
Public Class IndexTests
    Implements IDisposable

    ''' <summary>
    ''' The page address, carrying the saved ip and the websocket port 44886 in its query.
    ''' </summary>
    Private Const PageUrl As String = "http://127.0.0.1:80/remote.html?ip=127.0.0.1&port=44886"
    ''' <summary>
    ''' The key-press log; tests compare only the lines added after the count taken before sending.
    ''' </summary>
    Private Const KeyLog As String = "/tmp/user32.log"
    Private ReadOnly form As Index

    Sub New()
        ' Moves the application-data folder into a temp directory, so Ini calls with an empty file
        ' name use a settings file of the tests' own.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Path.GetTempPath(), "BKRemote2.Tests"))
        Ini.Sets("Remote", "ip", "127.0.0.1", "", True)
        ' Auth.getAccess returns 0 for an id with no entry, so this entry is what grants the
        ' permission.
        Auth.Auths("ID_remote") = 1
        form = New Index()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The connection list, both servers and their ports are shared, so each must be cleared
        ' for the next test to start them again.
        WebSocketHandler.Connects.Clear()
        HttpServer.Stops()
        WebSocketHandler.Stops(form)
        form.Dispose()
    End Sub

    ''' <summary>
    ''' Runs the message loop until done returns True or 10 seconds pass; BeginInvoke calls and
    ''' timer ticks run only while it pumps.
    ''' </summary>
    Private Shared Sub Pump(done As Func(Of Boolean))
        Dim deadline As Date = Now.AddSeconds(10)
        Do Until done() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>The phone's page, or Nothing when nobody answers.</summary>
    Private Shared Function Page() As String
        Try
            Return New WebClient().DownloadString(PageUrl)
        Catch ex As WebException
            ' A failed request, such as when no listener is on the port, gives Nothing.
            Return Nothing
        End Try
    End Function

    ''' <summary>Closes the message box with this title once it shows; the function tells whether it did.</summary>
    Private Shared Function AnswerBox(title As String) As Func(Of Boolean)
        ' Shared by both lambdas: the tick sets it and the returned function reads it.
        Dim answered As Boolean = False
        ' A Windows Forms timer ticks on this thread, so it still fires while a modal box runs its
        ' own message loop.
        Dim timer As New Timer With {.Interval = 100, .Enabled = True}
        AddHandler timer.Tick, Sub()
                                   ' Checked every 100 ms; the first form with a matching title is
                                   ' closed and the timer stops.
                                   For Each box As Form In Application.OpenForms
                                       If box.Text = title Then
                                           answered = True
                                           timer.Dispose()
                                           box.Close()
                                           Return
                                       End If
                                   Next
                               End Sub
        Return Function() answered
    End Function

    Private Function StartService() As WebSocket
        form.Show()
        form.Button1.PerformClick()
        Dim phone As New WebSocket("ws://127.0.0.1:44886/")
        phone.Connect()
        ' The connection reaches the window through BeginInvoke, so the list fills only while
        ' messages are pumped.
        Pump(Function() form.ListBox1.Items.Count > 0)
        Return phone
    End Function

    Private Shared Function KeyLogLines() As String()
        Return If(File.Exists(KeyLog), File.ReadAllLines(KeyLog), New String() {})
    End Function

    <Fact>
    Public Sub StartListsIPv4AddressesAndPreselectsTheSavedIp()
        form.Show()
        ' Only IPv4 addresses are expected in the dropdown, in the order DNS returns them.
        Dim ipv4 = Dns.GetHostAddresses(Dns.GetHostName()).Where(Function(a) a.AddressFamily = Sockets.AddressFamily.InterNetwork)
        Assert.True(form.Visible)
        Assert.Equal(ipv4.Select(Function(a) a.ToString()), form.Dropdown1.Items.Cast(Of String)())
        Assert.Equal("127.0.0.1", form.Dropdown1.Text)
        Assert.Equal("127.0.0.1", GetType(Index).GetField("ChoseIp", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form))
    End Sub

    <Fact>
    Public Sub WithoutPermissionTheAlertShowsAndTheWindowCloses()
        ' With no entry, getAccess returns 0, which should make the form refuse to run.
        Auth.Auths.Clear()
        ' Armed before Show because the alert is expected while the form loads.
        Dim alerted = AnswerBox("温馨提示")
        form.Show()
        Pump(Function() form.IsDisposed)
        Assert.True(alerted())
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub CreateServiceServesThePageShowsTheQrCodeAndSavesTheIp()
        form.Show()
        Dim placeholder = form.PictureBox1.Image
        ' Blanked after the form has loaded it, so the last assertion proves the click writes the
        ' chosen ip back.
        Ini.Sets("Remote", "ip", "", "", True)
        form.Button1.PerformClick()
        Assert.Contains("ws://", Page())
        Assert.NotEqual(placeholder.Size, form.PictureBox1.Image.Size)
        Assert.Equal("127.0.0.1", Ini.Gets("Remote", "ip", "", "", ""))
    End Sub

    <Fact>
    Public Sub CreateServiceWithoutAnIpWarnsAndStartsNothing()
        ' Blanked before Show, so the form loads with no ip to choose.
        Ini.Sets("Remote", "ip", "", "", True)
        form.Show()
        Dim warned = AnswerBox("有些小问题")
        form.Button1.PerformClick()
        Assert.True(warned())
        Assert.Null(Page())
        Assert.True(form.Button1.Enabled)
    End Sub

    <Fact>
    Public Sub AConnectedPhoneIsListed()
        Using phone As WebSocket = StartService()
            Assert.StartsWith("127.0.0.1:", form.ListBox1.Items(0).ToString())
        End Using
    End Sub

    <Fact>
    Public Sub VolumeUpPressesTheKeyAndOtherTextNothing()
        Using phone As WebSocket = StartService()
            Dim before As Integer = KeyLogLines().Length
            ' Matches no command, so only the two lines VolumeUp writes should follow the earlier
            ' count.
            phone.Send("hello")
            phone.Send("VolumeUp")
            Pump(Function() KeyLogLines().Length >= before + 2)
            Assert.Equal({"keybd_event 0xAF 0x1", "keybd_event 0xAF 0x3"}, KeyLogLines().Skip(before))
        End Using
    End Sub

    <Fact>
    Public Sub StopServiceLeavesThePageUnansweredAndTheWindowAsBefore()
        Using phone As WebSocket = StartService()
            form.Button2.PerformClick()
            Assert.Null(Page())
            ' Stopping should restore the remoteQR resource, told apart from the QR code by its
            ' size.
            Assert.Equal(BKRemote2.My.Resources.remoteQR.Size, form.PictureBox1.Image.Size)
            Assert.Empty(form.ListBox1.Items)
            Assert.True(form.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchToNetworkVersionStopsTheServiceAndSwitchesBack()
        Using phone As WebSocket = StartService()
            Assert.Same(form, form.Button4.FindForm())
            ' Expected to hide Index, show NetWork and stop serving the page.
            form.Button4.PerformClick()
            Assert.False(form.Visible)
            Assert.True(Helper.NetWorkForm.Visible)
            Assert.Null(Page())
            Helper.NetWorkForm.Button1.PerformClick()
            Assert.True(form.Visible)
            Assert.False(Helper.NetWorkForm.Visible)
        End Using
        ' The shared reference is disposed and cleared so a later test cannot reuse this window.
        Helper.NetWorkForm.Dispose()
        Helper.NetWorkForm = Nothing
    End Sub
End Class
