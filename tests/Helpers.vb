Imports System.Drawing
Imports System.IO
Imports System.Net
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

    Public Function FormTimer(ByVal form As MainForm) As Timer
        Return CType(GetType(MainForm).GetField("timer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), Timer)
    End Function

    ' MainForm's timer runs as long as the program does; a test's form stops it when disposed, so
    ' that it ticks in no later test's message loop.
    Public Function NewMainForm() As MainForm
        Dim form As New MainForm()
        AddHandler form.Disposed, Sub() FormTimer(form).Stop()
        Return form
    End Function

    Public Sub Tick(ByVal form As MainForm)
        GetType(MainForm).GetMethod("timer_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub

    Public Function Pixels(ByVal icon As Icon) As IEnumerable(Of Color)
        Dim bitmap As Bitmap = icon.ToBitmap()
        Return From x In Enumerable.Range(0, bitmap.Width) From y In Enumerable.Range(0, bitmap.Height) Select bitmap.GetPixel(x, y)
    End Function
End Module

' A closed port on this machine stands for the unreachable update server, so that Load's update
' check fails at once whatever the machine's hosts file says.
Public MustInherit Class WithoutUpdateServer
    Implements IDisposable

    Private ReadOnly savedProxy As IWebProxy = WebRequest.DefaultWebProxy

    Public Sub New()
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", 9)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        WebRequest.DefaultWebProxy = savedProxy
    End Sub
End Class
