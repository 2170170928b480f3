' Lets the user choose the display font, font size, three font colors and a background color, and
' saves each choice to conf.ini under the "Main" section as soon as it is made. There is no cached
' copy: every handler writes through Conf and then reads back from the file. As a result, the
' button colors and list selections always show what is actually stored. Load and
' btnDefaults_Click use the same matching loops to select the list entries that equal the stored
' strings.
Imports Pivo.Ini
Imports System.Drawing
Imports System.Threading.Thread

Public Class frmOpt
    ''' <summary>
    ''' The path is built from the startup folder, so every instance of the form reads and writes
    ''' the same file.
    ''' </summary>
    Dim Conf As New IniUtility(Application.StartupPath & "\conf.ini")
    ''' <summary>
    ''' This is a form-level field rather than a local variable, because the loops use it through
    ''' For Me.i.
    ''' </summary>
    Dim i As Integer

    Private Sub frmOpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is placed relative to MainForm. For example, with MainForm at (400, 100) it
        ' opens at (250, 283).
        Me.Location = New Point(MainForm.Location.X - 150, MainForm.Location.Y + 183)

        ' Fourteen preset entries fill the custom color slots of the one dialog that all four
        ' color buttons share.
        ColorDialog.CustomColors = New System.Int32() {16107657, 1836924, 3758726, 12566463, 7526079, 7405793, 6945974, 241502, 2296476, 5130294, 3102017, 7324121, 14993507, 11730944}

        Dim FontColl As System.Drawing.Text.InstalledFontCollection = New Drawing.Text.InstalledFontCollection()
        Dim fontFamily As FontFamily
        lstFont.Items.Clear()
        For Each fontFamily In FontColl.Families
            lstFont.Items.Add(fontFamily.Name)
        Next

        ' The loop does not stop at the first match, so with duplicate names the last one is
        ' selected. If nothing matches, the selection is left unchanged.
        For Me.i = 0 To lstFont.Items.Count - 1
            If lstFont.Items.Item(Me.i).ToString = Conf.ReadIniString("Main", "Font") Then
                lstFont.SelectedIndex = Me.i
            End If
        Next

        ' Matching is by exact text, so a stored size is only selected if it equals a designer
        ' item's string.
        For Me.i = 0 To lstSize.Items.Count - 1
            If lstSize.Items.Item(Me.i).ToString = Conf.ReadIniString("Main", "FontSize") Then
                lstSize.SelectedIndex = Me.i
            End If
        Next

        ' Colors are stored as ToArgb integers and turned back with FromArgb, so each button's
        ' text color shows the saved value.
        btnColor1.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorS"))
        btnColor2.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorM"))
        btnColor3.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorF"))
        btnBackColor.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "BackGround"))
    End Sub

    Private Sub btnColor1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor1.Click
        If ColorDialog.ShowDialog() = DialogResult.OK Then
            Conf.WriteIni("Main", "FontColorS", ColorDialog.Color.ToArgb)
        End If
        ' The value is re-read even after Cancel, so the button keeps showing the stored color
        ' unchanged.
        btnColor1.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorS"))
    End Sub

    Private Sub btnColor2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor2.Click
        If ColorDialog.ShowDialog() = DialogResult.OK Then
            Conf.WriteIni("Main", "FontColorM", ColorDialog.Color.ToArgb)
        End If
        btnColor2.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorM"))
    End Sub

    Private Sub btnColor3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor3.Click
        If ColorDialog.ShowDialog() = DialogResult.OK Then
            Conf.WriteIni("Main", "FontColorF", ColorDialog.Color.ToArgb)
        End If
        btnColor3.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorF"))
    End Sub

    Private Sub btnBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackColor.Click
        If ColorDialog.ShowDialog() = DialogResult.OK Then
            Conf.WriteIni("Main", "BackGround", ColorDialog.Color.ToArgb)
        End If
        btnBackColor.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "BackGround"))
    End Sub

    Private Sub lstFont_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFont.SelectedIndexChanged
        ' Setting SelectedIndex in Load or in btnDefaults_Click raises this event, so the matched
        ' value is written back to the file unchanged.
        Conf.WriteIni("Main", "Font", lstFont.Items(lstFont.SelectedIndex))
    End Sub

    Private Sub lstSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSize.SelectedIndexChanged
        Conf.WriteIni("Main", "FontSize", lstSize.Items(lstSize.SelectedIndex))
    End Sub

    Private Sub btnDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefaults.Click
        ' The defaults are written as the same signed ARGB integers that ToArgb produces, so
        ' ReadIniInteger parses them like user-picked colors.
        Conf.WriteIni("Main", "FontColorS", "-8323328")
        Conf.WriteIni("Main", "FontColorM", "-256")
        Conf.WriteIni("Main", "FontColorF", "-65536")
        Conf.WriteIni("Main", "BackGround", "-16777216")
        Conf.WriteIni("Main", "Font", "Times New Roman")
        Conf.WriteIni("Main", "FontSize", "10")


        ' If the default font is not installed, the list keeps its old selection while the file
        ' holds the default name.
        For Me.i = 0 To lstFont.Items.Count - 1
            If lstFont.Items.Item(Me.i).ToString = Conf.ReadIniString("Main", "Font") Then
                lstFont.SelectedIndex = Me.i
            End If
        Next

        For Me.i = 0 To lstSize.Items.Count - 1
            If lstSize.Items.Item(Me.i).ToString = Conf.ReadIniString("Main", "FontSize") Then
                lstSize.SelectedIndex = Me.i
            End If
        Next

        btnColor1.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorS"))
        btnColor2.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorM"))
        btnColor3.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "FontColorF"))
        btnBackColor.ForeColor = System.Drawing.Color.FromArgb(Conf.ReadIniInteger("Main", "BackGround"))
    End Sub

    Private Sub btnTransparent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransparent.Click
        ' This writes the ARGB value of Color.Transparent to the same key the background button
        ' reads, without updating btnBackColor.
        Conf.WriteIni("Main", "BackGround", Color.Transparent.ToArgb)
    End Sub
End Class
