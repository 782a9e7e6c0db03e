' Saves the form's settings to the current user's registry, finds the browser window showing the
' map, measures the map area, and builds the tile table that the capture run works through.
' ReadVars has to succeed before the other handlers do anything: it sets ToManage to INIT1, and
' Resize, the two tile-count boxes and the start box return early while ToManage is below INIT1.
' The two count handlers share the sizing flag so that changing one box from the other does not
' start the pair again. CalcCoords reads the tile counts and the start corner from the combo
' boxes. It writes one row of the shared coords table per tile, using the columns listed in the
' header comment, and keeps the base tile sizes in row 0.
Imports Microsoft.Win32

Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    '   Spaltennummern der Koordinataen
    '      0 mapw   X - linker Rand des Ausschnitts
    '      1 mapn   Y - oberer Rand
    '      2 mapb   Bildbreite
    '      3 maph   Bildhöhe
    '      4 manew  X - linker Rand des Ausschnitts nach dem Scrollen
    '      5 manen  Y - oberer Rand -"-
    '      6 Art    0=rechts, 3=links, 6=unten, 9=oben, 12=Anzahl der Karten
    '      7 Status 0 = noch nicht angefahren, 777 = ist als Startpunkt zugewiesen
    '               999 = Canvas löschen
    '      8 Browserfenster ( 0 = noch nicht aufgenommen)

    '        Aktuell handelt es sich um einfache Rechtecke, weitere Randarten könnten folgen:

    '   defaults

    Private Sub RegistrySave()

        ' The key is opened for writing on a fixed path straight after this call. OpenSubKey
        ' returns Nothing for a missing key, so every SetValue below depends on RegCreate having
        ' made this path.
        RegCreate("SymeRio", ProgName) 'Existenztest
        Dim ActKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\SymeRio\OSMGrabber", True)
        ' SetValue stores Integer values as DWORD. Objects of other types are written as their
        ' string form, so the checkbox states below arrive in the registry as "True" or "False".
        ActKey.SetValue("SettingsFormTop", Me.Top)
        ActKey.SetValue("SettingsFormLeft", Me.Left)
        ActKey.SetValue("SettingsFormWidth", Me.Width)
        ActKey.SetValue("SettingsFormHeight", Me.Height)
        ActKey.SetValue("MitZusatz", Add2Map.Checked)
        ActKey.SetValue("RestoreMaus", RestoreMausBox.Checked)
        ActKey.SetValue("Tonsignal", RingBox.Checked)
        ' Combo boxes are saved by SelectedIndex, not by text. This value is -1 when nothing is
        ' selected.
        ActKey.SetValue("AFormat", AFormat.SelectedIndex)
        ActKey.SetValue("Delay", Delay.SelectedIndex)
        ActKey.SetValue("MouseEmpty", MouseEmptyMove.Checked)
        ' The margin values of the map and the address bar are saved as they are. They are the
        ' same fields that the border setup uses.
        ActKey.SetValue("MRLeft", MapRandLeft)
        ActKey.SetValue("MRRight", MapRandRight)
        ActKey.SetValue("MRTop", MapRandTop)
        ActKey.SetValue("MRBottom", MapRandBottom)
        ActKey.SetValue("URLeft", URLRandLeft)
        ActKey.SetValue("URRight", URLRandRight)
        ActKey.SetValue("URTop", URLRandTop)
        ActKey.SetValue("URBottom", URLRandBottom)
        ActKey.SetValue("RouteWidth", RouteDicke.Value)
        ActKey.SetValue("ffmpegPath", ffmpegpath)

        ActKey.SetValue("AddTop", AddTop)
        ActKey.SetValue("AddLeft", AddLeft)
        ActKey.SetValue("AddSize", AddSize)
        ActKey.SetValue("AddText", AddText)
        ActKey.SetValue("AddColor", AddCol)
        ActKey.SetValue("AddFont", AddFont)

        ActKey.SetValue("SoundFile", soundfile)


        ' Closing releases the key handle. Every write has to come before this line.
        ActKey.Close()


    End Sub

    ''' <summary>
    ''' Returns the Manhattan distance between two colours in RGB, from 0 for identical colours up
    ''' to 765. Each channel is converted to Integer first so the difference can go negative before
    ''' Abs. For example, pure red against pure blue gives 255 + 0 + 255 = 510.
    ''' </summary>
    Public Function colcomp(ByVal c1 As Color, ByVal c2 As Color) As Integer
        colcomp = Math.Abs(CInt(c1.R) - CInt(c2.R)) + Math.Abs(CInt(c1.G) - CInt(c2.G)) + Math.Abs(CInt(c1.B) - CInt(c2.B))
    End Function

    ''' <summary>
    ''' Finds the map window and checks that the map area lies fully on screen. Only when both
    ''' checks pass does it unlock the form by setting ToManage to INIT1.
    ''' </summary>
    Public Sub ReadVars()
        Dim WinPosi As Rectangle
        Dim i As Integer = 0
        ' Win32 GetWindow with 0 (GW_HWNDFIRST) jumps from the foreground window to the top of its
        ' z-order. The loop then walks downward with 2 (GW_HWNDNEXT).
        ExtHwnd = GetForegroundWindow()
        ExtHwnd = GetWindow(ExtHwnd, 0) ' erstes Fenster ?!?
        i = 1
        ' i encodes the search state: 1 means still searching, -1 means a window matched, and 0
        ' means the z-order ran out without a match.
        While i > 0
            ' The buffer is 255 spaces, so any trailing padding left after GetWindowText stays in
            ' title. The InStr test below only looks for a substring, so the padding does not
            ' matter.
            Dim title As String = Space(255)
            GetWindowText(ExtHwnd, title, 255)
            GetWindowRect(ExtHwnd, WinPosi)
            ' Overwriting the title of a window less than 300 high stops that window from
            ' matching, even when its real title contains solltitel.
            If WinPosi.Height < 300 Then
                title = "dummy" ' Skype ausfiltern
            End If


            If InStr(title, solltitel) > 0 Then
                i = -1
            Else
                ' A zero handle means the bottom of the z-order has been reached, which ends the
                ' loop with i = 0.
                ExtHwnd = GetWindow(ExtHwnd, 2)

                If ExtHwnd = IntPtr.Zero Then
                    i = 0
                End If
            End If
        End While

        If i = 0 Then
            Me.Visible = False
            Dim msg As String = "Kein Fenster namens " & Chr(34) & solltitel & Chr(34) & " ist offen!" & Chr(13)
            msg &= Chr(13) & "Vor dem Start des OSMgrabbers muss ein Browser mit OpenStreetMap"
            msg &= Chr(13) & "geöffnet werden, er muss vollständig auf dem Bildschirm sichtbar sein!" & Chr(13)
            msg &= Chr(13) & "Jetzt OpenStreetMap im Standardbrowser öffnen?"
            Dim Antwort As Integer = MsgBox(msg, MsgBoxStyle.OkCancel)
            If Antwort = 1 Then ' Rückgabewert 1 für OK, 2 für Abbrechen
                ' Opens the map page in the default browser and waits two seconds.
                ' Application.Restart then relaunches the program, so the window search runs again
                ' from the start.
                System.Diagnostics.Process.Start("http://www.openstreetmap.org")
                System.Threading.Thread.Sleep(2000)
                Application.Restart()

            Else
                ' End stops the whole process after the form closes, so the rest of this method
                ' never runs on cancel.
                Me.Close()
                End
            End If

            ' This keeps the measuring code below from running after a restart has been requested.
            Exit Sub
        End If


        CalcBorders()


        ' The browser is brought to the front, and messages are pumped around a 200 ms pause. This
        ' gives the window time to come forward and repaint before getOSMrect is called.
        SetForegroundWindow(ExtHwnd)
        Application.DoEvents()
        System.Threading.Thread.Sleep(200)
        Application.DoEvents()
        Dim OSMrec As System.Drawing.Rectangle
        OSMrec = getOSMrect()
        ' The returned rectangle's Width and Height are read as the right and bottom edges, not as
        ' sizes. For example, Left 100 and Width 900 give mapb = 800.
        mapw = OSMrec.Left
        mape = OSMrec.Width
        mapb = Math.Abs(mape - mapw)
        mapn = OSMrec.Top
        maps = OSMrec.Height
        ' The map height is worked out the same way: the bottom edge maps minus the top edge mapn.
        maph = maps - mapn

        ' The browser origin is kept as the map's top-left corner.
        BrowserFormLeft = mapw
        BrowserFormTop = mapn

        ' AllScreens entries 1 to 4 are compared as the left, right, top and bottom limits. If any
        ' edge of the map lies outside them, ok is cleared.
        Dim ok As Integer = 1
        If mapw < AllScreens(1) Then ok = 0 ' left 
        If mape > AllScreens(2) Then ok = 0 ' right 
        If mapn < AllScreens(3) Then ok = 0 ' top 
        If maps > AllScreens(4) Then ok = 0 ' bottom 

        If ok = 0 Then

            ' TopMost is switched on and then back off around the message box. This pulls the form
            ' in front of the browser once more without leaving it pinned on top.
            Me.TopMost = True
            Me.Visible = False
            MsgBox("Bitte das Browserfenster voll sichtbar machen, dann auf Neu klicken!")
            Me.Visible = True
            Me.BringToFront()
            Me.TopMost = True
            Application.DoEvents()
            Me.TopMost = False
            ' INAKT locks the form: Resize and the count and start-box handlers return at once while
            ' ToManage is below INIT1.
            ToManage = INAKT  ' Sperre
            Exit Sub
        End If

        ' Only on success is the start button enabled and the form unlocked for the handlers that
        ' check ToManage.
        MapStart.Enabled = True
        ToManage = INIT1
        VideoHeight.SelectedIndex = 3
    End Sub

    Private Sub Settings_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Setting Width or Height in here raises Resize again, nested inside this call. That
        ' nested call lays out the form at the clamped size before this one carries on.
        If ToManage < INIT1 Then Exit Sub
        If Me.Width < 550 Then
            Me.Width = 550
            Application.DoEvents()
        End If
        If Me.Height < 300 Then
            Me.Height = 300
            Application.DoEvents()
        End If
        ' The preview fills the space under the tab control. The 15, 7 and 38 offsets leave room
        ' for the form's frame.
        TabControl.Width = Me.Width - 15
        MapPreview.Top = TabControl.Height + 7
        MapPreview.Width = Me.Width - 15
        MapPreview.Height = Me.Height - TabControl.Height - 38
        ' Tab 2 redraws the border view. INIT1 and TUNIX rebuild the whole preview, and any other
        ' state only redraws the map into the existing preview.
        If TabControl.SelectedIndex = 2 Then
            MapBorders("X")
        ElseIf ToManage = INIT1 Or ToManage = TUNIX Then

            CreatePreview()
        Else
            Map2Preview(0)
        End If
    End Sub


    ''' <summary>
    ''' When a paper format is chosen (AFormat above 0), the number of columns fixes the number of
    ''' rows so that the overall shape keeps the paper's 1.414 ratio.
    ''' </summary>
    Private Sub MapHorzBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapHorzBox.SelectedIndexChanged
        If ToManage < INIT1 Then Exit Sub
        Dim i, HCount As Integer
        ' sizing is set while either count handler adjusts the other box. The SelectedIndexChanged
        ' events raised by those adjustments end here instead of starting a loop between the two
        ' handlers.
        If sizing Then Exit Sub
        If AFormat.SelectedIndex > 0 Then
            sizing = True
            Dim hn As Integer = 0
            Do
                ' Index 0 stands for two tiles. The first i-1 tiles add their net width, and the
                ' last adds the full clip width.
                i = MapHorzBox.SelectedIndex + 2
                KarteWidth = (i - 1) * MapNettoWidth + (MapClipRight - MapClipLeft)
                Dim newHeight As Integer
                ' Format 2 is landscape, so the height is the width divided by 1.414. Any other
                ' format is portrait, so the width is multiplied.
                If AFormat.SelectedIndex = 2 Then
                    newHeight = KarteWidth / 1.414
                Else
                    newHeight = KarteWidth * 1.414
                End If

                ' Floor(x + 1.5) rounds x + 1 to the nearest whole number. Example: net tiles
                ' 800x600, clip 900x700, i = 3, portrait: KarteWidth 2500, newHeight 3535, (3535 -
                ' 700) / 600 = 4.725, so HCount = 6 and MapVertBox index 4.
                HCount = Math.Floor((newHeight - (MapClipBottom - MapClipTop)) / (MapNettoHeight) + 1.5)
                hn = 1
                ' A row count outside 2 to 20 moves this box one step and repeats the loop with
                ' the new column count. hn = 1 means the count fits and the loop may end.
                If HCount > 20 Then
                    MapHorzBox.SelectedIndex = MapHorzBox.SelectedIndex - 1
                    hn = 0
                End If
                If HCount < 2 Then
                    MapHorzBox.SelectedIndex = MapHorzBox.SelectedIndex + 1
                    hn = 0
                End If
                If hn = 1 Then MapVertBox.SelectedIndex = HCount - 2
                ' Lets the changed selections repaint before the next pass or before the final
                ' preview.
                Application.DoEvents()

            Loop While hn <> 1
            sizing = False
        End If
        ' The preview is rebuilt even when no paper format constrains the counts.
        CreatePreview()
    End Sub

    Private Sub MapVertBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapVertBox.SelectedIndexChanged
        If ToManage < INIT1 Then Exit Sub

        Dim WCount As Integer
        If sizing Then Exit Sub
        ' Mirrors the column handler, with rows driving columns. Format 1 is portrait here, so the
        ' width is the height divided by 1.414, which matches format 2 being landscape in the
        ' other handler.
        If AFormat.SelectedIndex > 0 Then
            sizing = True
            Dim hn As Integer = 0
            Do
                Dim j As Integer = MapVertBox.SelectedIndex + 2
                Dim newWidth As Integer
                KarteHeight = (j - 1) * MapNettoHeight + (MapClipBottom - MapClipTop)
                If AFormat.SelectedIndex = 1 Then
                    newWidth = KarteHeight / 1.414
                Else
                    newWidth = KarteHeight * 1.414
                End If
                ' Rounded the same way as HCount: column widths are net, except that the clip
                ' width is used once.
                WCount = Math.Floor((newWidth - (MapClipRight - MapClipLeft)) / (MapNettoWidth) + 1.5)
                hn = 1
                If WCount > 20 Then
                    MapVertBox.SelectedIndex = MapVertBox.SelectedIndex - 1
                    hn = 0
                End If
                If WCount < 2 Then
                    MapVertBox.SelectedIndex = MapVertBox.SelectedIndex + 1
                    hn = 0
                End If
                ' Assigning the index raises MapHorzBox's handler, which returns at once because
                ' sizing is still set.
                If hn = 1 Then MapHorzBox.SelectedIndex = WCount - 2
                Application.DoEvents()

            Loop While hn <> 1
            sizing = False
        End If
        CreatePreview()
    End Sub

    Private Sub MapStartBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MapStartBox.SelectedIndexChanged
        If ToManage < INIT1 Then Exit Sub
        CreatePreview()
    End Sub

    ''' <summary>
    ''' Returns True for even values. The division is floating-point, so v/2 equals its Int only
    ''' when v is even. For example, 3 gives 1.5 against 1, so the result is False.
    ''' </summary>
    Public Function ig(ByVal v As Integer) As Boolean

        If v / 2 = Int(v / 2) Then Return True
        Return False

    End Function

    '     Spaltennummern der Koordinataen
    '      0 mapw   X - linker Rand des Ausschnitts
    '      1 mapn   Y - oberer Rand
    '      2 mapb   Bildbreite
    '      3 maph   Bildhöhe
    '      4 manew  X - linker Rand des Ausschnitts nach dem Scrollen
    '      5 manen  Y - oberer Rand -"-
    '      6 Art    0=rechts, 3=links, 6=unten, 9=oben, 12=Anzahl der Karten
    '      7 Status 0 = noch nicht angefahren, 777 = ist als Startpunkt zugewiesen
    '               999 = Canvas löschen
    '      8 Browserfenster ( 0 = noch nicht aufgenommen)


    Public Sub CalcCoords() ' m n B H - mapw, mape, maps, maph - mapn, max Bildgröße
        ' Fills coords rows 1 to N with the x, y, width, height, scroll-adjusted x and y, border
        ' kind and status of each tile. z is the tile number and starts at 0 because it is a local
        ' Integer.
        Dim z As Integer, i As Integer, j As Integer 'i = Vert, j = Horz, z = Zähler
        Dim B, H, LastB, LastH, NextB, NextH As Integer ' BildBreite, BildHöhe
        Dim x, y As Integer ' X und Y - Koordinaten
        Dim Hrz As Integer, VKarten As Integer

        ' Combo index 0 means two tiles, as in the count handlers.
        Hrz = MapHorzBox.SelectedIndex + 2
        VKarten = MapVertBox.SelectedIndex + 2
        ' The total is Hrz full netto tiles plus the overlap ulap, which matches LastB = B + ulap on
        ' the closing tile. Example: Hrz 3 and MapNettoWidth 800 give 2420.
        KarteWidth = Hrz * MapNettoWidth + ulap ' Ausschnittsbreite festlegen
        KarteHeight = VKarten * MapNettoHeight + ulap
        ' Every tile is net size, except the last tile of a row or column, which is ulap wider or
        ' taller so that the grid adds up to KarteWidth and KarteHeight.
        B = MapNettoWidth
        LastB = B + ulap
        H = MapNettoHeight
        LastH = H + ulap
        ' Row 0 keeps the base and enlarged tile sizes, separate from the numbered tiles.
        coords(0, 2) = B
        coords(0, 3) = H
        coords(0, 4) = LastB
        coords(0, 5) = LastH

        ' The full scan covers every tile, row by row in a serpentine order, so each row runs the
        ' opposite way to the row before. The other branch only covers the ring of edge tiles.
        If ScanFull.Checked Then
            Select Case MapStartBox.SelectedIndex  ' in Bildschirmbedienweise, also von oben links nach unten rechts, Zurute durchgehend

                ' Odd rows are numbered left to right and even rows right to left, so tile 1 is at
                ' the top left. Example with 3x2 tiles: the top row is 1,2,3 and the row below is
                ' 6,5,4 from the left, so tile 4 sits under tile 3.
                Case 0  ' Bilder durchnummerieren - ganz oben links - watching LR and bottom to up
                    y = 0

                    For i = 1 To VKarten
                        NextH = H
                        If i = VKarten Then NextH = LastH
                        x = 0
                        If ig(i) Then z = z + Hrz + 1
                        For j = 1 To Hrz
                            NextB = B
                            If ig(i) Then z = z - 1 Else z = z + 1
                            If ig(i) Then coords(z, 6) = 9 Else coords(z, 6) = 3 ' zoombegrenzungsbox 0
                            ' The enlarged tile is the rightmost in odd rows and the leftmost in
                            ' even rows, because that is where each row ends.
                            If ig(i) = False And j = Hrz Then NextB = LastB : coords(z, 6) = 6
                            If ig(i) And j = 1 Then NextB = LastB : coords(z, 6) = 6  ' kleinste Box, Bild links oben, kompletter Rand
                            coords(z, 0) = x
                            coords(z, 1) = y
                            coords(z, 7) = 0
                            ' Even rows start with the wider tile, so their x values sit ulap
                            ' further right than in odd rows. Subtracting ulap lines them up
                            ' again. Example with B = 800 and ulap = 20: the second tile of an
                            ' even row has x = 820 but column 4 = 800, the same as in an odd row.
                            If ig(i) Then coords(z, 4) = x + NextB - LastB Else coords(z, 4) = x
                            coords(z, 5) = y
                            coords(z, 2) = NextB
                            coords(z, 3) = NextH
                            x = x + NextB
                        Next j
                        If ig(i) Then z = z + Hrz - 1
                        y = y + NextH
                    Next i

                ' Same layout as case 0, but the parity is swapped, so tile 1 is at the top right
                ' and odd rows run right to left.
                Case 1
                    y = 0

                    For i = 1 To VKarten
                        NextH = H
                        If i = VKarten Then NextH = LastH
                        x = 0
                        If ig(i) = False Then z = z + Hrz + 1
                        For j = 1 To Hrz
                            NextB = B
                            If ig(i) = False Then z = z - 1 Else z = z + 1
                            If ig(i) Then coords(z, 6) = 3 Else coords(z, 6) = 9
                            If ig(i) And j = Hrz Then NextB = LastB : coords(z, 6) = 6
                            If ig(i) = False And j = 1 Then NextB = LastB : coords(z, 6) = 6  ' kleinste Box, Bild links oben, kompletter Rand
                            coords(z, 0) = x
                            coords(z, 1) = y
                            coords(z, 7) = 0
                            If ig(i) = False Then coords(z, 4) = x + NextB - LastB Else coords(z, 4) = x
                            coords(z, 5) = y
                            coords(z, 2) = NextB
                            coords(z, 3) = NextH
                            x = x + NextB
                        Next j
                        If ig(i) = False Then z = z + Hrz - 1
                        y = y + NextH
                    Next i

                ' Rows are laid out from the top (i = VKarten at y = 0, which gets the taller
                ' LastH) down to i = 1. With 3x2 tiles the bottom row is 1,2,3 from the left and
                ' the top row is 6,5,4, so tile 1 ends up at the bottom left.
                Case 2 ' Bilder durchnummerieren - ganz unten rechts - watching RL and top to bottom
                    y = 0
                    ' z starts one past the highest tile number because the top row, which is
                    ' processed first, holds the highest numbers.
                    z = VKarten * Hrz + 1 ' ganz unten rechts

                    For i = VKarten To 1 Step -1
                        NextH = H
                        If i = VKarten Then NextH = LastH
                        x = 0
                        If ig(i) = False Then z = z - Hrz - 1
                        For j = 1 To Hrz
                            NextB = B
                            If ig(i) = False Then z = z + 1 Else z = z - 1
                            If ig(i) Then coords(z, 6) = 9 Else coords(z, 6) = 3 ' zoombegrenzungsbox 0
                            If ig(i) And j = 1 Then NextB = LastB : coords(z, 6) = 0
                            If ig(i) = False And j = Hrz Then NextB = LastB : coords(z, 6) = 0  ' kleinste Box, Bild links oben, kompletter Rand
                            coords(z, 0) = x
                            coords(z, 1) = y
                            coords(z, 7) = 0
                            If ig(i) Then coords(z, 4) = x + NextB - LastB Else coords(z, 4) = x
                            ' Only the top-most numbered row, tiles above (VKarten - 1) * Hrz,
                            ' keeps y 0 in column 5. Every other tile is shifted up by ulap (H -
                            ' LastH), because the top row is taller.
                            If z < VKarten * Hrz + 1 - Hrz Then coords(z, 5) = y + H - LastH Else coords(z, 5) = 0
                            coords(z, 2) = NextB
                            coords(z, 3) = NextH
                            x = x + NextB
                        Next j
                        If ig(i) = False Then z = z - Hrz + 1
                        y = y + NextH
                    Next i


                ' Case 2 with the parity swapped, which puts tile 1 at the bottom right.
                Case 3
                    y = 0
                    z = VKarten * Hrz + 1 ' ganz unten rechts

                    For i = VKarten To 1 Step -1
                        NextH = H
                        If i = VKarten Then NextH = LastH
                        x = 0
                        If ig(i) Then z = z - Hrz - 1
                        For j = 1 To Hrz
                            NextB = B
                            If ig(i) Then z = z + 1 Else z = z - 1
                            If ig(i) Then coords(z, 6) = 3 Else coords(z, 6) = 9 ' zoombegrenzungsbox 0
                            If ig(i) And j = Hrz Then NextB = LastB : coords(z, 6) = 0
                            If ig(i) = False And j = 1 Then NextB = LastB : coords(z, 6) = 0  ' kleinste Box, Bild links oben, kompletter Rand
                            coords(z, 0) = x
                            coords(z, 1) = y
                            coords(z, 7) = 0
                            If ig(i) = False Then coords(z, 4) = x + NextB - LastB Else coords(z, 4) = x
                            If z < VKarten * Hrz + 1 - Hrz Then coords(z, 5) = y + H - LastH Else coords(z, 5) = 0
                            coords(z, 2) = NextB
                            coords(z, 3) = NextH
                            x = x + NextB
                        Next j
                        If ig(i) Then z = z - Hrz + 1
                        y = y + NextH
                    Next i


            End Select
            ' In the full scan, only the highest-numbered tile gets status 888. Every other tile
            ' was set to 0 above.
            coords(Hrz * VKarten, 7) = 888
        Else ' no zoombegrenzungsbox
            ' Ring mode visits only the edge tiles, starting at the chosen corner and going round
            ' until it is back at the starting position. Example with 3x2 in case 0: 3 top, 1
            ' right, 2 bottom and 1 left, so tile 7 lands on tile 1's spot.
            Select Case MapStartBox.SelectedIndex  ' in Bildschirmbedienweise, also von oben links nach unten rechts, Zurute durchgehend
                Case 0
                    y = 0
                    x = 0
                    NextH = H
                    NextB = B
                    coords(1, 7) = 777

                    For j = 1 To Hrz
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 3
                        coords(z, 7) = 0
                        ' Each corner tile gets status 777. The top-right corner is also the
                        ' enlarged tile of the top row.
                        If j = Hrz Then NextB = LastB : coords(z, 6) = 6 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        x = x + NextB

                    Next j
                    ' Steps back onto the last top tile, so that the right column starts directly
                    ' beneath it.
                    x = x - NextB
                    y = y + NextH ' neue LIEGENDE ZEILE!!!

                    For i = 2 To VKarten
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 6
                        coords(z, 7) = 0

                        ' The bottom corner of the right column takes the enlarged height.
                        If i = VKarten Then NextH = LastH : coords(z, 6) = 9 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y + NextH
                    Next i
                    ' Steps back onto the bottom-right tile's row. The bottom row then starts one
                    ' net tile to its left.
                    y = y - NextH ' neue LIEGENDE ZEILE!!!
                    NextB = B
                    x = x - NextB
                    For j = Hrz - 1 To 1 Step -1
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 9
                        coords(z, 7) = 0
                        ' The bottom-left corner ends the bottom row.
                        If j = 1 Then coords(z, 6) = 0 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = x
                        coords(z, 5) = coords(z, 1)
                        x = x - NextB
                    Next j
                    ' x returns to 0 and y moves up one net tile, which is where the left column
                    ' starts.
                    x = x + NextB

                    NextH = H
                    y = y - NextH ' neue LIEGENDE ZEILE!!!

                    ' The left column climbs VKarten - 1 tiles, so the last one sits at y = 0 on
                    ' tile 1's spot. It is marked 999.
                    For i = VKarten - 1 To 1 Step -1
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 0
                        coords(z, 7) = 0
                        If i = 1 Then coords(z, 7) = 999
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y - NextH
                    Next i
                ' The same ring as case 0, started from the top right: leftward along the top,
                ' down the left column, right along the bottom, then up the right column.
                Case 1
                    y = 0
                    x = (Hrz - 1) * B
                    NextH = H
                    NextB = B
                    coords(1, 7) = 777

                    For j = 1 To Hrz
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 9
                        coords(z, 7) = 0
                        If j = Hrz Then coords(z, 6) = 6 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        x = x - NextB

                    Next j
                    y = y + NextH ' neue LIEGENDE ZEILE!!!

                    For i = 2 To VKarten
                        z = z + 1

                        coords(z, 0) = 0
                        coords(z, 1) = y
                        coords(z, 6) = 6 : coords(z, 7) = 0 : If i = VKarten Then coords(z, 6) = 3 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y + NextH
                    Next i
                    y = y - NextH ' neue LIEGENDE ZEILE!!!
                    NextB = B
                    x = NextB
                    For j = 2 To Hrz
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 3 : coords(z, 7) = 0
                        If j = Hrz Then NextB = LastB : coords(z, 6) = 0 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        x = x + NextB
                    Next j
                    x = x - NextB
                    NextH = H
                    y = y - NextH ' neue LIEGENDE ZEILE!!!
                    For i = VKarten - 1 To 1 Step -1
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 0 : coords(z, 7) = 0 : If i = 1 Then coords(z, 7) = 999
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y - NextH
                    Next i
                ' The ring starts at the bottom left: right along the bottom, up the right column,
                ' left along the top, then down the left column back to the start.
                Case 2 ' Bilder durchnummerieren - ganz unten rechts - watching RL and top to bottom
                    y = (VKarten - 1) * H

                    x = 0
                    NextH = H
                    NextB = B
                    coords(1, 7) = 777

                    For j = 1 To Hrz
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 3
                        coords(z, 7) = 0
                        If j = Hrz Then NextB = LastB : coords(z, 6) = 0 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        x = x + NextB

                    Next j
                    x = x - NextB
                    y = y - NextH ' neue LIEGENDE ZEILE!!!

                    For i = 2 To VKarten
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 0
                        coords(z, 7) = 0
                        If i = VKarten Then NextH = LastH : coords(z, 6) = 9 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y - NextH
                    Next i
                    ' The top row is always at y = 0, whatever the bottom row's y was.
                    y = 0 ' neue LIEGENDE ZEILE!!!
                    NextB = B
                    x = x - NextB
                    For j = Hrz - 1 To 1 Step -1
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 9
                        coords(z, 7) = 0
                        If j = 1 Then coords(z, 6) = 6 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = x
                        coords(z, 5) = coords(z, 1)
                        x = x - NextB
                    Next j 'Bis Zeilenanfang
                    NextH = H

                    ' The left column starts one tile below the top. It runs VKarten - 1 tiles, so
                    ' it ends on the bottom row's starting position, which is marked 999.
                    y = NextH
                    For i = 2 To VKarten
                        z = z + 1

                        coords(z, 0) = 0
                        coords(z, 1) = y
                        coords(z, 6) = 6 : coords(z, 7) = 0
                        If i = VKarten Then coords(z, 7) = 999
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y + NextH
                    Next i
                ' The ring starts at the bottom right: left along the bottom, up the left column,
                ' right along the top, then down the right column.
                Case 3
                    y = (VKarten - 1) * H
                    x = (Hrz - 1) * B
                    NextH = H
                    NextB = B
                    coords(1, 7) = 777

                    For j = 1 To Hrz
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 9
                        coords(z, 7) = 0

                        If j = Hrz Then coords(z, 6) = 0 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        x = x - NextB

                    Next j

                    y = y - NextH ' neue LIEGENDE ZEILE!!!

                    For i = 2 To VKarten
                        z = z + 1

                        coords(z, 0) = 0
                        coords(z, 1) = y
                        coords(z, 6) = 0
                        coords(z, 7) = 0

                        If i = VKarten Then coords(z, 6) = 3 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y - NextH
                    Next i
                    y = 0 ' neue LIEGENDE ZEILE!!!
                    NextB = B
                    x = NextB
                    For j = 2 To Hrz
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 3
                        coords(z, 7) = 0

                        If j = Hrz Then NextB = LastB : coords(z, 6) = 6 : coords(z, 7) = 777
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        x = x + NextB

                    Next j
                    x = x - NextB
                    NextH = H
                    y = y + NextH ' neue LIEGENDE ZEILE!!!
                    For i = 2 To VKarten
                        z = z + 1

                        coords(z, 0) = x
                        coords(z, 1) = y
                        coords(z, 6) = 6
                        coords(z, 7) = 0

                        If i = VKarten Then coords(z, 7) = 999
                        coords(z, 2) = NextB
                        coords(z, 3) = NextH
                        coords(z, 4) = coords(z, 0)
                        coords(z, 5) = coords(z, 1)
                        y = y + NextH
                    Next i
            End Select
            ' Restores tile 1's start marker, which the first loop pass in each case overwrote
            ' with 0.
            coords(1, 7) = 777
        End If

    End Sub

End Class
