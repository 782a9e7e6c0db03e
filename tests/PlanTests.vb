Imports OSMgrabber

' The tile layout (CalcCoords through the count, start and scan handlers, drawn by CreatePreview),
' and the DIN A coupling of the two counts.
Public Class PlanTests
    ''' <summary>
    ''' These are a tile's net steps across and down; the clip set below is 20 px wider and higher
    ''' than one step.
    ''' </summary>
    Private Const B As Integer = 100, H As Integer = 80

    Private Function Plan() As Settings
        Dim f As New Settings()
        f.ToManage = Settings.INIT1
        f.MapNettoWidth = B : f.MapNettoHeight = H
        f.MapClipLeft = 0 : f.MapClipRight = B + 20 : f.MapClipTop = 0 : f.MapClipBottom = H + 20
        f.MapHorzBox.SelectedIndex = 1 : f.MapVertBox.SelectedIndex = 0   ' 3 x 2 tiles
        Return f
    End Function

    ' Each tile lies on the B x H grid, one step from the last in the direction the last names.
    Private Sub PrüfeWeg(f As Settings, anzahl As Integer, start As Point)
        ' Direction codes read like clock hours: 3 moves right by B, 6 down by H, 9 left and 0 up.
        ' Any other code throws KeyNotFoundException in the lookup.
        Assert.Equal(start, New Point(f.coords(1, 4), f.coords(1, 5)))
        For z As Integer = 2 To anzahl
            Dim schritt As Point = New Dictionary(Of Integer, Point) From {{3, New Point(B, 0)}, {6, New Point(0, H)}, {9, New Point(-B, 0)}, {0, New Point(0, -H)}}(f.coords(z - 1, 6))
            Assert.Equal(New Point(f.coords(z - 1, 4) + schritt.X, f.coords(z - 1, 5) + schritt.Y), New Point(f.coords(z, 4), f.coords(z, 5)))
        Next
    End Sub

    Private Function Farbe(f As Settings, z As Integer) As Color
        Dim fk As Single = Math.Min((f.MapPreview.Width - 4) / f.KarteWidth, (f.MapPreview.Height - 4) / f.KarteHeight)
        ' This is the centre of tile z in map pixels, its x plus half its width, scaled like the
        ' preview.
        Return CType(f.MapPreview.Image, Bitmap).GetPixel((f.coords(z, 0) + f.coords(z, 2) \ 2) * fk, (f.coords(z, 1) + f.coords(z, 3) \ 2) * fk)
    End Function

    <Fact>
    Public Sub FullScanVisitsEveryTileOnceFromEachStartCorner()
        Dim f As Settings = Plan()
        Dim ecken() As Point = {New Point(0, 0), New Point(2 * B, 0), New Point(0, H), New Point(2 * B, H)}
        For s As Integer = 0 To 3
            ' Changing only the start corner must redo the layout, since coords are read right
            ' after.
            f.MapStartBox.SelectedIndex = s
            ' 888 marks the sixth and last tile of the 3 x 2 scan.
            Assert.Equal(888, f.coords(6, 7))
            PrüfeWeg(f, 6, ecken(s))
            Assert.Equal(6, Enumerable.Range(1, 6).Select(Function(z) New Point(f.coords(z, 4), f.coords(z, 5))).Distinct().Count())
            Assert.Equal(Color.LightSteelBlue.ToArgb(), Farbe(f, 6).ToArgb())
        Next
        ' Three steps of B plus the 20 px extra of the clip give 320.
        Assert.Equal(3 * B + 20, f.KarteWidth)
    End Sub

    <Fact>
    Public Sub RingWalksTheBorderBackToItsStartFromEachStartCorner()
        Dim f As Settings = Plan()
        Dim ecken() As Point = {New Point(0, 0), New Point(2 * B, 0), New Point(0, H), New Point(2 * B, H)}
        f.ScanLine.Checked = True
        For s As Integer = 0 To 3
            f.MapStartBox.SelectedIndex = s
            ' The ring has 7 entries, and the seventh, marked 999, lands back on the start.
            Assert.Equal(999, f.coords(7, 7))
            PrüfeWeg(f, 7, ecken(s))
            Assert.Equal(ecken(s), New Point(f.coords(7, 4), f.coords(7, 5)))
            Dim ecke = Enumerable.Range(1, 6).Where(Function(z) f.coords(z, 7) = 777).Select(Function(z) New Point(f.coords(z, 4), f.coords(z, 5)))
            ' Sorting by X × 9 + Y compares the corners as sets; the keys 0, 80, 1800 and 1880 are
            ' distinct.
            Assert.Equal(ecken.OrderBy(Function(p) p.X * 9 + p.Y), ecke.OrderBy(Function(p) p.X * 9 + p.Y))
        Next
        Dim mitte As Integer = Enumerable.Range(1, 6).First(Function(z) f.coords(z, 7) <> 777)
        Assert.Equal(Color.LightSteelBlue.ToArgb(), Farbe(f, mitte).ToArgb())
        f.ScanCorner.Checked = True
        ' With ScanCorner set, the middle tile turns white in the preview while tile 1, a corner,
        ' stays LightSteelBlue.
        Assert.Equal(Color.White.ToArgb(), Farbe(f, mitte).ToArgb())
        Assert.Equal(Color.LightSteelBlue.ToArgb(), Farbe(f, 1).ToArgb())
    End Sub

    <Fact>
    Public Sub DinAFormatCouplesTheCounts()
        Dim f As Settings = Plan()
        f.MapHorzBox.SelectedIndex = 3
        For Each verhältnis As Double In {1.414, 1 / 1.414}
            f.AFormat.SelectedIndex = If(verhältnis > 1, 1, 2)
            ' The count is index + 2. For example, 5 across give 520 px, so ratio 1.414 wants
            ' about 735 px, met by 9 rows (740), and 1 / 1.414 wants about 368, met by 4 rows
            ' (340).
            Dim breite As Integer = (f.MapHorzBox.SelectedIndex + 2) * B + 20
            Dim höhe As Integer = (f.MapVertBox.SelectedIndex + 2) * H + 20
            ' The coupling keeps the count across at 5 and sets the count down instead.
            Assert.Equal(5, f.MapHorzBox.SelectedIndex + 2)
            Assert.InRange(höhe, breite * verhältnis - H / 2, breite * verhältnis + H / 2)
        Next
        ' Both counts at their last entry, 20.
        f.AFormat.SelectedIndex = 0 : f.MapHorzBox.SelectedIndex = 18 : f.MapVertBox.SelectedIndex = 18
        f.AFormat.SelectedIndex = 1
        ' Twenty rows give only 1620 px, so here the count across must drop; for example, 11
        ' columns give 1120 px, and 1120 × 1.414 ≈ 1584 lies within 40.
        Assert.InRange((f.MapVertBox.SelectedIndex + 2) * H + 20, ((f.MapHorzBox.SelectedIndex + 2) * B + 20) * 1.414 - H / 2, ((f.MapHorzBox.SelectedIndex + 2) * B + 20) * 1.414 + H / 2)
    End Sub
End Class
