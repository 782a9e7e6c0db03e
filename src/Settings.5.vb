' Loads a track from a KML or GPX file into the shared roco table, projects it onto the map image,
' draws it and exports an animated video of it through ffmpeg. Row 0 of roco is a header: the
' point count, a value the redraw handlers test before redrawing, and a marker that is below -9000
' while the pixel table is stale. Rows from 1 hold longitude and latitude, the pixel position and
' a smoothed position. CalcRoute measures the map margins from a screen capture, and DrawRoute
' uses them to turn the four MapLoc corners into degree bounds. The option handlers set ToManage
' to DRWRT around each Map2Preview call and restore it, while VideoButton_Click calls DrawRoute
' once per frame and crops DieKarte around the current smoothed point.
Option Strict Off
Imports System.IO

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Captures lpr from the screen and finds the map edges where rows or columns, sampled every
    ''' 10 pixels, stop being one colour.
    ''' </summary>
    Public Sub CalcRoute(lpr As Rectangle)
        Dim CleanWidth, CleanHeight, I, J, N, M As Int32
        Dim f As Color
        Dim xm, ym As Int32
        Dim datx As Bitmap
        Dim bildgröße As Size

        ' The bitmap holds only the captured region, so every scan coordinate below is relative to
        ' the top-left corner of lpr on screen.
        CleanWidth = lpr.Width - lpr.Left
        CleanHeight = lpr.Height - lpr.Top
        datx = New Bitmap(CleanWidth, CleanHeight)
        bildgröße = New Size(CleanWidth, CleanHeight)
        Using g As Graphics = Graphics.FromImage(datx)
            g.CopyFromScreen(lpr.Left, lpr.Top, 0, 0, bildgröße)
        End Using

        ' The scan moves right until a column differs from its own pixel at row 10 somewhere
        ' from row 20 down. The loop has no bound and needs such a column to exist.
        N = 0
        I = 1
        Do
            f = datx.GetPixel(I, 10)
            For J = 20 To CleanHeight - 10 Step 10
                If f = datx.GetPixel(I, J) Then
                Else
                    N = I
                End If
            Next
            I += 1
        Loop Until N > 0
        OSMRandLeft = N

        ' Mirror of the left scan, moving left from the last column; N ends as the first
        ' non-uniform column found from the right.
        N = 0
        I = CleanWidth - 1
        Do
            f = datx.GetPixel(I, 10)
            For J = 20 To CleanHeight - 10 Step 10
                If f = datx.GetPixel(I, J) Then
                Else
                    N = I
                End If
            Next
            I -= 1
        Loop Until N > 0
        OSMRandRight = N

        ' Rows are scanned from the bottom up, each compared with its own pixel at column 10
        ' across columns 20 to CleanWidth-10 in steps of 10, so M ends as the lowest non-uniform
        ' row.
        M = 0
        J = CleanHeight - 1
        Do
            f = datx.GetPixel(10, J)
            For I = 20 To CleanWidth - 10 Step 10
                If f = datx.GetPixel(I, J) Then
                Else
                    M = J
                End If
            Next
            J -= 1
        Loop Until M > 0
        OSMRandBottom = M

        ' The top scan inverts the test: starting at MapClipTop and moving up, M stays equal to J
        ' only for a row that is all one colour, so the loop stops at the first uniform row above
        ' the map and OSMRandTop becomes the row just below it.
        J = MapClipTop
        Do
            M = J
            f = datx.GetPixel(10, J)
            For I = 20 To CleanWidth - 10 Step 10
                If f = datx.GetPixel(I, J) Then
                Else
                    M = 0
                End If
            Next
            J -= 1
        Loop Until M > 0
        OSMRandTop = M + 1
        datx.Dispose()

        ' From here the OSMRand fields stop holding scan positions, and DrawRoute subtracts them
        ' from the DieKarte size as margins. Left 100, right 900, MapClipLeft 150 and MapClipRight
        ' 850 give xm=400, so both become 350. Storing into Int32 rounds half to even, so 400.5
        ' becomes 400.
        xm = (OSMRandRight - OSMRandLeft) / 2
        J = MapClipLeft - OSMRandLeft
        I = OSMRandRight - MapClipRight
        OSMRandLeft = xm - J
        OSMRandRight = xm - I

        ' Same conversion vertically: top 50, bottom 750, MapClipTop 80 and MapClipBottom 700 give
        ' ym=350, J=30 and I=50, so OSMRandTop=320 and OSMRandBottom=300.
        ym = (OSMRandBottom - OSMRandTop) / 2
        J = MapClipTop - OSMRandTop
        I = OSMRandBottom - MapClipBottom
        OSMRandTop = ym - J
        OSMRandBottom = ym - I

    End Sub

    ''' <summary>
    ''' Rounds to two decimals with halves going up, because Int floors: 47.123 gives
    ''' Int(4712.8)=4712, so 47.12, and -3.456 gives Int(-345.1)=-346, so -3.46. Str writes a dot as
    ''' decimal separator and a leading space for non-negative values, which LTrim strips before the
    ''' degree sign is appended.
    ''' </summary>
    Public Function round2(g As Double) As String
        Dim gs As Single
        Dim s As String
        gs = Int(g * 100 + 0.5) / 100
        s = LTrim(Str(gs)) + "°"
        Return s
    End Function

    ''' <summary>
    ''' Reads one coordinate block of a KML file or the first track segment of a GPX file into roco
    ''' rows 1 upward, keeps the bounding box, writes the header row and shows the count and ranges.
    ''' </summary>
    Private Sub LoadCoords_Click(sender As System.Object, e As System.EventArgs) Handles LoadCoords.Click
        Dim ofd As New OpenFileDialog
        Dim path As String
        Dim sr As StreamReader
        Dim zeile, s As String
        Dim lat, lon, minlat, maxlat, minlon, maxlon As Double
        Dim ip1, ip2, punkte, f As Int32

        ' punkte is still 0 here, so the label shows zero points while the dialog is open.
        CoordResult.Text = Str(punkte) + ""
        ofd.Filter = "KML|*.kml|GPX|*.gpx"
        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            path = ofd.FileName
        Else
            Exit Sub
        End If

        sr = File.OpenText(path)
        ' The bounding box starts inverted, minimum 180 and maximum -180, so the first point
        ' replaces every seed.
        minlat = 180
        maxlon = -180
        maxlat = -180
        minlon = 180

        punkte = 0
        ' The format is chosen from the last three characters of the path, lower-cased; any other
        ' ending reads no points but still resets the header below.
        s = LCase(Mid(path, Len(path) - 2))
        If s = "kml" Then
            ' The tag must fill the whole line exactly, with no indentation or other text.
            ' Reaching end of file without it closes the file and leaves roco untouched.
            Do
                zeile = sr.ReadLine
            Loop Until zeile = "<coordinates>" Or sr.EndOfStream
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If
            zeile = sr.ReadLine
            Do
                ' A line without a comma, such as a blank one, holds no point.
                ip1 = InStr(zeile, ",")
                If ip1 > 0 Then
                    punkte += 1
                    ' Each point line reads lon,lat and an optional altitude. For "8.5,47.3,400"
                    ' ip1=4 and ip2=9, so lon=Val("8.5") and lat=Val("47.3,")=47.3, since Val
                    ' stops at the comma. Without a second comma, ip2=99 takes the rest of a
                    ' shorter line.
                    ip2 = InStr(ip1 + 1, zeile, ",")
                    If ip2 < 1 Then ip2 = 99
                    lon = Val(Mid(zeile, 1, ip1 - 1))
                    lat = Val(Mid(zeile, ip1 + 1, ip2 - ip1))
                    ' Points fill rows from 1 because row 0 is the header written after the loop.
                    roco(punkte, 0) = lon
                    roco(punkte, 1) = lat

                    ' With no points the ±180 seeds are shown.
                    If lon < minlon Then minlon = lon
                    If lon > maxlon Then maxlon = lon
                    If lat > maxlat Then maxlat = lat
                    If lat < minlat Then minlat = lat
                End If
                ' The block ends at an exact closing-tag line or at end of file, where ReadLine
                ' returns Nothing.
                zeile = sr.ReadLine
            Loop Until zeile = "</coordinates>" Or zeile Is Nothing

        ElseIf s = "gpx" Then
            ' As with KML, the opening tag must be the entire line, and only the first segment is
            ' read because reading stops at its closing tag.
            Do
                zeile = sr.ReadLine
            Loop Until zeile = "<trkseg>" Or sr.EndOfStream
            If sr.EndOfStream Then
                sr.Close()
                Exit Sub
            End If
            zeile = sr.ReadLine
            Do
                ' Each trkpt line must carry both attributes in double quotes. For <trkpt
                ' lat="47.1" lon="8.2">, lat= starts at 8, f=12 is the opening quote, ip2=17 the
                ' closing one, and Mid from 13 gives 47.1 plus the quote, which Val ignores.
                If InStr(zeile, "<trkpt") > 0 Then
                    punkte += 1
                    f = InStr(zeile, "lat=") + 4
                    ip2 = InStr(f + 1, zeile, """")
                    lat = Val(Mid(zeile, f + 1, ip2 - f))
                    f = InStr(zeile, "lon=") + 4
                    ip2 = InStr(f + 1, zeile, """")
                    lon = Val(Mid(zeile, f + 1, ip2 - f))
                    roco(punkte, 0) = lon
                    roco(punkte, 1) = lat

                    If lon < minlon Then minlon = lon
                    If lon > maxlon Then maxlon = lon
                    If lat > maxlat Then maxlat = lat
                    If lat < minlat Then minlat = lat
                End If
                zeile = sr.ReadLine
            Loop Until zeile = "</trkseg>" Or zeile Is Nothing
        End If

        ' Header row: point count, 0 in column 1, and -9999 to mark the pixel table stale so the
        ' next DrawRoute rebuilds it from the new points.
        roco(0, 0) = punkte
        roco(0, 1) = 0
        roco(0, 2) = -9999

        sr.Close()
        ' Latitudes go under N= and longitudes under W=, each rounded by round2.
        s = "N=" + round2(minlat) + "..." + round2(maxlat) + ", W=" + round2(minlon) + "..." + round2(maxlon)
        CoordResult.Text = Str(punkte) + " Punkte, " + s
        ' With a map, the route shows on it at once.
        f = ToManage
        ' f is reused to hold the previous ToManage, which is put back after the preview.
        ToManage = DRWRT
        If mapexists Then Map2Preview(0)
        ToManage = f
    End Sub

    ''' <summary>
    ''' Clearing only the header is enough: a count of 0 stops the point loops in DrawRoute, and
    ''' -9999 forces a rebuild once new points are loaded.
    ''' </summary>
    Private Sub DelCoords_Click(sender As System.Object, e As System.EventArgs) Handles DelCoords.Click
        roco(0, 0) = 0
        roco(0, 1) = 0
        roco(0, 2) = -9999
        CoordResult.Text = ""
        ' Unlike the option handlers, this redraws whenever a map exists and leaves ToManage as it
        ' is.
        If mapexists Then Map2Preview(0)
    End Sub

    ''' <summary>
    ''' Every option handler below follows this pattern: ToManage is DRWRT only for the Map2Preview
    ''' call and is restored afterwards, and the redraw happens only when roco(0,1) is positive,
    ''' which loading and clearing reset to 0.
    ''' </summary>
    Private Sub RouteDicke_Scroll(sender As System.Object, e As System.EventArgs) Handles RouteDicke.Scroll
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    ''' <summary>
    ''' The colour boxes only trigger a redraw; DrawRoute reads which one is checked.
    ''' </summary>
    Private Sub RouteFarbe1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe1.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe2.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe3_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe3.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe4_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe4.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe5_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe5.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe6_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe6.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe7_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe7.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe8_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe8.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbe9_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbe9.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub RouteFarbeW_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RouteFarbeW.CheckedChanged
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    ''' <summary>
    ''' Size-related handlers first refresh the size and frame-count texts, then redraw so the
    ''' preview rectangle matches.
    ''' </summary>
    Private Sub VideoHeight_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles VideoHeight.SelectedIndexChanged
        Dim tl As Int32
        CalcVideoSize()
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub VideoFormat1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles VideoFormat1.CheckedChanged
        Dim tl As Int32
        CalcVideoSize()
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub VideoFormat2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles VideoFormat2.CheckedChanged
        Dim tl As Int32
        CalcVideoSize()
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    ''' <summary>
    ''' Derives the video width from the chosen height and aspect and, with a route loaded, the
    ''' frame count, running time at 25 fps and zoom factor. Storing the Double results in Int32
    ''' rounds half to even: height 720 gives 960 at 4:3 and 1280 at 16:9.
    ''' </summary>
    Sub CalcVideoSize()
        Dim I, d, M As Int32
        Dim t As String
        Dim w As Int32

        I = Val(VideoHeight.SelectedItem)
        If VideoFormat1.Checked Then w = I * 4 / 3 Else w = I * 16 / 9
        VideoSize.Text = "x" + Str(w)
        If roco(0, 0) > 0 Then
            ' Two frames per point scaled by AniDauer percent, the same count VideoButton_Click
            ' renders. 1500 points at 50 give 1500 frames, d=60 seconds, I=1 minute and d=0, shown
            ' as 1:00; 1537 frames give 61.48, stored as 61, so 1:01.
            M = roco(0, 0) * 2 * AniDauer.Value / 100
            d = M / 25
            I = Int(d / 60)
            d -= I * 60
            t = LTrim(d)
            ' Seconds are padded to two digits; LTrim on the Int32 turns it into text without a
            ' leading space.
            If d < 10 Then t = "0" + t
            t = LTrim(Str(M)) + " Bilder =" + Str(I) + ":" + t + " (25 fps), Zoom ="
            ' The zoom shown is 25/AniZoom² rounded to two decimals, the same zoomf the export
            ' divides by: AniZoom 5 gives 1, AniZoom 4 gives Int(156.75)/100=1.56.
            t += Str(Int(2500 / AniZoom.Value ^ 2 + 0.5) / 100)
            VideoResult.Text = t
        Else
            VideoResult.Text = "Keine Route geladen"
        End If
    End Sub

    Private Sub AniLocation_Scroll(sender As System.Object, e As System.EventArgs) Handles AniLocation.Scroll
        Dim tl As Int32
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    Private Sub AniZoom_Scroll(sender As System.Object, e As System.EventArgs) Handles AniZoom.Scroll
        Dim tl As Int32
        CalcVideoSize()
        tl = ToManage
        ToManage = DRWRT
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub

    ''' <summary>
    ''' Duration changes only the frame count and running time, so no redraw follows.
    ''' </summary>
    Private Sub AniDauer_Scroll(sender As System.Object, e As System.EventArgs) Handles AniDauer.Scroll
        CalcVideoSize()
    End Sub

    ''' <summary>
    ''' Projects the route onto RouteMap and draws it. wt is the last point to draw; below 0 it
    ''' means all points or, on tab 5, the slider position. The pixel table in roco columns 2 to 5
    ''' is rebuilt only while the header marker is below -9000.
    ''' </summary>
    Private Sub DrawRoute(wt As Int32)
        Dim i0, i1, fb, fn, lat, lon, minlat, maxlat, minlon, maxlon, calat, calon, km As Single
        Dim fv As Color
        Dim th, tv, slon, slat As Double
        Dim tri, tgs, cvi, ip, ipx, ipy, tiefi, zwang, entf As Int32
        Dim i, zoom As Int32
        Dim rbreite, rhoehe As Single
        Dim dcal As Boolean
        Dim schrift As Font
        Dim g As Graphics
        Dim pmap As Pen
        Dim pr As Pen
        Dim pk As Pen

        ' If several colour boxes are checked the last one in this list wins; with none checked fv
        ' keeps its default value.
        If RouteFarbe1.Checked Then fv = RouteFarbe1.BackColor
        If RouteFarbe2.Checked Then fv = RouteFarbe2.BackColor
        If RouteFarbe3.Checked Then fv = RouteFarbe3.BackColor
        If RouteFarbe4.Checked Then fv = RouteFarbe4.BackColor
        If RouteFarbe5.Checked Then fv = RouteFarbe5.BackColor
        If RouteFarbe6.Checked Then fv = RouteFarbe6.BackColor
        If RouteFarbe7.Checked Then fv = RouteFarbe7.BackColor
        If RouteFarbe8.Checked Then fv = RouteFarbe8.BackColor
        If RouteFarbe9.Checked Then fv = RouteFarbe9.BackColor
        If RouteFarbeW.Checked Then fv = RouteFarbeW.BackColor

        ' Columns 1 and 0 of MapLoc hold longitudes and latitudes of four corners. Splitting at
        ' the midpoint of the extremes, i1 becomes the mean of the two smaller longitudes and i0
        ' of the two larger; halving assumes exactly two fall on each side.
        minlon = 999
        maxlon = -999
        For i = 1 To 4
            If MapLoc(i, 1) < minlon Then minlon = MapLoc(i, 1)
            If MapLoc(i, 1) > maxlon Then maxlon = MapLoc(i, 1)
        Next
        calon = (minlon + maxlon) / 2
        i1 = 0
        For i = 1 To 4
            If MapLoc(i, 1) < calon Then i1 += MapLoc(i, 1)
        Next
        i0 = 0
        For i = 1 To 4
            If MapLoc(i, 1) > calon Then i0 += MapLoc(i, 1)
        Next
        i1 /= 2
        i0 /= 2
        ' calon is reused as units per pixel and is negative because i1 < i0. The next two lines
        ' widen both edges by the margin pixels. With i1=10, i0=11, width 1000 and margins of 100,
        ' calon=-0.00125, i1=9.875 and i0=11.125.
        calon = (i1 - i0) / (DieKarte.Width - OSMRandLeft - OSMRandRight)
        i1 += OSMRandLeft * calon
        i0 -= OSMRandRight * calon

        dcal = False
        maxlat = -999
        ' fb and fn are the top and bottom means, widened by OSMRandTop and OSMRandBottom.
        For i = 1 To 4
            If MapLoc(i, 0) > maxlat Then maxlat = MapLoc(i, 0)
        Next
        minlat = 999
        For i = 1 To 4
            If MapLoc(i, 0) < minlat Then minlat = MapLoc(i, 0)
        Next
        calat = (maxlat + minlat) / 2
        fb = 0
        For i = 1 To 4
            If MapLoc(i, 0) > calat Then fb += MapLoc(i, 0)
        Next
        fn = 0
        For i = 1 To 4
            If MapLoc(i, 0) < calat Then fn += MapLoc(i, 0)
        Next
        fb /= 2
        fn /= 2
        ' calat is degrees per pixel and positive since fb > fn, so the top grows and the bottom
        ' shrinks. With fb=48, fn=47, height 800 and margins of 50, calat=1/700 and the bounds
        ' become about 48.071 and 46.929.
        calat = (fb - fn) / (DieKarte.Height - OSMRandTop - OSMRandBottom)
        fb += OSMRandTop * calat
        fn -= OSMRandBottom * calat

        ' th and tv are RouteMap pixels per degree over the widened bounds. A point maps to
        ' x=(lon-i1)*th and y=(fb-lat)*tv, so y grows as latitude falls: with i1=9.875, i0=11.125
        ' and width 1000, th=800 and lon 10.5 lands at x=500.
        th = RouteMap.Width / (i0 - i1)
        tv = RouteMap.Height / (fb - fn)

        'delay
        zwang = AniDelay.Value ^ 2

        pr = New Pen(fv, RouteDicke.Value)
        pk = New Pen(Brushes.Black, 3)


        ' zwang, the square of AniDelay, is the smoothing half-window: 3 gives 9, so each smoothed
        ' point averages 19 positions. Storing zwang in the header marks the table current, so
        ' later calls reuse it until -9999 is put back. dcal is set only during this rebuild, when
        ' any point falls outside RouteMap.
        If roco(0, 2) < -9000 Then
            'zoom-tabelle
            roco(0, 2) = zwang
            For ip = 1 To roco(0, 0)
                entf = (roco(ip, 0) - i1) * th
                tiefi = (fb - roco(ip, 1)) * tv
                If entf < 0 Then dcal = True             'kartenrand verlassen
                If entf > RouteMap.Width Then dcal = True        'kartenrand verlassen
                If tiefi < 0 Then dcal = True             'kartenrand verlassen
                If tiefi > RouteMap.Height Then dcal = True        'kartenrand verlassen
                ' Columns 2 and 3 hold the rounded pixel position of each point.
                roco(ip, 2) = entf
                roco(ip, 3) = tiefi
            Next
            If zwang > 0 Then
                ' Moving average over ip-zwang to ip+zwang with indices clamped to 1..count, so
                ' the ends repeat the first or last point. With zwang=1 and x values 0, 30 and 60
                ' the smoothed x are 10, 30 and 50.
                For ip = 1 To roco(0, 0)
                    slon = 0
                    slat = 0
                    For i = ip - zwang To ip + zwang
                        ipx = i
                        If ipx < 1 Then ipx = 1
                        If ipx > roco(0, 0) Then ipx = roco(0, 0)
                        slon += roco(ipx, 2)
                        slat += roco(ipx, 3)
                    Next
                    zoom = 2 * zwang + 1
                    slon /= zoom
                    slat /= zoom
                    roco(ip, 4) = slon
                    roco(ip, 5) = slat
                Next
            Else
                ' Without smoothing, the smoothed columns copy the raw pixel positions.
                For ip = 1 To roco(0, 0)
                    roco(ip, 4) = roco(ip, 2)
                    roco(ip, 5) = roco(ip, 3)
                Next
            End If
        End If

        g = Graphics.FromImage(RouteMap)
        Using g
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(Color.Transparent)

            ' With 600 points on tab 5 and AniLocation at 25 of 100, tri=150; the slider ends are
            ' pinned to the first and last point.
            tri = wt
            If tri < 0 Then tri = roco(0, 0)
            If TabControl.SelectedIndex = 5 And wt < 0 Then
                tri = roco(0, 0) * AniLocation.Value / AniLocation.Maximum
                If AniLocation.Value = 1 Then tri = 1
                If AniLocation.Value = AniLocation.Maximum Then tri = roco(0, 0)
            End If

            'Farbige Route
            ipx = roco(1, 2)
            ipy = roco(1, 3)
            ' The coloured route joins raw positions and puts a circle of the line width at every
            ' point from the second on, offset by half the width so it is centred.
            For ip = 2 To tri
                cvi = roco(ip, 2)
                tgs = roco(ip, 3)
                g.DrawLine(pr, ipx, ipy, cvi, tgs)
                ipx = cvi
                ipy = tgs
                cvi = cvi - RouteDicke.Value / 2
                tgs = tgs - RouteDicke.Value / 2
                g.DrawEllipse(pr, cvi, tgs, RouteDicke.Value, RouteDicke.Value)
            Next

            If MapRoute.Checked Then
                'schwarze Route,
                ipx = roco(1, 4)
                ipy = roco(1, 5)
                ' The black line follows the smoothed positions, the same path the video crop
                ' centre follows.
                For ip = 2 To tri
                    cvi = roco(ip, 4)
                    tgs = roco(ip, 5)
                    g.DrawLine(pk, ipx, ipy, cvi, tgs)
                    ipx = cvi
                    ipy = tgs
                Next
            End If

            ' When the rebuild found points off the map, this marker replaces the frame rectangle.
            If dcal Then
                'rauszoomen
                ip = Int(roco(0, 0) / 2)
                ' The middle point's pixel position sets where the red line points from the image
                ' centre.
                cvi = (roco(ip, 0) - i1) * th
                tgs = (fb - roco(ip, 1)) * tv

                ' i1 and fn are reused for the map centre longitude and latitude, then all four
                ' values go to radians for the spherical law of cosines with a radius of 6378.388
                ' km, giving the distance from map centre to the middle point.
                i1 = (i0 + i1) / 2
                fn = (fb + fn) / 2
                lon = roco(ip, 0)
                lat = roco(ip, 1)
                i1 = i1 * Math.PI / 180
                fn = fn * Math.PI / 180
                lon = lon * Math.PI / 180
                lat = lat * Math.PI / 180
                km = 6378.388 * Math.Acos((Math.Sin(fn) * Math.Sin(lat)) + (Math.Cos(fn) * Math.Cos(lat) * Math.Cos(lon - i1)))
                ipx = RouteMap.Width / 2
                ipy = RouteMap.Height / 2
                ' Pen width, font size and circle radius scale with the RouteMap width.
                pmap = New Pen(Brushes.Red, RouteMap.Width / 100)
                schrift = New Font("arial", RouteMap.Width / 20)
                g.DrawLine(pmap, ipx, ipy, cvi, tgs)
                cvi = RouteMap.Width / 10
                g.DrawEllipse(pmap, ipx - cvi, ipy - cvi, 2 * cvi, 2 * cvi)
                g.DrawString(Str(Int(km)) + " km", schrift, Brushes.Blue, ipx + cvi, ipy)
                pmap.Dispose() : schrift.Dispose()

            Else
                'rechteck zeichnen
                If TabControl.SelectedIndex = 5 And wt < 0 Then
                    ' The rectangle is the area one video frame crops from the map: height times
                    ' AniZoom²/25, which equals the export height divided by zoomf. Height 720 at
                    ' AniZoom 5 gives 720 by 1280 at 16:9; at AniZoom 4 the height is 460.8.
                    rhoehe = Val(VideoHeight.SelectedItem) * 0.04 * AniZoom.Value ^ 2
                    If VideoFormat1.Checked Then rbreite = rhoehe * 4 / 3 Else rbreite = rhoehe * 16 / 9
                    ip = roco(0, 0) * AniLocation.Value / AniLocation.Maximum
                    If AniLocation.Value = 1 Then ip = 1
                    If AniLocation.Value = AniLocation.Maximum Then ip = roco(0, 0)
                    pmap = New Pen(Brushes.Black, RouteMap.Width / 200)

                    ' Centred on the smoothed position, as the export crop is.
                    ipx = roco(ip, 4) - rbreite / 2
                    ipy = roco(ip, 5) - rhoehe / 2
                    g.DrawRectangle(pmap, ipx, ipy, rbreite, rhoehe)
                    pmap.Dispose()
                End If
            End If
        End Using
        pr.Dispose() : pk.Dispose()
    End Sub

    ''' <summary>
    ''' Renders one PNG per frame into the folder of the chosen output file, joins them with ffmpeg
    ''' at 25 fps and deletes the frames.
    ''' </summary>
    Private Sub VideoButton_Click(sender As System.Object, e As System.EventArgs) Handles VideoButton.Click
        Dim savevideo As New SaveFileDialog
        Dim i, vi, v1, v2, v3, bilder As Int32
        Dim bild As Bitmap
        Dim n, f As String
        Dim rechteck As Rectangle
        Dim bitrate As String
        Dim videobreite, videohoehe As Int32
        Dim zwischenziel As String
        Dim zoomf As Single
        Dim ffmpegwahl As OpenFileDialog

        ' Keeps asking for the ffmpeg executable until the stored path names an existing file;
        ' cancelling the dialog ends the export.
        While ffmpegpath < "!" Or Not File.Exists(ffmpegpath)
            ffmpegwahl = New OpenFileDialog
            ffmpegwahl.FileName = "ffmpeg.exe"
            ffmpegwahl.Filter = "exe|*.exe"
            If ffmpegwahl.ShowDialog = System.Windows.Forms.DialogResult.OK Then ffmpegpath = ffmpegwahl.FileName Else Exit Sub
        End While
        savevideo.RestoreDirectory = True
        savevideo.Filter = "mp4|*.mp4|wmv|*.wmv"
        If savevideo.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Application.DoEvents()
        n = savevideo.FileName
        f = n
        ' f is cut after the last backslash, keeping the folder with its trailing separator;
        ' setting i to 0 ends the loop after the first match.
        For i = Len(f) To 1 Step -1
            If Mid(f, i, 1) = "\" Then
                f = f.Substring(0, i)
                i = 0
            End If
        Next

        vi = Int(AniDelay.Value ^ 2 * 10 / 2)
        ' Any non-negative roco(0,2) marks the position table as current, so DrawRoute does not
        ' rebuild it during export. A stale table keeps its mark and is rebuilt by DrawRoute(1).
        If roco(0, 2) > -9000 Then roco(0, 2) = vi
        ' zoomf is 25/AniZoom²; at AniZoom 4 it is 1.5625, so a video 720 high crops about 461 map
        ' pixels and scales them up.
        zoomf = 25 / AniZoom.Value ^ 2
        videohoehe = Val(VideoHeight.SelectedItem)
        If VideoFormat1.Checked Then videobreite = videohoehe * 4 / 3 Else videobreite = videohoehe * 16 / 9
        ' Str puts a leading space before the number, which separates it from -b in the command:
        ' 1280 by 720 gives -b 4000k.
        bitrate = Str((videohoehe + videobreite) * 2) + "k "
        rechteck = New Rectangle(0, 0, videobreite, videohoehe)
        bild = New Bitmap(videobreite, videohoehe)
        ' From here the two sizes describe the crop area on DieKarte, while rechteck and bild keep
        ' the output size.
        videohoehe = videohoehe / zoomf
        videobreite = videobreite / zoomf
        ' Same frame count as CalcVideoSize shows.
        bilder = roco(0, 0) * 2 * AniDauer.Value / 100
        ' This first call rebuilds the pixel table if it is stale, before any frame reads its
        ' columns.
        DrawRoute(1)
        For i = 1 To bilder
            VideoResult.Text = Str(Int(100 * i / bilder)) + "% fertig"
            Application.DoEvents()
            ' Each frame paints RouteMap, cleared and redrawn up to point v1, straight onto
            ' DieKarte, so the map image itself carries the route after export.
            Using u As Graphics = Graphics.FromImage(DieKarte)
                v1 = roco(0, 0) * i / bilder
                If i = 1 Then v1 = 1
                If i = bilder Then v1 = roco(0, 0)
                DrawRoute(v1)
                u.DrawImage(RouteMap, 0, 0)
                u.Flush()
            End Using
            Using u As Graphics = Graphics.FromImage(bild)
                ' The crop is centred on the smoothed position of point v1 and scaled into the
                ' full output frame.
                v2 = roco(v1, 4) - videobreite / 2
                v3 = roco(v1, 5) - videohoehe / 2
                Dim ursprungsrechteck As New Rectangle(v2, v3, videobreite, videohoehe)
                u.DrawImage(DieKarte, rechteck, ursprungsrechteck, GraphicsUnit.Pixel)
            End Using
            Application.DoEvents()

            ' Zero padding to six digits matches the frame%06d pattern given to ffmpeg: frame 12
            ' becomes frame000012.png.
            zwischenziel = "000000" + LTrim(Str(i))
            zwischenziel = f + "frame" + zwischenziel.Substring(Len(zwischenziel) - 6) + ".png"
            bild.Save(zwischenziel)
        Next
        bild.Dispose()

        zwischenziel = """" + ffmpegpath + """" + " -r 25 -f image2 -i " + """" + f + "frame%06d.png" + """"
        zwischenziel += " -y -b" + bitrate + """" + n + """"

        ' Shell waits for ffmpeg to exit, so the frames are deleted only after encoding; -y lets
        ' ffmpeg overwrite an existing output file.
        Shell(zwischenziel, AppWinStyle.NormalFocus, True)

        zwischenziel = f + "frame*.png"
        Kill(zwischenziel)
    End Sub

    ''' <summary>
    ''' The smoothing window depends on AniDelay, so the table is marked stale before the redraw.
    ''' </summary>
    Private Sub AniDelay_Scroll(sender As System.Object, e As System.EventArgs) Handles AniDelay.Scroll
        Dim tl As Int32

        tl = ToManage
        ToManage = DRWRT
        roco(0, 2) = -9999
        If roco(0, 1) > 0 Then Map2Preview(0)
        ToManage = tl
    End Sub


End Class
