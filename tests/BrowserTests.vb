Imports OSMgrabber

' The start against the stand-in browser: finding and measuring it, reading its address, keeping
' the settings, and refusing a window that is not wholly on screen.
Public Class BrowserTests
    <Fact>
    Public Sub StartFindsAndMeasuresTheBrowser()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            Assert.Equal(Settings.INIT1, f.ToManage)
            Assert.Equal({600, 0, 900, 800}, {f.mapw, f.mapn, f.mapb, f.maph})
            Assert.Equal(900 - 100 - 100 - 20, f.MapNettoWidth)
            Assert.True(f.MapStart.Enabled)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GrabUrlReadsTheBrowsersAddress()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            f.grabURL(2)
            Assert.Equal(52.516, f.MapLoc(2, 0), 4)
            Assert.Equal(13.377, f.MapLoc(2, 1), 4)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreKeptAcrossARestart()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            f.RingBox.Checked = True : f.Delay.SelectedIndex = 1 : f.AddSize = 30
            f.Close()
            f = Starte()
            Assert.True(f.RingBox.Checked)
            Assert.Equal({1, 30}, {f.Delay.SelectedIndex, f.AddSize})
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub WindowBelowTheScreenIsRefused()
        Using b As New Stellvertreter(600, 400)
            Antworte("")
            Dim f As Settings = Starte()
            Assert.Equal(Settings.INAKT, f.ToManage)
            f.Close()
        End Using
    End Sub
End Class
