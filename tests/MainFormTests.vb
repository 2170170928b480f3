Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text
Imports System.Threading.Tasks
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' xUnit makes a new instance for each test and disposes it afterwards, so the base class points
''' the default proxy at a closed local port before every form's Load runs, and restores the saved
''' proxy when the test ends.
''' </summary>
Public Class MainFormTests
    Inherits WithoutUpdateServer

    <Fact>
    Public Sub StartListsEveryInterfaceSelectsTheStoredAdapterAndTicksAtUpdateTime()
        Dim nics As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        ' Storing the last interface's name makes the expected index nics.Length - 1, so a form
        ' that just kept the first item selected would fail.
        Conf.WriteIni("Main", "Adapter", nics(nics.Length - 1).Name)
        Using form As MainForm = NewMainForm()
            Dim combo As ComboBox = Helpers.Combo(form)
            ' The names are compared item by item, in the order GetAllNetworkInterfaces returns
            ' them.
            Assert.Equal(nics.Select(Function(nic) nic.Name), combo.Items.Cast(Of String)())
            Assert.Equal(nics.Length - 1, combo.SelectedIndex)
            ' 1000 is the UpdateTime that the tick test writes back in its Finally block.
            Assert.Equal(1000, FormTimer(form).Interval)
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingAnInterfaceStoresItAsAdapter()
        ' Blanking Adapter first means the value checked below can only come from the selection
        ' change.
        Conf.WriteIni("Main", "Adapter", "")
        Using form As MainForm = NewMainForm()
            Dim combo As ComboBox = Helpers.Combo(form)
            ' Setting SelectedIndex raises the selection event at once, so the write is already in
            ' the file when the next line reads it.
            combo.SelectedIndex = combo.Items.Count - 1
            Assert.Equal(combo.Items(combo.Items.Count - 1), Stored("Adapter"))
        End Using
    End Sub

    <Fact>
    Public Sub ATickShowsTheFiguresOfTheSelectedInterface()
        ' Two seconds makes a speed that ignores UpdateTime show a different figure. The Finally
        ' block puts back 1000 even when an assertion fails.
        Conf.WriteIni("Main", "UpdateTime", "2000")
        Try
            Using form As MainForm = NewMainForm()
                Combo(form).SelectedIndex = 0
                Dim nic As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces()(0)
                ' The counters keep rising, so the totals the tick shows can only be bounded by
                ' readings taken just before and just after it.
                Dim before As IPv4InterfaceStatistics = nic.GetIPv4Statistics()
                Tick(form)
                Dim after As IPv4InterfaceStatistics = nic.GetIPv4Statistics()

                Assert.Equal(nic.NetworkInterfaceType.ToString(), form.Controls("lblInterfaceType").Text)
                Assert.Equal(nic.Speed.ToString(), form.Controls("lblSpeed").Text)
                Dim sent As Long = CLng(form.Controls("lblBytesSent").Text)
                Dim received As Long = CLng(form.Controls("lblBytesReceived").Text)
                Assert.InRange(sent, before.BytesSent, after.BytesSent)
                Assert.InRange(received, before.BytesReceived, after.BytesReceived)
                ' The first tick only takes the totals, so it shows no speed.
                Assert.Equal("0 KB/s", form.Controls("lblUpload").Text)
                Assert.Equal("0 KB/s", form.Controls("lblDownload").Text)

                ' 2048000 bytes more than the last tick, at an UpdateTime of two seconds, is 1000 KB/s.
                form.Controls("lblBytesSent").Text = (sent - 2048000).ToString()
                form.Controls("lblBytesReceived").Text = (received - 2048000).ToString()
                Tick(form)
                Dim later As IPv4InterfaceStatistics = nic.GetIPv4Statistics()
                ' The labels were lowered by 2048000 bytes, so the tick's difference is at least
                ' 2048000: 2048000 / 1024 / 2 s = 1000 KB/s. The upper bound adds the real traffic
                ' since the first tick, (later - sent) / 2048, plus one for rounding.
                Assert.InRange(CInt(form.Controls("lblUpload").Text.Replace(" KB/s", "")), 1000, 1001 + CInt((later.BytesSent - sent) / 2048))
                Assert.InRange(CInt(form.Controls("lblDownload").Text.Replace(" KB/s", "")), 1000, 1001 + CInt((later.BytesReceived - received) / 2048))

                ' Another interface's first tick shows no speed either.
                Combo(form).SelectedIndex = Combo(form).Items.Count - 1
                ' The labels still hold interface 0's totals, so a speed other than 0 here would
                ' mean the tick took them as the new interface's last totals.
                Tick(form)
                Assert.Equal("0 KB/s", form.Controls("lblUpload").Text)
                Assert.Equal("0 KB/s", form.Controls("lblDownload").Text)
            End Using
        Finally
            Conf.WriteIni("Main", "UpdateTime", "1000")
        End Try
    End Sub

    ' Needs a window manager to iconify the shown window (the README's test command starts one).
    <Fact>
    Public Sub ClickingATrayIconShowsTheWindowAndATickWhileMinimizedHidesIt()
        ' Each tray icon goes through the same steps on a fresh form, so a handler wired to only
        ' one of them fails.
        For Each icon As Func(Of MainForm, NotifyIcon) In {Function(form As MainForm) form.NotifyIcon, Function(form As MainForm) form.NotifyIconD}
            Using form As MainForm = NewMainForm()
                ' OnClick is protected, so reflection raises Click just as a user's click would.
                GetType(NotifyIcon).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(icon(form), {EventArgs.Empty})
                Assert.True(form.Visible)
                Assert.Equal(FormWindowState.Normal, form.WindowState)

                Dim waited As Stopwatch = Stopwatch.StartNew()
                ' The window manager can ignore the request until the window is mapped, so the
                ' minimize is repeated with DoEvents for at most five seconds.
                Do
                    form.WindowState = FormWindowState.Minimized
                    Application.DoEvents()
                Loop Until form.WindowState = FormWindowState.Minimized OrElse waited.ElapsedMilliseconds > 5000
                ' The tick, not the minimize, must be what hides the form.
                Tick(form)
                Assert.False(form.Visible)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub TrayIconsShowEachSpeedInTheColourOfItsBand()
        Using form As MainForm = NewMainForm()
            Tick(form)
            ' Each tuple holds a KB/s figure, the exact text expected and the ini key of its
            ' band's colour. 12345 also checks rounding to one decimal: 12.345 MB becomes 12.3.
            ' The texts must match character for character, including the unit letters.
            For Each band In {("5", "5 KВ/s", "FontColorS"), ("250", "0,25 МВ/s", "FontColorM"), ("1500", "1.5 МВ/s", "FontColorF"), ("12345", "12.3 МВ/s", "FontColorF")}
                form.Controls("lblDownload").Text = band.Item1 & " KB/s"
                form.Controls("lblUpload").Text = band.Item1 & " KB/s"
                form.ConvertDownload()
                form.ConvertUpload()
                Assert.Equal(band.Item2, form.Controls("lblDownloadSpeed").Text)
                Assert.Equal(band.Item2, form.Controls("lblUploadSpeed").Text)
                ' FromArgb takes the stored signed integer as it is, alpha included, and the icon
                ' must hold at least one pixel of exactly that colour.
                Dim colour As Color = Color.FromArgb(Conf.ReadIniInteger("Main", band.Item3))
                Assert.Contains(colour, Pixels(form.NotifyIconD.Icon))
                Assert.Contains(colour, Pixels(form.NotifyIcon.Icon))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub UpdateCheckAsksForTheNewestVersionAndGoesOnWhenItIsCurrent()
        ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint for the
        ' proxy.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Dim server As Task(Of String) = Task.Run(
            Function()
                Using client As TcpClient = listener.AcceptTcpClient()
                    Dim stream As NetworkStream = client.GetStream()
                    ' A request sent through a proxy puts the absolute URL on its first line, so
                    ' that line alone identifies the file asked for.
                    Dim request As String = New StreamReader(stream).ReadLine()
                    ' Content-Length 7 matches the seven ASCII bytes of the body, and Connection:
                    ' close means the client waits for nothing more.
                    Dim reply As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: 7" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "1.0.0.0")
                    stream.Write(reply, 0, reply.Length)
                    Return request
                End Using
            End Function)
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", CType(listener.LocalEndpoint, IPEndPoint).Port)
        ' Only an offer's message box runs this timer while Load goes on; it closes the box, so
        ' that a wrong offer fails the test instead of waiting for a click.
        Dim offered As Boolean = False
        ' The 2000 ms interval gives Load's request time to finish before a box is assumed to be
        ' showing.
        Dim watchdog As New Timer With {.Interval = 2000}
        AddHandler watchdog.Tick, Sub()
                                      offered = True
                                      Application.OpenForms.Cast(Of Form)().Single(Function(box) box.Text = "Обновление").Close()
                                  End Sub
        watchdog.Start()
        Using form As MainForm = NewMainForm()
            ' Show runs Load, which checks for the update before returning, so the watchdog can be
            ' stopped right away.
            form.Show()
            watchdog.Stop()
            ' Result blocks until the single connection has been served.
            Assert.Equal("GET http://updates.example/trafficwatch.txt HTTP/1.1", server.Result)
            Assert.False(offered)
            Assert.Equal("TrafficWatch - скорость отдачи", form.NotifyIcon.Text)
        End Using
        listener.Stop()
    End Sub
End Class
