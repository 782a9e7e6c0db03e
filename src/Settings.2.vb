' Drives the mouse for the program and loads the settings form's saved state. Moves use relative
' mouse_event steps, and each pass re-reads the real pointer position. On its first show the form
' draws the scan panel picture, loads settings from the current user's registry and then starts
' the Manager timer. Closing the form saves the settings. DoEvents runs after almost every step so
' the UI stays live and a Stop can set stopit in the middle of a loop.
Imports System
Imports System.Math
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the pointer by dx, dy relative to where it is now, taking an eighth of the remaining
    ''' distance each pass so the motion eases out. The loop ends when the pointer really reaches
    ''' the target or when stopit is set.
    ''' </summary>
    Public Sub MausMove(ByVal dx As Int32, ByVal dy As Int32)

        If MouseEmptyMove.Checked Then
            ' The target is taken after this nudge, so dx, dy are measured from the nudged
            ' position and the extra 5, 5 is not taken back.
            mouse_event(MOUSEEVENTF_MOVE, 5, 5, 0, 0) ' Maus um 5 5 bewegen, damit die Anzeigeautomatik bei Bewegung ausgehend von 0 0 nicht greift.
            Windows.Forms.Application.DoEvents()
            Thread.Sleep(100)
        End If

        Dim istX As Int32 = Control.MousePosition.X
        Dim zielX As Int32
        Dim schrittX As Int32
        Dim istY As Int32 = Control.MousePosition.Y
        Dim zielY As Int32
        Dim schrittY As Int32

        zielX = istX + dx
        zielY = istY + dy

        Do
            If stopit Then Exit Sub

            ' The / gives a Double, which is rounded when stored in Int32, with .5 going to the
            ' even number. For a remaining 100 pixels, 12.5 gives a step of 12 and leaves 88, and
            ' 88 / 8 gives the next step of 11.
            schrittX = (zielX - istX) / 8
            schrittY = (zielY - istY) / 8
            ' Below 9 pixels an eighth would round to 0 or 1. A remaining 3 would give 0.375,
            ' which is 0, and the loop would never move. The whole remainder is sent in one step
            ' instead.
            If System.Math.Abs(zielX - istX) < 9 Then schrittX = zielX - istX
            If System.Math.Abs(zielY - istY) < 9 Then schrittY = zielY - istY

            mouse_event(MOUSEEVENTF_MOVE, schrittX, schrittY, 0, 0)
            ' schrittX is reused here as the pause in milliseconds: the total of both step sizes, so
            ' larger jumps wait longer.
            schrittX = Math.Abs(schrittX) + Math.Abs(schrittY)

            ' The pause is kept between 10 and 50 ms. Steps of 12 and 0 give a 12 ms pause, and
            ' steps of 40 and 30 give 50 ms.
            If schrittX > 50 Then schrittX = 50
            If schrittX < 10 Then schrittX = 10

            Thread.Sleep(schrittX)
            ' A pointer held at a screen edge never meets its target: Stop must still reach stopit.
            Windows.Forms.Application.DoEvents()

            ' The real position is read back instead of adding up the steps sent, so any
            ' difference between the steps and the true pointer movement is caught.
            istX = Control.MousePosition.X
            istY = Control.MousePosition.Y
        Loop Until istX = zielX And istY = zielY
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Puts the pointer at x, y of the browser window.
    ''' </summary>
    Public Sub SetBrowserMouse(ByVal x As Int32, ByVal y As Int32)
        ' SetCursorPos takes absolute screen coordinates, so the browser window's screen offset is
        ' added to the window-relative x, y.
        SetCursorPos(BrowserFormLeft + x, BrowserFormTop + y)
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends only a release, which ends a drag started by MausRunter.
    ''' </summary>
    Public Sub MausRauf()
        mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A release goes out before the press, so the press always comes from the released state even
    ''' if the button was still held down.
    ''' </summary>
    Public Sub MausRunter()
        mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
        Windows.Forms.Application.DoEvents()
        mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The leading release makes this a clean full click, even right after MausRunter.
    ''' </summary>
    Public Sub Mausklick()
        mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
        Windows.Forms.Application.DoEvents()
        mouse_event(MOUSEEVENTF_LEFTDOWN, 0, 0, 0, 0)
        Windows.Forms.Application.DoEvents()
        mouse_event(MOUSEEVENTF_LEFTUP, 0, 0, 0, 0)
        Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub Settings_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Mono raises Shown again when the form is made visible inside this handler; it runs once.
        Static gezeigt As Boolean
        If gezeigt Then Exit Sub
        gezeigt = True
        ' The bitmap takes the panel's size when the form is first shown and is not redrawn when
        ' the panel is later resized.
        Dim Breite As Integer = ScanPanel.Width
        Dim Höhe As Integer = ScanPanel.Height
        Dim hint As New ToolTip()
        Dim bm As Bitmap = New Bitmap(Breite, Höhe)
        Dim pen As Pen = New Pen(Brushes.Black, 4)

        hint.SetToolTip(AniZoom, "Zoom")
        hint.SetToolTip(AniDauer, "Dauer des Videos")
        hint.SetToolTip(AniDelay, "Trägheit der Ausschnittsbewegung")
        hint.SetToolTip(AniLocation, "Ausschnitt bewegen")
        hint.SetToolTip(VideoHeight, "Bildhöhe des Videos")

        stopit = False
        InfoLabel1.Text = ProgName & " " & version

        ' Only the Graphics object is disposed here. The bitmap stays alive because it becomes the
        ' panel's background image.
        Using g As Graphics = Graphics.FromImage(bm)
            g.Clear(Color.White)
            g.FillRectangle(Brushes.Black, 3, 3, 26, 26)
            g.DrawRectangle(pen, 5, 34, 22, 22)
            g.DrawRectangle(pen, 5, 63, 4, 4)
            g.DrawRectangle(pen, 23, 63, 4, 4)
            g.DrawRectangle(pen, 5, 82, 4, 4)
            g.DrawRectangle(pen, 23, 82, 4, 4)
        End Using

        ScanCorner.BackColor = Color.Transparent
        ScanPanel.BackgroundImage = bm
        '---------------------------------------
        RegistryLoad()
        ReadVars()

        ' These selections and the cleared result fields are not read from the registry, so each
        ' start resets them.
        MapStartBox.SelectedIndex = 0
        MapVertBox.SelectedIndex = 0
        MapHorzBox.SelectedIndex = 0

        TabControl.SelectedIndex = 0
        CoordResult.Text = ""
        sizing = False
        mapexists = False

        ' The Manager timer ticks every 500 ms. It is enabled last, so its first tick sees the
        ' settings that were just loaded.
        Manager.Interval = 500
        Manager.Enabled = True

    End Sub

    Private Sub Settings_FormClosing(ByVal sender As Object, ByVal e As  _
                System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing  'speichern der Position

        ' Stores the form's position and options so that RegistryLoad can restore them next time.
        RegistrySave()

    End Sub

    ''' <summary>
    ''' Returns the first a characters of s, or s unchanged when it is shorter. s must not be
    ''' Nothing and a must not be negative, because Substring rejects a negative length.
    ''' </summary>
    Function myleft(ByVal s As String, ByVal a As Integer) As String
        ' Return a left portion of string.
        If a < s.Length Then s = s.Substring(0, a)

        Return s
    End Function

#Region "Registrywerkstatt"

    ''' <summary>
    ''' Makes sure that HKCU\Software\name\prog exists, creating each level only when its name is
    ''' not found among the existing subkeys.
    ''' </summary>
    Private Sub RegCreate(ByVal name As String, ByVal prog As String)

        Dim key As String = "Software"
        Dim dieserkey As String
        Dim keyName As RegistryKey
        Dim keyStruktur As RegistryKey
        Dim foundname As Boolean
        Dim foundprog As Boolean

        keyName = Registry.CurrentUser
        keyStruktur = keyName.OpenSubKey(key)

        foundname = False

        For Each dieserkey In keyStruktur.GetSubKeyNames
            If dieserkey = name Then foundname = True
        Next
        keyStruktur.Close()

        key = key & "\" + name

        If Not foundname Then
            ' CreateSubKey returns an open key, and it is closed straight away because only the
            ' key's existence matters here.
            keyName.CreateSubKey(key).Close()
        End If

        keyStruktur = keyName.OpenSubKey(key)

        foundprog = False

        For Each dieserkey In keyStruktur.GetSubKeyNames
            If dieserkey = prog Then foundprog = True
        Next
        keyStruktur.Close()

        key = key + "\" + prog

        If Not foundprog Then
            keyName.CreateSubKey(key).Close()
        End If

        keyName.Close()
    End Sub

    Private Sub RegistryLoad()  'lesen was in der Registry steht
        Dim ScreenList As Screen()
        Dim i As Integer
        Dim xrechts As Integer = -99999
        Dim xlinks As Integer = 99999
        Dim yoben As Integer = 99999
        Dim yunten As Integer = -99999
        Dim regkey As RegistryKey

        RegCreate("SymeRio", ProgName)
        ' The path opened here is fixed, so it matches the key guaranteed by RegCreate only while
        ' ProgName equals OSMGrabber. The key is opened writable.
        regkey = Registry.CurrentUser.OpenSubKey("Software\SymeRio\OSMGrabber", True)

        ' GetValue returns the given default when a value is missing, for example on the first
        ' run. The Object it returns is converted implicitly to each property's type.
        Me.Top = regkey.GetValue("SettingsFormTop", 20)
        Me.Left = regkey.GetValue("SettingsFormLeft", 20)
        Me.Width = regkey.GetValue("SettingsFormWidth", 550)
        Me.Height = regkey.GetValue("SettingsFormHeight", 300)


        Add2Map.Checked = regkey.GetValue("MitZusatz", False)
        RestoreMausBox.Checked = regkey.GetValue("RestoreMaus", True)
        RingBox.Checked = regkey.GetValue("Tonsignal", False)
        AFormat.SelectedIndex = regkey.GetValue("AFormat", 0)
        Delay.SelectedIndex = regkey.GetValue("Delay", 2)
        MouseEmptyMove.Checked = regkey.GetValue("MouseEmpty", True)

        MapRandLeft = regkey.GetValue("MRLeft", 100)
        MapRandRight = regkey.GetValue("MRRight", 100)
        MapRandTop = regkey.GetValue("MRTop", 200)
        MapRandBottom = regkey.GetValue("MRBottom", 100)

        URLRandLeft = regkey.GetValue("URLeft", 100)
        URLRandRight = regkey.GetValue("URRight", 300)
        URLRandTop = regkey.GetValue("URTop", 50)
        URLRandBottom = regkey.GetValue("URBottom", 100)

        RouteDicke.Value = regkey.GetValue("RouteWidth", 5)
        ffmpegpath = regkey.GetValue("ffmpegPath", "")
        AddTop = regkey.GetValue("AddTop", 10)
        AddLeft = regkey.GetValue("AddLeft", 10)
        AddSize = regkey.GetValue("AddSize", 24)
        AddText = regkey.GetValue("AddText", "1")
        AddCol = regkey.GetValue("AddColor", 1)
        AddFont = regkey.GetValue("AddFont", 1)
        soundfile = regkey.GetValue("SoundFile", "c:\Windows\Media\tada.wav")
        regkey.Close()

        ScreenList = System.Windows.Forms.Screen.AllScreens

        ' Finds the bounding box of all monitors, starting from the sentinels of ±99999. For
        ' screens at x 0 to 1920 and 1920 to 3840, each with y 0 to 1080, the box is 0 to 3840 by
        ' 0 to 1080.
        For i = 0 To ScreenList.length - 1
            If ScreenList(i).bounds.left < xlinks Then xlinks = ScreenList(i).bounds.left ' Koordinaten der beiden entferntesten Eckpunkte der Screens finden.
            If ScreenList(i).bounds.top < yoben Then yoben = ScreenList(i).bounds.top
            If ScreenList(i).bounds.right > xrechts Then xrechts = ScreenList(i).bounds.right
            If ScreenList(i).bounds.bottom > yunten Then yunten = ScreenList(i).bounds.bottom
        Next

        ' Only the top-left corner is checked. With the box above, a saved Top of 2000 is reset to
        ' 0, but a form can still reach past the right or bottom edge.
        If Me.Top < yoben Or Me.Top > yunten Then Me.Top = yoben
        If Me.Left < xlinks Or Me.Left > xrechts Then Me.Left = xlinks

        ' AllScreens uses indices 1 to 4, and index 0 is left unused.
        AllScreens(1) = xlinks : AllScreens(2) = xrechts  ' In System für Mehrfachmonitore übernehmen
        AllScreens(3) = yoben : AllScreens(4) = yunten

        Me.Text = ProgName & " " & version

        ' The preview is placed under the tab control and fills the rest of the form's height,
        ' using fixed margins.
        TabControl.Width = Me.Width - 15  'Größe des Arbeitsbereichs ändern
        MapPreview.Top = TabControl.Height + 7
        MapPreview.Width = Me.Width - 15
        MapPreview.Height = Me.Height - TabControl.Height - 38

        Soundlabel.Text = soundfile

    End Sub

#End Region

End Class
