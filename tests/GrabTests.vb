Imports System.IO
Imports OSMbrowser
Imports OSMgrabber

' The run: Start, the Manager timer's steps, the caption and saving the map, against the
' stand-in browser, whose map area begins 104 px below the window's top.
Public Class GrabTests
    ''' <summary>
    ''' This is the world pixel at zoom 15 of the place in Stellvertreter.Adresse, the stub's centre
    ''' at its start.
    ''' </summary>
    Private ReadOnly start As Point = Browser.Welt(15, 52.516, 13.377)

    ''' <summary>
    ''' Sets no delay, the empty move as asked, and lets ring choose the ScanLine walk.
    ''' </summary>
    Private Function Bereit(Optional ring As Boolean = False, Optional leer As Boolean = False) As Settings
        Dim f As Settings = Starte()
        f.MouseEmptyMove.Checked = leer : f.Delay.SelectedIndex = 0 : f.RingBox.Checked = False
        f.ScanLine.Checked = ring
        Return f
    End Function

    ' DieKarte is the browser's own drawing of the area that starts at tile 1's clip.
    Private Sub GleichDerKarte(f As Settings)
        ' The stub's map area starts at window y 104 and is 900 x 696 around its centre pixel, so
        ' window point px, py shows world pixel start.X − 450 + px, start.Y − 348 + py − 104.
        ' Taken at the clip's corner and less tile 1's place in the map, this is the map's top
        ' left, if tile 1 was taken with the stub still at start.
        Dim soll As Bitmap = Browser.Male(start.X - 450 + f.MapClipLeft - f.coords(1, 4), start.Y - 348 + f.MapClipTop - 104 - f.coords(1, 5), f.KarteWidth, f.KarteHeight)
        Dim falsch As Integer = 0
        ' Only every second pixel each way is compared, a quarter of them, and any non-zero
        ' colcomp result counts as a mismatch.
        For x As Integer = 0 To f.KarteWidth - 1 Step 2
            For y As Integer = 0 To f.KarteHeight - 1 Step 2
                If f.colcomp(soll.GetPixel(x, y), f.DieKarte.GetPixel(x, y)) > 0 Then falsch += 1
            Next
        Next
        Assert.Equal(0, falsch)
    End Sub

    <Fact>
    Public Sub FullGrabStitchesTheMapAndReadsItsCorners()
        Using b As New Stellvertreter()
            ' The empty move shifts each tile by 5, 5; the correcting moves take it back.
            Dim f As Settings = Bereit(leer:=True)
            Dim datei As String = Path.Combine(Path.GetTempPath(), "osmgrabber-voll.png")
            File.Delete(datei)
            Antworte(datei)
            f.MapStart.PerformClick()
            Assert.True(Warte(Function() f.mapexists, 180))
            Assert.Equal(Settings.TUNIX, f.ToManage)
            Assert.Equal(4, f.Bildzahl)
            Assert.True(f.SumKorrX > 0 And f.SumKorrY > 0)
            GleichDerKarte(f)
            Assert.Equal(New Size(f.KarteWidth, f.KarteHeight), Image.FromFile(datei).Size)
            Dim ecken() As Point = {New Point(0, 0), New Point(1, 0), New Point(1, 1), New Point(0, 1)}
            For i As Integer = 1 To 4
                ' Corner i is read at start moved by 0 or 1 net tile each way, in the order top
                ' left, top right, bottom right, bottom left. For example, corner 3 is start plus
                ' MapNettoWidth, MapNettoHeight, turned into degrees by the stub's own Ort.
                Dim o() As Double = Browser.Ort(15, start.X + ecken(i - 1).X * f.MapNettoWidth, start.Y + ecken(i - 1).Y * f.MapNettoHeight)
                Assert.Equal(o(0), f.MapLoc(i, 0), 4)
                Assert.Equal(o(1), f.MapLoc(i, 1), 4)
            Next
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RingGrabUnderTheFormClosesAtItsStart()
        ' The browser lies partly under the program's window, which hides itself for each capture.
        Using b As New Stellvertreter(300, 0)
            Dim f As Settings = Bereit(True)
            File.Delete(Path.Combine(Path.GetTempPath(), "osmgrabber-ring.png"))
            Antworte(Path.Combine(Path.GetTempPath(), "osmgrabber-ring.png"))
            f.MapStart.PerformClick()
            Assert.True(Warte(Function() f.mapexists, 180))
            ' A ring over 2 x 2 tiles has 2 × (2 + 2) − 4 = 4 border tiles, plus the return to
            ' tile 1, so 5 captures.
            Assert.Equal(2 * (2 + 2) - 3, f.Bildzahl)
            Assert.True(f.overlap)
            Assert.Equal(4, f.Eckzahl)
            GleichDerKarte(f)
            ' Read after the ring has closed, this address must equal tile 1's exactly, so the
            ' browser is back at its start.
            f.grabURL(0)
            Assert.Equal(f.MapLoc(1, 0), f.MapLoc(0, 0))
            Assert.Equal(f.MapLoc(1, 1), f.MapLoc(0, 1))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub StopHaltsTheRun()
        Using b As New Stellvertreter()
            Dim f As Settings = Bereit()
            f.MapStart.PerformClick()
            ' Stop is pressed while the run sits between its first capture and the move that
            ' follows it.
            Assert.True(Warte(Function() f.Bildzahl = 1 And f.ToManage = Settings.MOVE1, 60))
            f.MapStop.PerformClick()
            Warte(Function() False, 3)
            Assert.Equal(Settings.TUNIX, f.ToManage)
            Assert.True(f.Bildzahl <= 2)
            Assert.False(f.Manager.Enabled)
            Assert.True(f.MapStart.Enabled)
            ' A drag past the screen's edge, where the pointer stops short of its target: Stop ends it.
            f.MapNeu.PerformClick()
            ' MausMove blocks on a drag the pointer can't finish. This WinForms timer ticks only
            ' while MausMove pumps messages, and its Stop click must end the drag, so t is no
            ' longer enabled when MausMove returns.
            Dim t As New Timer With {.Interval = 1000}
            AddHandler t.Tick, Sub()
                                   t.Stop() : Löse(f.MapStop, "OnClick")
                               End Sub
            t.Start() : f.MausMove(-5000, 0)
            Assert.False(t.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CaptionIsWrittenIntoTheMapWhereItWasPut()
        Using b As New Stellvertreter()
            Dim f As Settings = Bereit(True)
            f.ScanCorner.Checked = True
            f.Add2Map.Checked = True
            f.MapStart.PerformClick()
            Assert.True(Warte(Function() f.ToManage = Settings.ADDIT And f.TabControl.SelectedIndex = 1, 180))
            f.ZusatzText.Text = "MW" : f.FarbButton3.Checked = True
            ' Dragged by 30, 20 from a press inside it, where MapPreview_MouseDown looks for it.
            f.AddLeft = 70 : f.AddTop = 30 : f.Map2Preview(1)
            ' The cursor aims at 72, 32 in the preview, 2 px inside the caption's corner at 70,
            ' 30, so the press starts a drag there.
            Settings.SetCursorPos(f.Left + 7 + 72, f.Top + 23 + f.MapPreview.Top + 32) : f.MausRunter()
            Settings.mouse_event(Settings.MOUSEEVENTF_MOVE, 30, 20, 0, 0) : Warte(Function() False, 1) : f.MausRauf()
            Assert.Equal({100, 50}, {f.AddLeft, f.AddTop})
            Dim datei As String = Path.Combine(Path.GetTempPath(), "osmgrabber-text.png")
            File.Delete(datei)
            Antworte(datei)
            f.ZusatzFertig.PerformClick()
            Assert.True(Warte(Function() f.mapexists, 30))
            Dim karte As New Bitmap(datei)
            ' Preview places divided by MapPrefFk give map pixels; for example, with MapPrefFk 0.5
            ' the caption's left of 100 becomes 200 in the saved map.
            Dim rahmen As New RectangleF(100 / f.MapPrefFk, 50 / f.MapPrefFk, f.AddWi / f.MapPrefFk, f.AddHi / f.MapPrefFk)
            Dim rot As Integer = 0
            For x As Integer = 0 To karte.Width - 1
                For y As Integer = 0 To karte.Height - 1
                    ' In this one-line If, both statements after Then run only for red pixels, so
                    ' each red pixel must lie inside the caption's frame.
                    If karte.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then rot += 1 : Assert.True(rahmen.Contains(x, y))
                Next
            Next
            Assert.True(rot > 100)
            f.Close()
        End Using
    End Sub
End Class
