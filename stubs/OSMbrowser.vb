' Stand-in for a web browser that shows the OpenStreetMap website, for running OSMgrabber where
' there is no network. Its window title holds "OpenStreetMap". At the top an address box, below it
' a one-colour strip, then the map area down to the window's bottom edge. The map is drawn from
' world pixel coordinates (Web Mercator, 256 px for the world at zoom 0), with coloured cells,
' grid lines and labels, so one place always looks the same. A left-button drag pans it one pixel
' per pixel, and the address always names the centre of the map area. A press in the address box
' selects the whole address and puts it on the clipboard at once.
' Command line: [address with #map=ZOOM/LAT/LON] [left top], the window is 900 x 800.
Imports System.Globalization

Public Class Browser
    Inherits Form

    Private WithEvents Adresse As New TextBox
    Private WithEvents Karte As New PictureBox
    Private zoom As Integer = 15
    Private cx, cy As Long                       ' world pixel at the centre of the map area
    Private ziehen As Boolean
    Private zuletzt As Point

    <STAThread>
    Public Shared Sub Main(args As String())
        Application.Run(New Browser(args))
    End Sub

    Public Sub New(args As String())
        Dim lat As Double = 52.52, lon As Double = 13.405
        Dim p As Integer = If(args.Length > 0, args(0).IndexOf("map="), -1)
        If p >= 0 Then
            Dim teil() As String = args(0).Substring(p + 4).Split("/"c, "&"c)
            zoom = CInt(teil(0))
            lat = Double.Parse(teil(1), CultureInfo.InvariantCulture)
            lon = Double.Parse(teil(2), CultureInfo.InvariantCulture)
        End If
        Dim p0 As Point = Welt(zoom, lat, lon)
        cx = p0.X : cy = p0.Y

        Text = "Karte - OpenStreetMap"
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.Manual
        Location = If(args.Length > 2, New Point(CInt(args(1)), CInt(args(2))), New Point(600, 0))
        ClientSize = New Size(900, 800)
        BackColor = Color.White
        Adresse.SetBounds(8, 62, 884, 26)
        Dim streifen As New Panel With {.BackColor = Color.LightGray}
        streifen.SetBounds(0, 96, 900, 8)
        Karte.SetBounds(0, 104, 900, 696)
        Controls.AddRange({Adresse, streifen, Karte})
        Zeichne()
    End Sub

    ' The world pixel of a place at a zoom, and back.
    Public Shared Function Welt(zoom As Integer, lat As Double, lon As Double) As Point
        Dim w As Double = 256 * 2 ^ zoom
        Return New Point(Math.Round((lon + 180) / 360 * w), Math.Round((1 - Math.Log(Math.Tan(lat * Math.PI / 180) + 1 / Math.Cos(lat * Math.PI / 180)) / Math.PI) / 2 * w))
    End Function

    Public Shared Function Ort(zoom As Integer, x As Long, y As Long) As Double()
        Dim w As Double = 256 * 2 ^ zoom
        Return {Math.Atan(Math.Sinh(Math.PI * (1 - 2 * y / w))) * 180 / Math.PI, x / w * 360 - 180}
    End Function

    ' The map from world pixel x0, y0 on, w x h: cells of 4 x 4 px in colours from their place,
    ' grid lines every 128 px and their labels.
    Public Shared Function Male(x0 As Long, y0 As Long, w As Integer, h As Integer) As Bitmap
        Dim bild As New Bitmap(w, h, Imaging.PixelFormat.Format32bppArgb)
        Dim farben(w * h - 1) As Integer
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                Dim k As Long = ((((x0 + x) >> 2) * 73856093L) Xor (((y0 + y) >> 2) * 19349663L)) And &HFFFFFFL
                farben(y * w + x) = Color.FromArgb(150 + (k And 63), 150 + ((k >> 6) And 63), 150 + ((k >> 12) And 63)).ToArgb()
            Next
        Next
        Dim daten As Imaging.BitmapData = bild.LockBits(New Rectangle(0, 0, w, h), Imaging.ImageLockMode.WriteOnly, bild.PixelFormat)
        Runtime.InteropServices.Marshal.Copy(farben, 0, daten.Scan0, farben.Length)
        bild.UnlockBits(daten)
        Using g As Graphics = Graphics.FromImage(bild), schrift As New Font("DejaVu Sans", 9, GraphicsUnit.Pixel)
            For gy As Long = Math.Floor(y0 / 128) * 128 To y0 + h Step 128
                g.DrawLine(Pens.DimGray, 0, CInt(gy - y0), w, CInt(gy - y0))
            Next
            For gx As Long = Math.Floor(x0 / 128) * 128 To x0 + w Step 128
                g.DrawLine(Pens.DimGray, CInt(gx - x0), 0, CInt(gx - x0), h)
                For gy As Long = Math.Floor(y0 / 128) * 128 To y0 + h Step 128
                    g.DrawString(gx \ 128 & "," & gy \ 128, schrift, Brushes.Black, CInt(gx - x0 + 3), CInt(gy - y0 + 3))
                Next
            Next
        End Using
        Return bild
    End Function

    ' The address names the centre of the map area, as the website writes it.
    Private Sub Zeichne()
        Dim o() As Double = Ort(zoom, cx, cy)
        Adresse.Text = "https://www.openstreetmap.org/#map=" & zoom & "/" &
            o(0).ToString("0.00000", CultureInfo.InvariantCulture) & "/" & o(1).ToString("0.00000", CultureInfo.InvariantCulture)
        Dim alt As Image = Karte.Image
        Karte.Image = Male(cx - Karte.Width \ 2, cy - Karte.Height \ 2, Karte.Width, Karte.Height)
        If alt IsNot Nothing Then alt.Dispose()
    End Sub

    Private Sub Karte_MouseDown(sender As Object, e As MouseEventArgs) Handles Karte.MouseDown
        ziehen = (e.Button = MouseButtons.Left) : zuletzt = e.Location
    End Sub

    Private Sub Karte_MouseMove(sender As Object, e As MouseEventArgs) Handles Karte.MouseMove
        If Not ziehen OrElse e.Location = zuletzt Then Exit Sub
        cx -= e.X - zuletzt.X : cy -= e.Y - zuletzt.Y : zuletzt = e.Location
        Zeichne()
    End Sub

    Private Sub Karte_MouseUp(sender As Object, e As MouseEventArgs) Handles Karte.MouseUp
        ziehen = False
    End Sub

    Private Sub Adresse_MouseDown(sender As Object, e As MouseEventArgs) Handles Adresse.MouseDown
        Adresse.SelectAll()
        Clipboard.SetText(Adresse.Text)
    End Sub
End Class
