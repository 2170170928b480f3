''' <summary>
''' Runs an online speed test in an embedded browser and shows its result image. Start asks for
''' confirmation, loads the test page and starts a polling timer. When the page finishes loading,
''' the measuring image is clicked. Each tick then scans the page images for the result and loads it
''' into the picture box.
''' </summary>
Public Class frmSpeedTest
    ''' <summary>
    ''' Loop counter shared by Timer_Tick and WebBrowser1_DocumentCompleted.
    ''' </summary>
    Dim i As Integer
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        If MsgBox("Для проверки скорости будет принято и передано" + vbCrLf + "приблезительно 25 Мб. данных! Продолжить?", MsgBoxStyle.YesNo, "Запрос") = MsgBoxResult.Yes Then
            WebBrowser1.Url = New Uri("http://internet.yandex.ru/")
            Timer.Enabled = True
            ProgressBar.Style = ProgressBarStyle.Marquee
        End If
    End Sub
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Ticks before any page has loaded do nothing, so polling simply waits for the next tick.
        If WebBrowser1.Document Is Nothing Then Exit Sub
        For i = 0 To WebBrowser1.Document.Images.Count - 1
            If WebBrowser1.Document.Images(i).OuterHtml.Contains("vertical") Then
                Timer.Enabled = False
                ProgressBar.Style = ProgressBarStyle.Blocks
                ' Takes the third piece of the image tag after splitting on the letter s. Quotes
                ' and ">" are then stripped, leaving a path to append to the base address.
                Dim str As String = WebBrowser1.Document.Images(i).OuterHtml.Split("s"c)(2)
                str = str.Replace(ControlChars.Quote, "").Replace(">", "")
                str = "http://internet.yandex.ru/infoimages" + str
                PictureBox1.ImageLocation = str
            End If
        Next
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted
        For i = 0 To WebBrowser1.Document.Images.Count - 1
            If WebBrowser1.Document.Images(i).OuterHtml.Contains("measure") Then
                WebBrowser1.Document.Images(i).InvokeMember("click")
            End If
        Next
    End Sub

    Private Sub frmSpeedTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens 150 pixels left of the main form, at the same height.
        Me.Location = New Point(MainForm.Location.X - 150, MainForm.Location.Y)
    End Sub
End Class
