Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Pivo.Ini

' The conf.ini beside the runner, which the program's code reads, and ways into MainForm's private parts.
Public Module Helpers
    Private ReadOnly ConfPath As String = Path.Combine(Application.StartupPath, "conf.ini")
    Public ReadOnly Conf As New IniUtility(ConfPath)

    ' The value of key as the file holds it.
    Public Function Stored(ByVal key As String) As String
        Return File.ReadAllLines(ConfPath).Single(Function(line) line.StartsWith(key & "=")).Substring(key.Length + 1)
    End Function

    Public Function Combo(ByVal form As MainForm) As ComboBox
        Return CType(form.Controls("cmbInterface"), ComboBox)
    End Function

    Public Sub Tick(ByVal form As MainForm)
        GetType(MainForm).GetMethod("timer_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub

    Public Function Pixels(ByVal icon As Icon) As IEnumerable(Of Color)
        Dim bitmap As Bitmap = icon.ToBitmap()
        Return From x In Enumerable.Range(0, bitmap.Width) From y In Enumerable.Range(0, bitmap.Height) Select bitmap.GetPixel(x, y)
    End Function
End Module
