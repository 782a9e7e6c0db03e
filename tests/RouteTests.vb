Imports System.Diagnostics
Imports System.IO
Imports OSMgrabber

' The route: loading KML and GPX files, drawing the route on a map whose corners are known, and
' the route video through ffmpeg.
Public Class RouteTests
    Private ReadOnly daten As String = Path.Combine(Stellvertreter.Wurzel, "tests", "Daten")

    Private Sub Lade(f As Settings, datei As String)
        Antworte(Path.Combine(daten, datei))
        f.TabControl.SelectedTab = f.TabDoRoute
        f.LoadCoords.PerformClick()
    End Sub

    ' A white 1000 x 800 map; the addresses read at its corners lie 100 px in from its edges, from
    ' 52.6 N 13.0 E at the top left to 52.0 N 13.8 E at the bottom right: 1000 px a degree.
    Private Function MitKarte() As Settings
        Dim f As Settings = Starte()
        f.KarteWidth = 1000 : f.KarteHeight = 800
        f.DieKarte = New Bitmap(1000, 800) : f.RouteMap = New Bitmap(1000, 800)
        Graphics.FromImage(f.DieKarte).Clear(Color.White)
        Dim ecken(,) As Single = {{0, 0}, {52.6, 13.0}, {52.6, 13.8}, {52.0, 13.8}, {52.0, 13.0}}
        f.MapLoc = ecken
        f.OSMRandLeft = 100 : f.OSMRandRight = 100 : f.OSMRandTop = 100 : f.OSMRandBottom = 100
        f.Eckzahl = 4 : f.mapexists = True
        Return f
    End Function

    <Fact>
    Public Sub GpxAndKmlLoadTheirPointsAndBounds()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            Lade(f, "route.gpx")
            Assert.Equal(20, f.roco(0, 0))
            Assert.Equal(" 20 Punkte, N=52.3°...52.3°, W=13.4°...13.59°", f.CoordResult.Text)
            Lade(f, "route.kml")
            Assert.Equal(3, f.roco(0, 0))
            Assert.Equal({13.2, 52.2}, {f.roco(3, 0), f.roco(3, 1)})
            Assert.Equal(" 3 Punkte, N=52.1°...52.4°, W=13.1°...13.3°", f.CoordResult.Text)
            Lade(f, "leer.gpx")
            Assert.Equal(3, f.roco(0, 0))
            ' A blank line and no closing tag in KML, an indented closing tag in GPX.
            Dim datei As String = Path.Combine(Path.GetTempPath(), "osmgrabber-offen.kml")
            File.WriteAllText(datei, "<coordinates>" & vbLf & "13.1,52.1,0" & vbLf & vbLf & "13.2,52.2,0" & vbLf)
            Lade(f, datei)
            Assert.Equal({2, 13.2}, {f.roco(0, 0), f.roco(2, 0)})
            datei = Path.ChangeExtension(datei, "gpx")
            File.WriteAllText(datei, "<trkseg>" & vbLf & "<trkpt lat=""52.1"" lon=""13.1""></trkpt>" & vbLf & "  </trkseg>" & vbLf)
            Lade(f, datei)
            Assert.Equal({1, 52.1}, {f.roco(0, 0), f.roco(1, 1)})
        End Using
    End Sub

    <Fact>
    Public Sub RouteShowsWhereItsCoordinatesLieUntilDeleted()
        Using b As New Stellvertreter()
            Dim f As Settings = MitKarte()
            Lade(f, "route.gpx")
            Assert.Equal(1, f.roco(0, 1))
            ' 52.3 N, 13.45 E: 400 px down, 550 px across.
            Assert.Equal(Color.Black.ToArgb(), f.RouteMap.GetPixel(550, 400).ToArgb())
            Assert.Equal(0, f.RouteMap.GetPixel(550, 410).A)
            Dim vorschau = Function() CType(f.MapPreview.Image, Bitmap).GetPixel(550 * f.MapPrefFk, 400 * f.MapPrefFk)
            Assert.True(vorschau().R < 80)
            f.DelCoords.PerformClick()
            Assert.Equal(Color.White.ToArgb(), vorschau().ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub VideoFollowsTheRouteInFfmpeg()
        Using b As New Stellvertreter()
            ' The route is loaded before the map is there, so no preview has placed it yet.
            Dim f As Settings = MitKarte()
            f.VideoHeight.SelectedIndex = 3
            f.mapexists = False
            Lade(f, "route.gpx")
            f.mapexists = True
            Dim video As String = Path.Combine(Path.GetTempPath(), "osmgrabber-route.mp4")
            File.Delete(video)
            Antworte("/usr/bin/ffmpeg", video)
            f.TabControl.SelectedTab = f.TabAniRoute
            f.VideoButton.PerformClick()
            Dim p As Process = Process.Start(New ProcessStartInfo("ffprobe", "-v error -count_frames -select_streams v:0 -show_entries stream=nb_read_frames,width,height -of csv=p=0 " & video) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Assert.Equal("960,720,20", p.StandardOutput.ReadToEnd().Trim())
            Assert.Empty(Directory.GetFiles(Path.GetTempPath(), "osmgrabber-route.mp4frame*"))
            Assert.NotEqual(Color.White.ToArgb(), f.DieKarte.GetPixel(550, 400).ToArgb())
        End Using
    End Sub
End Class
