Imports OSMgrabber

' The caption (AddAdd) and the map preview (Map2Preview).
Public Class KarteTests
    <Fact>
    Public Sub CaptionIsWrittenInItsColourAtTheScaledPlace()
        Dim f As New Settings()
        f.AddText = "MW" : f.AddCol = 3 : f.AddFont = 4 : f.AddSize = 30 : f.AddLeft = 20 : f.AddTop = 10
        Dim bm As New Bitmap(400, 300)
        ' The third argument 2 doubles the place: AddLeft 20 and AddTop 10 put the caption at 40,
        ' 20. Size 30 then yields a height of 60 to 100, and AddCol 3 draws it in red.
        Dim s As SizeF = f.AddAdd(Graphics.FromImage(bm), 1, 2)
        Dim rot As New List(Of Point)
        For x As Integer = 0 To 399
            For y As Integer = 0 To 299
                If bm.GetPixel(x, y).ToArgb() = Color.Red.ToArgb() Then rot.Add(New Point(x, y))
            Next
        Next
        Assert.NotEmpty(rot)
        ' Every red pixel must lie in the box that AddAdd returns, placed at the scaled corner.
        Assert.All(rot, Sub(p) Assert.True(New RectangleF(40, 20, s.Width, s.Height).Contains(p)))
        Assert.InRange(s.Height, 60, 100)
    End Sub

    <Fact>
    Public Sub MapPreviewScalesTheMapLikeTheCaptionDoes()
        Dim f As New Settings()
        f.MapHorzBox.SelectedIndex = 0 : f.MapVertBox.SelectedIndex = 0
        f.KarteWidth = 1000 : f.KarteHeight = 500
        f.DieKarte = New Bitmap(1000, 500)
        Using g As Graphics = Graphics.FromImage(f.DieKarte)
            g.FillRectangle(Brushes.Blue, 0, 0, 500, 500) : g.FillRectangle(Brushes.Lime, 500, 0, 500, 500)
        End Using
        f.AddText = "Text" : f.AddCol = 1 : f.AddFont = 1 : f.AddSize = 20
        f.Map2Preview(1)
        ' For this 1000 x 500 map the test expects the width to set the scale, so fk is the
        ' preview width less 4, over 1000.
        Dim fk As Single = (f.MapPreview.Width - 4) / 1000
        Assert.Equal(fk, f.MapPrefFk, 3)
        Dim bild As Bitmap = f.MapPreview.Image
        Assert.Equal(Color.Blue.ToArgb(), bild.GetPixel(fk * 250, fk * 400).ToArgb())
        Assert.Equal(Color.Lime.ToArgb(), bild.GetPixel(fk * 750, fk * 400).ToArgb())
        ' Two pixels past the map's scaled right edge, the preview stays white.
        Assert.Equal(Color.White.ToArgb(), bild.GetPixel(fk * 1000 + 2, 10).ToArgb())
        Assert.True(f.AddWi > 0 And f.AddHi > 0)
    End Sub
End Class
