Imports System.Diagnostics
Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Threading

' What the tests share: the stand-in browser as its own process, the message loop while the
' program works, and the answers a user gives to the program's dialogs.
Public Class Stellvertreter
    Implements IDisposable
    Public Const Adresse As String = "https://www.openstreetmap.org/#map=15/52.51600/13.37700"
    Private ReadOnly p As Process

    Public Sub New(Optional links As Integer = 600, Optional oben As Integer = 0)
        p = Process.Start("mono", String.Join(" ", Path.Combine(Wurzel, "stubs", "bin", "OSMbrowser.exe"), """" & Adresse & """", links, oben))
        Dim ende As DateTime = DateTime.Now.AddSeconds(30)
        While Not Offen(links, oben) And DateTime.Now < ende
            Thread.Sleep(200)
        End While
        Thread.Sleep(500)
    End Sub

    ' Whether a window titled OpenStreetMap stands at links, oben.
    Private Shared Function Offen(links As Integer, oben As Integer) As Boolean
        Dim h As IntPtr = OSMgrabber.Settings.GetWindow(IntPtr.Zero, 0)
        While h <> IntPtr.Zero
            Dim titel As String = Space(255), r As Rectangle
            OSMgrabber.Settings.GetWindowText(h, titel, 255) : OSMgrabber.Settings.GetWindowRect(h, r)
            If titel.Contains("OpenStreetMap") And r.X = links And r.Y = oben Then Return True
            h = OSMgrabber.Settings.GetWindow(h, 2)
        End While
        Return False
    End Function

    Public Shared ReadOnly Property Wurzel As String
        Get
            Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(Stellvertreter).Assembly.Location), "..", ".."))
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        p.Kill() : p.WaitForExit()
    End Sub
End Class

Public Module Helfer
    ' Pumps the message loop until bis holds or the seconds are up.
    Public Function Warte(bis As Func(Of Boolean), sekunden As Integer) As Boolean
        Dim ende As DateTime = DateTime.Now.AddSeconds(sekunden)
        While Not bis() And DateTime.Now < ende
            Application.DoEvents() : Thread.Sleep(20)
        End While
        Return bis()
    End Function

    ' The program as the user starts it: the form shown, the browser found.
    Public Function Starte() As OSMgrabber.Settings
        Dim f As New OSMgrabber.Settings()
        f.Show()
        Warte(Function() f.ToManage <> OSMgrabber.Settings.INIT0, 20)
        Return f
    End Function

    ' Raises a control's event as the user's click or scroll does, e.g. Löse(label, "OnClick").
    Public Sub Löse(c As Control, ereignis As String)
        c.GetType().GetMethod(ereignis, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Answers the next modal dialogs in turn: a file dialog gets the file name and its OK button,
    ' another form (answer "") OK.
    Public Sub Antworte(ParamArray antworten() As String)
        Dim t As New System.Windows.Forms.Timer With {.Interval = 300}
        Dim zuletzt As Form = Nothing
        Dim n As Integer = 0
        AddHandler t.Tick,
            Sub()
                Dim d As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                If d Is Nothing And n = antworten.Length Then t.Stop()
                If d Is Nothing OrElse (d IsNot zuletzt And n = antworten.Length) Then Exit Sub
                Dim ok As Button = d.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Save" Or b.Text = "Open")
                If d Is zuletzt Then
                    If ok Is Nothing Then d.DialogResult = DialogResult.OK
                ElseIf ok Is Nothing Then
                    d.DialogResult = DialogResult.OK : zuletzt = d : n += 1
                Else
                    d.Controls.OfType(Of ComboBox)().Where(Function(c) c.GetType() Is GetType(ComboBox))(1).Text = antworten(n)
                    ok.PerformClick() : zuletzt = d : n += 1
                End If
            End Sub
        t.Start()
    End Sub
End Module
