Imports System.Diagnostics
Imports System.IO
Imports OSMgrabber

' The start against the stand-in browser: finding and measuring it, reading its address, keeping
' the settings, and refusing a window that is not wholly on screen until Neu; the tabs
' Einstellungen (margins, empty move, sound) and Infos.
Public Class BrowserTests
    ''' <summary>
    ''' Starte returns once ToManage has left INIT0, and against the stub at its default place 600,
    ''' 0 the state must be INIT1.
    ''' </summary>
    <Fact>
    Public Sub StartFindsAndMeasuresTheBrowser()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            Assert.Equal(Settings.INIT1, f.ToManage)
            ' These are the stub's left and top from its command line and its fixed 900 x 800
            ' size; without a border its window rectangle is exactly that. The net width is 900
            ' less 220, which is 680.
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
            ' The stub writes its address from its centre world pixel, so the start place comes
            ' back snapped to a whole pixel at zoom 15, about 4e-5 degrees; comparing to 4
            ' decimals absorbs that.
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
            ' A fresh Settings must show the values that were changed before the first form was
            ' closed.
            f = Starte()
            Assert.True(f.RingBox.Checked)
            Assert.Equal({1, 30}, {f.Delay.SelectedIndex, f.AddSize})
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub WindowBelowTheScreenIsRefused()
        ' Top 400 plus 800 px puts the bottom edge at 1200, which this test takes to lie below the
        ' screen. The OK answer is queued first because the program's message then runs its own
        ' modal loop.
        Using b As New Stellvertreter(600, 400)
            Antworte("")
            Dim f As Settings = Starte()
            Assert.Equal(Settings.INAKT, f.ToManage)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub NeuMeasuresTheBrowserAgain()
        Dim f As Settings
        Using b As New Stellvertreter(600, 400)
            Antworte("")
            f = Starte()
        End Using
        ' Ending the first Using killed that stub, but f lives on, still refused and with Start
        ' off.
        Assert.False(f.MapStart.Enabled)
        Using b As New Stellvertreter(650, 100)
            f.MapNeu.PerformClick()
            Assert.Equal(Settings.INIT1, f.ToManage)
            Assert.Equal({650, 100, 900, 800}, {f.mapw, f.mapn, f.mapb, f.maph})
            Assert.True(f.MapStart.Enabled)
            ' This is the smaller ratio of the preview, less 4 px, to the map, so the whole map
            ' fits; the centre of the net area must show LightSteelBlue.
            Dim fk As Single = Math.Min((f.MapPreview.Width - 4) / f.KarteWidth, (f.MapPreview.Height - 4) / f.KarteHeight)
            Assert.Equal(Color.LightSteelBlue.ToArgb(), CType(f.MapPreview.Image, Bitmap).GetPixel(f.MapNettoWidth / 2 * fk, f.MapNettoHeight / 2 * fk).ToArgb())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub MarginsTabShowsTheClipFrameThatTheSlidersMove()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            f.Height = 700
            f.TabControl.SelectedTab = f.TabSettings
            Dim fk As Single = f.MapPrefFk, y As Integer = (f.MapClipTop + f.MapClipBottom) / 2 * fk
            ' bild is taken before the slider moves, so the later checks pass only if a margin
            ' change redraws into this same bitmap.
            Dim bild As Bitmap = f.MapPreview.Image
            Assert.Equal(Color.Blue.ToArgb(), bild.GetPixel(f.MapClipLeft * fk, y).ToArgb())
            ' The browser's white address box, under the shade outside the clip.
            Dim adresse As Color = bild.GetPixel(700 * fk, 75 * fk)
            Assert.InRange(adresse.R, 210, 220) : Assert.Equal(adresse.R, adresse.B)
            ' Setting Value raises no Scroll event in WinForms, so OnScroll is invoked as a user's
            ' drag would raise it.
            f.TrackLeft.Value = 200 : Löse(f.TrackLeft, "OnScroll")
            Assert.Equal(200, f.MapClipLeft)
            Assert.Equal(Color.Red.ToArgb(), bild.GetPixel(200 * fk, y).ToArgb())
            Assert.NotEqual(Color.Blue.ToArgb(), bild.GetPixel(100 * fk, y).ToArgb())
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub EmptyMoveTestFindsThatTheBrowserPansAtOnce()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            f.MouseEmptyMove.Checked = True
            f.TabControl.SelectedTab = f.TabSettings
            f.grabURL(1)
            ' The stub pans on the first pixel of a drag, so the test must clear the box. The two
            ' addresses must then match exactly, which means the test's own moves cancel out.
            f.LeerTest.PerformClick()
            Assert.False(f.MouseEmptyMove.Checked)
            f.grabURL(2)
            Assert.Equal({f.MapLoc(1, 0), f.MapLoc(1, 1)}, {f.MapLoc(2, 0), f.MapLoc(2, 1)})
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SoundFileIsChosenAndPlayed()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            f.TabControl.SelectedTab = f.TabSettings
            ' Windows' default sound, in the stand-in that the build makes: playing it ends nothing.
            Assert.Equal("c:\Windows\Media\tada.wav", f.soundfile)
            f.Button1.PerformClick()
            ' A condition that never holds makes Warte a two-second wait, with messages pumped
            ' while the sound plays.
            Warte(Function() False, 2)
            Dim wav As String = Path.Combine(Path.GetTempPath(), "osmgrabber-ton.wav")
            File.Copy(f.soundfile, wav, True)
            Antworte(wav)
            Löse(f.Soundlabel, "OnClick")
            Assert.Equal({wav, wav}, {f.soundfile, f.Soundlabel.Text})
            f.Button1.PerformClick()
            Warte(Function() False, 2)
            f.Dispose()
        End Using
    End Sub

    <Fact>
    Public Sub InfosLinkOpensTheWikiInTheDefaultBrowser()
        Using b As New Stellvertreter()
            Dim f As Settings = Starte()
            f.TabControl.SelectedTab = f.TabInfos
            Löse(f.InfoLabel3, "OnClick")
            Dim wiki As Func(Of Integer) =
                Function()
                    For Each d As String In Directory.GetDirectories("/proc")
                        Try
                            ' cmdline separates arguments with NUL, so this finds the stub started
                            ' with the wiki address as its argument. Processes that end or can't
                            ' be read in between are skipped.
                            If File.ReadAllText(d & "/cmdline").Contains("OSMbrowser.exe" & vbNullChar & "http://wiki.example/wiki/OSMgrabber") Then Return CInt(Path.GetFileName(d))
                        Catch
                        End Try
                    Next
                    Return 0
                End Function
            Assert.True(Warte(Function() wiki() > 0, 20))
            ' Stellvertreter's Dispose does not cover this second stub, so it is killed here.
            Process.GetProcessById(wiki()).Kill()
            f.Close()
        End Using
    End Sub
End Class
