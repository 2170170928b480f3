Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit

Public Class SettingsWindowTests
    Inherits WithoutUpdateServer

    ''' <summary>
    ''' The values restoring must write, with each colour as a signed ARGB integer, compared as the
    ''' text the file holds.
    ''' </summary>
    Private Shared ReadOnly Defaults As New Dictionary(Of String, String) From {
        {"FontColorS", "-8323328"}, {"FontColorM", "-256"}, {"FontColorF", "-65536"},
        {"BackGround", "-16777216"}, {"Font", "Times New Roman"}, {"FontSize", "10"}}

    <Fact>
    Public Sub RestoreWritesTheDefaultsAndTheColourButtonsShowThem()
        For Each key As String In Defaults.Keys
            ' Writing "6" to every key first means each value asserted below can only come from
            ' the click.
            Conf.WriteIni("Main", key, "6")
        Next
        Using opt As New frmOpt()
            opt.Show()
            opt.btnDefaults.PerformClick()
            For Each entry In Defaults
                Assert.Equal(entry.Value, Stored(entry.Key))
            Next
            ' The colour buttons show their colours through ForeColor, so restoring must refresh
            ' the buttons as well as the file.
            Assert.Equal(-8323328, opt.btnColor1.ForeColor.ToArgb())
            Assert.Equal(-256, opt.btnColor2.ForeColor.ToArgb())
            Assert.Equal(-65536, opt.btnColor3.ForeColor.ToArgb())
            Assert.Equal(-16777216, opt.btnBackColor.ForeColor.ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub ChoosingASizeAFontAndTransparentStoresThem()
        ' Storing 10 first makes choosing 14 a real change.
        Conf.WriteIni("Main", "FontSize", "10")
        Using opt As New frmOpt()
            opt.Show()
            opt.lstSize.SelectedIndex = opt.lstSize.Items.IndexOf("14")
            opt.lstFont.SelectedIndex = opt.lstFont.Items.Count - 1
            opt.btnTransparent.PerformClick()
            Assert.Equal("14", Stored("FontSize"))
            Assert.Equal(opt.lstFont.Items(opt.lstFont.Items.Count - 1), Stored("Font"))
            ' Transparent is stored as its ARGB integer, whose alpha is 0.
            Assert.Equal(Color.Transparent.ToArgb().ToString(), Stored("BackGround"))
        End Using
    End Sub

    <Fact>
    Public Sub CancellingTheColourDialogKeepsTheStoredColour()
        Using opt As New frmOpt()
            opt.Show()
            ' The colour dialog is modal, so PerformClick blocks. This timer runs in the dialog's
            ' message loop and cancels it after half a second. It stops itself, so each Start
            ' cancels exactly one dialog.
            Dim cancel As New Timer With {.Interval = 500}
            AddHandler cancel.Tick, Sub()
                                        cancel.Stop()
                                        Application.OpenForms.Cast(Of Form)().Single(Function(box) box.Text = "Color").DialogResult = DialogResult.Cancel
                                    End Sub
            For Each colour In {("FontColorS", opt.btnColor1), ("FontColorM", opt.btnColor2), ("FontColorF", opt.btnColor3), ("BackGround", opt.btnBackColor)}
                ' Lime is stored before each click, so the assertion can tell a kept value from
                ' anything the dialog would return.
                Conf.WriteIni("Main", colour.Item1, Color.Lime.ToArgb())
                cancel.Start()
                colour.Item2.PerformClick()
                Assert.Equal(Color.Lime.ToArgb().ToString(), Stored(colour.Item1))
            Next
            ' Restoring the defaults leaves the colours as the later tests expect them.
            opt.btnDefaults.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ATickAfterAChangeDrawsTheTrayIconsOnTheStoredBackground()
        ' Both forms read the same conf.ini, and opt's changes reach the tray icons only through
        ' MainForm's tick.
        Using opt As New frmOpt(), form As MainForm = NewMainForm()
            opt.Show()
            opt.btnDefaults.PerformClick()
            Tick(form)
            ' After the restore, BackGround holds opaque black, which the icon's centre pixel must
            ' show.
            Assert.Equal(Color.Black.ToArgb(), form.NotifyIconD.Icon.ToBitmap().GetPixel(15, 15).ToArgb())
            opt.btnTransparent.PerformClick()
            Tick(form)
            ' After Transparent, the centre pixel must have an alpha of 0.
            Assert.Equal(0, form.NotifyIcon.Icon.ToBitmap().GetPixel(15, 15).A)
        End Using
    End Sub
End Class
