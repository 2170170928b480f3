Imports System.Net
Imports System.Threading
Imports System.Windows.Forms
Imports System.Net.NetworkInformation
Imports System.Drawing
Imports Pivo.Ini

Public Class MainForm

    Const timerUpdate As Double = 5000 '5 seconds
    ''' <summary>
    ''' Filled in the same order as cmbInterface's items, so combo index i always refers to
    ''' nicArr(i), which UpdateNetworkInterface relies on.
    ''' </summary>
    Dim nicArr() As NetworkInterface
    Private timer As System.Windows.Forms.Timer
    Dim i As Integer
    Dim IconBackColor As Color = Color.Black
    ''' <summary>
    ''' The ini file is read next to the executable, and most settings are re-read on every tick, so
    ''' changes saved by the options form take effect within one interval.
    ''' </summary>
    Dim Conf As New IniUtility(Application.StartupPath & "\conf.ini")
    Dim FontName As String
    Dim FontSize As Integer = 10
    ''' <summary>
    ''' Frees the native icon handle that a previous GetHicon call created when a tray icon is
    ''' replaced.
    ''' </summary>
    Private Declare Function DestroyIcon Lib "user32" (ByVal hIcon As IntPtr) As Boolean
    
    
    ''' <summary>
    ''' The adapter list is filled before the timer starts, so the first tick finds a populated
    ''' combo box. Restoring the saved adapter there raises SelectedIndexChanged, which resets the
    ''' byte counters to "0" and writes the same name back to the ini file.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
           
        InitializeNetworkInterface()
        InitializeTimer()
    End Sub
    
    
#Region " Network Interface - Bytes Sent - Received "
    
    'Initialize the combo box with the names of all the available interfaces
    Private Sub InitializeNetworkInterface()
        
        nicArr = NetworkInterface.GetAllNetworkInterfaces()
        
        For index As Integer = 0 To nicArr.Length - 1
            cmbInterface.Items.Add(nicArr(index).Name)
            
            
        Next
        
        
        ' If no saved name matches, SelectedIndex stays -1 and the first tick's lookup throws,
        ' which selects index 0. If several adapters share the name, the last one wins.
        For i = 0 To nicArr.Length - 1
            If Conf.ReadIniString("Main", "Adapter") = nicArr(i).Name Then
                cmbInterface.SelectedIndex = i
            End If
        Next
        
        
    End Sub
    
    Private Sub InitializeTimer()
        
        timer = New System.Windows.Forms.Timer()
        ' The value is in milliseconds and is reused as the divisor in the speed formula, so the
        ' same setting governs both refresh rate and averaging window.
        timer.Interval = Conf.ReadIniInteger("Main", "UpdateTime")

        AddHandler timer.Tick, AddressOf timer_Tick
        
        timer.Start()
        
    End Sub
    
    Private Sub UpdateNetworkInterface()
        
        
        
        Try

            Dim selectedNic As NetworkInterface = nicArr(cmbInterface.SelectedIndex)
            
            Dim stats As IPv4InterfaceStatistics = selectedNic.GetIPv4Statistics()

            ' The labels double as storage for the previous counter reading. "0" marks a fresh
            ' adapter choice, so the first tick seeds it with the current total and reports 0 KB/s
            ' instead of the lifetime total.
            If lblBytesSent.Text = "0" Then lblBytesSent.Text = stats.BytesSent.ToString()
            If lblBytesReceived.Text = "0" Then lblBytesReceived.Text = stats.BytesReceived.ToString()
            ' Example: 512000 new bytes over a 5000 ms interval gives 512000 / 1024 = 500 KB,
            ' divided by 5 seconds = 100 KB/s; CInt rounds the result.
            Dim SpeedUpload As Integer = CInt((stats.BytesSent - Double.Parse(lblBytesSent.Text)) / 1024 / (timer.Interval / 1000))
            Dim SpeedDownload As Integer = CInt((stats.BytesReceived - Double.Parse(lblBytesReceived.Text)) / 1024 / (timer.Interval / 1000))
            
            
            lblSpeed.Text = selectedNic.Speed.ToString()
            lblInterfaceType.Text = selectedNic.NetworkInterfaceType.ToString()
            
            
            ' The current totals become the baseline for the next tick.
            lblBytesReceived.Text = stats.BytesReceived.ToString()
            lblBytesSent.Text = stats.BytesSent.ToString()
            
            lblUpload.Text = SpeedUpload.ToString() + " KB/s"
            lblDownload.Text = SpeedDownload.ToString() + " KB/s"
            
            

            
        Catch ex As Exception
            ' Any failure, such as no selection, falls back to the first adapter; that assignment
            ' also resets the baseline labels through SelectedIndexChanged.
            cmbInterface.SelectedIndex = 0
        End Try
        
    End Sub
    
#End Region
   
    
    ''' <summary>
    ''' Hiding the form while minimized leaves only the two tray icons. Font and colour settings are
    ''' re-read before drawing, and UpdateNetworkInterface must run before the Convert methods
    ''' because they parse the KB/s text it writes.
    ''' </summary>
    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        
        If Me.WindowState = FormWindowState.Minimized Then
            Me.Visible = False
        Else
            Me.Visible = True
        End If
        FontSize = Conf.ReadIniInteger("Main", "FontSize")
        FontName = Conf.ReadIniString("Main", "Font")
        ' The ini value is converted implicitly to the Integer overload, so it must hold a whole
        ' ARGB number.
        IconBackColor = Color.FromArgb(Conf.ReadIniString("Main", "BackGround"))
        UpdateNetworkInterface()
        
        ConvertDownload()
        ConvertUpload()

    End Sub
    
    ''' <summary>
    ''' Turns the upload KB/s text into a label caption and a 16x16 tray icon. Three ranges (under
    ''' 100, 100 to 999, 1000 and up) choose the text format and which font-colour key is read.
    ''' </summary>
    Public Sub ConvertUpload()
        
        Dim height As Integer = 16

        Dim width As Integer = 16
        Dim tBitmap As Bitmap
        Dim speedText As String = lblUpload.Text.Replace(" KB/s","")
        Dim speedCaption As String
        
        Dim FontColor As Color
        If Int(speedText) >= 100 Then
            
            If Int(speedText) >= 1000 Then
                ' Drops the last two digits and inserts a point before the remaining last digit:
                ' "2345" becomes "23", then "2.3"; "12345" becomes "12.3". The tenths digit is
                ' truncated, not rounded.
                speedText = speedText.Remove(speedText.Length - 2).Insert(speedText.Length - 3, ".")
                speedCaption = speedText + " МВ/s"
                lblUploadSpeed.Text = speedCaption
                FontColor = Color.FromArgb(Conf.ReadIniString("Main", "FontColorF")) ' Цвет шрифта сообщения
            Else    
                ' Removes the third digit: "456" becomes "45", so the caption reads "0,45" and the
                ' icon draws only "45".
                speedText = speedText.Remove(2 ,1)
                speedCaption = "0," + speedText + " МВ/s"
                lblUploadSpeed.Text = speedCaption
                FontColor = Color.FromArgb(Conf.ReadIniString("Main", "FontColorM")) ' Цвет шрифта сообщения
            End If
        Else
            speedCaption = speedText + " KВ/s"
            lblUploadSpeed.Text = speedCaption
            ' A single digit is padded, so "7" is drawn as "07" and the icon always shows at least
            ' two characters.
            If speedText.Length = 1 Then
                speedText = speedText.Insert(0,"0")
            End If
            FontColor = Color.FromArgb(Conf.ReadIniString("Main", "FontColorS")) ' Цвет шрифта сообщения
        End If
        

        ' The background is filled first, then the text is drawn at the top-left using the font
        ' read on this tick.
        tBitmap = New Bitmap(width, height)
        Dim tGraphics As Graphics = Graphics.FromImage(tBitmap)
        Dim tFont As New Font(FontName, FontSize) ' Шрифт
        
        Dim tPoint As New PointF(0, 0) ' Расположение на полотне
        
        Dim tBrush As New SolidBrush(FontColor) ' Кисть для рисования
        Dim BackColorB As New SolidBrush(IconBackColor) ' Кисть для рисования
        tGraphics.FillRectangle(BackColorB, 0, 0, width, height)
        tGraphics.DrawString(speedText, tFont, tBrush, tPoint) ' Собственно, рисование
        

        
        ' The new icon is assigned before the old handle is destroyed, so the tray never shows a
        ' freed handle. Icon.FromHandle does not release the handle itself, so DestroyIcon does.
        Dim oldIcon As Icon = NotifyIcon.Icon
        NotifyIcon.Icon = Icon.FromHandle(tBitmap.GetHicon)
        If oldIcon IsNot Nothing AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(oldIcon.Handle)
        tGraphics.Dispose()
        tFont.Dispose()
        tBrush.Dispose()
        BackColorB.Dispose()
        tBitmap.Dispose()
    End Sub  
    
    
    ''' <summary>
    ''' Mirrors ConvertUpload for download: lblDownload, lblDownloadSpeed and NotifyIconD. A change
    ''' to either method must be copied to the other.
    ''' </summary>
    Public Sub ConvertDownload()
 
        Dim height As Integer = 16

        Dim width As Integer = 16
        Dim tBitmap As Bitmap
        Dim speedText As String = lblDownload.Text.Replace(" KB/s","")
        Dim speedCaption As String
        
        Dim FontColor As Color
        If Int(speedText) >= 100 Then
            
            If Int(speedText) >= 1000 Then
                speedText = speedText.Remove(speedText.Length - 2).Insert(speedText.Length - 3, ".")
                speedCaption = speedText + " МВ/s"
                lblDownloadSpeed.Text = speedCaption
                FontColor = Color.FromArgb(Conf.ReadIniString("Main", "FontColorF")) ' Цвет шрифта сообщения
            Else    
                speedText = speedText.Remove(2 ,1)
                speedCaption = "0," + speedText + " МВ/s"
                lblDownloadSpeed.Text = speedCaption
                FontColor = Color.FromArgb(Conf.ReadIniString("Main", "FontColorM")) ' Цвет шрифта сообщения
            End If
        Else
            speedCaption = speedText + " KВ/s"
            lblDownloadSpeed.Text = speedCaption
            If speedText.Length = 1 Then
                speedText = speedText.Insert(0,"0")
            End If
            FontColor = Color.FromArgb(Conf.ReadIniString("Main", "FontColorS")) ' Цвет шрифта сообщения
        End If
        

        tBitmap = New Bitmap(width, height)
        Dim tGraphics As Graphics = Graphics.FromImage(tBitmap)
        Dim tFont As New Font(FontName, FontSize) ' Шрифт
        
        Dim tPoint As New PointF(0, 0) ' Расположение на полотне
        
        Dim tBrush As New SolidBrush(FontColor) ' Кисть для рисования
        Dim BackColorB As New SolidBrush(IconBackColor) ' Кисть для рисования
        tGraphics.FillRectangle(BackColorB, 0, 0, width, height)
        tGraphics.DrawString(speedText, tFont, tBrush, tPoint) ' Собственно, рисование
        
        Dim oldIcon As Icon = NotifyIconD.Icon
        NotifyIconD.Icon = Icon.FromHandle(tBitmap.GetHicon)
        If oldIcon IsNot Nothing AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then DestroyIcon(oldIcon.Handle)
        tGraphics.Dispose()
        tFont.Dispose()
        tBrush.Dispose()
        BackColorB.Dispose()
        tBitmap.Dispose()
    
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        
        
        Try
            Dim webClient As New WebClient()
            Dim ver As String = webClient.DownloadString("http://updates.example/trafficwatch.txt")
            ' Any difference from the downloaded text prompts, not only a newer version. Network
            ' errors are swallowed so startup continues offline.
            If ver <> Application.ProductVersion Then
                If MsgBox("Доступна новая версия. Обновить сейчас?", MsgBoxStyle.YesNo, "Обновление") = MsgBoxResult.Yes Then
                    Process.Start("http://updates.example/TrafficWatch.zip")
                End If
            End If
        Catch ex As Exception
        End Try
        
        
        Try
            
            ' Starts the helper next to the executable minimized, without waiting for it; a
            ' missing file is ignored.
            Shell(Application.StartupPath & "\fix.exe", AppWinStyle.MinimizedFocus, false)
        Catch ex As Exception
        End Try
        NotifyIcon.Text = "TrafficWatch - скорость отдачи"
        NotifyIconD.Text = "TrafficWatch - скорость загрузки"
        ' Starting minimized means the first tick hides the window, leaving only the tray icons.
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btnOpt_Click(sender As Object, e As EventArgs) Handles btnOpt.Click
        frmOpt.Show()
    End Sub
    Private Sub cmbInterface_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbInterface.SelectedIndexChanged
        ' Resetting to "0" makes the next tick reseed the baseline instead of subtracting another
        ' adapter's totals.
        lblBytesSent.Text = "0"
        lblBytesReceived.Text = "0"
        Try
            ' The catch covers SelectedIndex -1, where indexing Items throws.
            Conf.WriteIni("Main", "Adapter", cmbInterface.Items(cmbInterface.SelectedIndex))
        Catch ex as Exception
        End Try
        
    End Sub
    
    Private Sub NotifyIconD_Click(sender As Object, e As EventArgs) Handles NotifyIconD.Click
        ' The form becomes visible and normal together, so the next tick sees a non-minimized
        ' state and keeps it shown.
        Me.Visible = True 
        Me.WindowState = FormWindowState.Normal
    End Sub
    
    Private Sub NotifyIcon_Click(sender As Object, e As EventArgs) Handles NotifyIcon.Click
        Me.Visible = True 
        Me.WindowState = FormWindowState.Normal
    End Sub
    Private Sub btnSpeedTest_Click(sender As Object, e As EventArgs) Handles btnSpeedTest.Click
        frmSpeedTest.Show()
    End Sub
    
End Class
