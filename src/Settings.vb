' Declares the Settings form: its designer-created controls, a large set of public fields and
' constants, and Win32 imports for finding, measuring and moving windows and for moving the cursor
' and clicking. The public fields and arrays hold map geometry, route data and the current step
' code in ToManage, so any code holding the form instance can read and change them directly. The
' step codes are the integer constants from INAKT to DRWRT, and ToManage starts at INIT0. The
' constructor only builds the controls, and Dispose releases the component container before the
' base form.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are created and assigned in InitializeComponent; because they are declared
    ''' WithEvents, assigning a new instance to one of them moves any Handles-clause event handlers
    ''' to that new control.
    ''' </summary>
    Friend WithEvents URLclipButton As System.Windows.Forms.Button
    Friend WithEvents TabDoRoute As System.Windows.Forms.TabPage
    Friend WithEvents LoadCoords As System.Windows.Forms.Button
    Friend WithEvents CoordResult As System.Windows.Forms.Label
    Friend WithEvents DelCoords As System.Windows.Forms.Button
    Friend WithEvents RouteDicke As System.Windows.Forms.TrackBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RouteFarbeW As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe9 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe8 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe6 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe4 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe2 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe7 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe5 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe3 As System.Windows.Forms.RadioButton
    Friend WithEvents RouteFarbe1 As System.Windows.Forms.RadioButton
    Friend WithEvents TabAniRoute As System.Windows.Forms.TabPage
    Friend WithEvents VideoSize As System.Windows.Forms.Label
    Friend WithEvents VideoHeight As System.Windows.Forms.ComboBox
    Friend WithEvents AniLocation As System.Windows.Forms.TrackBar
    Friend WithEvents VideoFormat2 As System.Windows.Forms.RadioButton
    Friend WithEvents VideoFormat1 As System.Windows.Forms.RadioButton
    Friend WithEvents AniZoom As System.Windows.Forms.TrackBar
    Friend WithEvents VideoButton As System.Windows.Forms.Button
    Friend WithEvents VideoResult As System.Windows.Forms.Label
    Friend WithEvents AniDauer As System.Windows.Forms.TrackBar
    Friend WithEvents AniDelay As System.Windows.Forms.TrackBar
    Friend WithEvents MapRoute As System.Windows.Forms.CheckBox

    Public soundfile As String
    Public randri As Integer
    Public randrix As Integer
    Public randriy As Integer
    Public stopit As Boolean
    ''' <summary>
    ''' VB array bounds are inclusive upper bounds, so this holds 101 by 21 strings, each Nothing
    ''' until assigned.
    ''' </summary>
    Public var(99, 20) As String             'enthaelt die koordinaten...
    ''' <summary>
    ''' Holds 501 rows by 8 columns (indices 0 to 500 and 0 to 7), all zero when the form is
    ''' constructed.
    ''' </summary>
    Public coords(500, 7) As Integer        'enthaelt die auszufahrende route
    ''' <summary>
    ''' Five elements, indices 0 to 4.
    ''' </summary>
    Public momo(4) As Integer               'die gewünschte aktion und die realisierte aktion

    Public BrowserFormLeft As Integer
    Public BrowserFormTop As Integer

    Public ffmpegpath As String
    Public BrowserWaitErrorCheck As Integer
    Public BrowserWaitCapture As Integer
    Public BrowserWaitErrorRepeat As Integer
    Public ShowCaptureFrames As Integer
    Public Const TOLERANZ As Integer = 20                'maus-bewegungs toleranz in pixel
    ''' <summary>
    ''' The step codes are all distinct: three negative values, then 0 to 4, then 8, 9 and 10, with
    ''' 5 to 7 left unused, so a code can be compared by value without ambiguity.
    ''' </summary>
    Public Const INAKT As Integer = -3
    Public Const INIT0 As Integer = -2
    Public Const INIT1 As Integer = -1
    Public Const TUNIX As Integer = 0
    Public Const MOVE1 As Integer = 1
    Public Const CAPTR As Integer = 2
    Public Const MOVE2 As Integer = 3
    Public Const WAITF As Integer = 4
    Public Const ADDIT As Integer = 8
    Public Const FNISH As Integer = 9
    Public Const DRWRT As Integer = 10
    Public Const solltitel As String = "OpenStreetMap"
    Public Const ulap As Integer = 20
    Public Const ProgName As String = "OSMgrabber"
    Public Const version As String = "v0.95"

    Public MapMoveLeftClickX As Integer
    Public MapMoveLeftClickY As Integer                 'click-position auf der Karte zum verschieben nach Links-Oben
    Public MapMoveUpClickX As Integer
    Public MapMoveUpClickY As Integer
    Public MapMoveRightClickX As Integer
    Public MapMoveRightClickY As Integer
    Public MapMoveDownClickX As Integer
    Public MapMoveDownClickY As Integer
    Public MapClipLeft As Integer
    Public MapClipTop As Integer                        'innerer Rand Links-Oben beim generieren der Karte
    Public MapClipRight As Integer
    Public MapClipBottom As Integer                     'innerer Rand beim generieren der Karte unten-rechts
    Public MapNettoWidth As Integer
    Public MapNettoHeight As Integer                    'groesse der karte innerhalb der clipbox
    Public MapRandLeft As Integer
    Public MapRandTop As Integer                        'pixel auserhalb der (inneren) clip-box (randgroesse) um Links-Oben
    Public MapRandRight As Integer
    Public MapRandBottom As Integer                     'pixel auserhalb der (inneren) clip-box (randgroesse) um unten-rechts
    Public URLRandLeft As Integer
    Public URLRandTop As Integer                        'pixel auserhalb der (inneren) clip-box (randgroesse) um Links-Oben
    Public URLRandRight As Integer
    Public URLRandBottom As Integer                     'pixel auserhalb der (inneren) clip-box (randgroesse) um unten-rechts
    Public OSMRandLeft As Integer
    Public OSMRandTop As Integer                        'pixel auserhalb der (inneren) clip-box (randgroesse) um Links-Oben
    Public OSMRandRight As Integer
    Public OSMRandBottom As Integer                     'pixel auserhalb der (inneren) clip-box (randgroesse) um unten-rechts

    Public mapw As Integer
    Public mape As Integer
    Public mapn As Integer
    Public maps As Integer
    Public mapb As Integer
    Public maph As Integer
    Public sizing As Boolean
    Public mapexists As Boolean
    Public ScaleClipLeft As Integer
    Public ScaleClipTop As Integer
    Public ScaleClipRight As Integer
    Public ScaleClipBottom As Integer
    Public DieKarte As Bitmap
    Public RouteMap As Bitmap
    Public KarteWidth As Integer
    Public KarteHeight As Integer
    Public PreviewMap As Bitmap
    ''' <summary>
    ''' Field initializers run before the body of Sub New, so ToManage already holds INIT0 (-2) when
    ''' InitializeComponent starts.
    ''' </summary>
    Public ToManage As Integer = INIT0
    Public overlap As Boolean
    ''' <summary>
    ''' Five Integer slots, indices 0 to 4.
    ''' </summary>
    Public AllScreens(4) As Integer                     'felder für die DisplayScreens
    Public Bildzahl As Integer
    Public Eckzahl As Integer
    Public KMap As Bitmap
    ''' <summary>
    ''' A new ToolTip is created for each Settings instance while its fields are initialized.
    ''' </summary>
    Public ToolTip As New System.Windows.Forms.ToolTip
    Public korrx As Integer
    Public korry As Integer
    Public SumKorrX As Integer
    Public SumKorrY As Integer

    'Deklaration des DllImports
    Declare Unicode Function MoveWindow Lib "user32.dll" _
                                          (ByVal hwnd As IntPtr,
                                           ByVal x As IntPtr,
                                           ByVal y As IntPtr,
                                           ByVal nWidth As IntPtr,
                                           ByVal nHeight As IntPtr,
                                           ByVal bRepaint As Boolean) As Boolean

    ''' <summary>
    ''' Returns the handle of the window that currently has keyboard focus, which may belong to
    ''' another process.
    ''' </summary>
    Declare Auto Function GetForegroundWindow Lib "user32" () As IntPtr    'wer hat zuletzt den focus ... wenn es nicht das programm selbst ist ....
    Declare Unicode Function GetWindow Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal wCmd As Integer) As IntPtr
    ''' <summary>
    ''' The string passed in is used as the output buffer, so the caller must pre-size it to at
    ''' least cch characters; the return value is the number of characters copied.
    ''' </summary>
    Declare Unicode Function GetWindowText Lib "user32.dll" (ByVal hwnd As IntPtr, ByVal lpString As String, ByVal cch As Integer) As Integer
    ''' <summary>
    ''' The Win32 RECT layout is left, top, right, bottom, but a Rectangle reads its fields as X, Y,
    ''' Width, Height. After the call, Width therefore holds the right edge and Height the bottom
    ''' edge. For example, a window spanning 100,50 to 900,650 yields X=100, Y=50, Width=900,
    ''' Height=650, and its real width is Width minus X, which is 800.
    ''' </summary>
    Declare Unicode Function GetWindowRect Lib "user32.dll" (ByVal hwnd As IntPtr, ByRef lpRect As Rectangle) As Integer

    ''' <summary>
    ''' Positions and sizes the window in one call; wFlags can tell it to ignore position, size or
    ''' z-order.
    ''' </summary>
    Declare Unicode Function SetWindowPos Lib "user32.dll" _
                                              (ByVal hwnd As IntPtr,
                                               ByVal hWndInsertAfter As IntPtr,
                                               ByVal X As Integer,
                                               ByVal y As Integer,
                                               ByVal cx As Integer,
                                               ByVal cy As Integer,
                                               ByVal wFlags As Integer) As Integer

    ''' <summary>
    ''' PostMessage queues the message and returns at once without waiting for the target window to
    ''' process it.
    ''' </summary>
    Declare Unicode Function PostMessage Lib "user32.dll" _
                                               (ByVal hwnd As IntPtr,
                                                ByVal wMsg As IntPtr,
                                                ByVal wParam As IntPtr,
                                                ByVal lParam As IntPtr) As Long

    ''' <summary>
    ''' Declared as a Sub, so the Boolean result of the Win32 call, which reports whether focus was
    ''' changed, is discarded.
    ''' </summary>
    Declare Auto Sub SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr)
    ''' <summary>
    ''' X and Y are screen coordinates, not client coordinates.
    ''' </summary>
    Declare Unicode Sub SetCursorPos Lib "user32.dll" (ByVal X As Integer, ByVal Y As Integer)
    ''' <summary>
    ''' dwFlags takes the MOUSEEVENTF values combined with Or; for example LEFTDOWN Or LEFTUP gives
    ''' &amp;H6, a press and release at the current cursor position.
    ''' </summary>
    Declare Unicode Sub mouse_event Lib "user32.dll" _
                             (ByVal dwFlags As Integer,
                              ByVal dx As Integer,
                              ByVal dy As Integer,
                              ByVal cB As Integer,
                              ByVal dwEI As Integer)
    ''' <summary>
    ''' Without an absolute flag, a MOVE event treats dx and dy as relative motion rather than a
    ''' screen position.
    ''' </summary>
    Public Const MOUSEEVENTF_MOVE As Integer = &H1
    Public Const MOUSEEVENTF_LEFTDOWN As Integer = &H2
    Public Const MOUSEEVENTF_LEFTUP As Integer = &H4
    Public ScreenMap As Image
    Public MapPrefFk As Single                      'enthaelt den Faktor, mit dem die pref-Bildgroesse umgerechnet werden
    Public ExtHwnd As IntPtr
    Public AddTop As Integer
    Public AddLeft As Integer
    Public AddWi As Integer
    Public AddHi As Integer
    Public AddSize As Integer
    Public AddText As String
    Public AddCol As Integer
    Public AddFont As Integer
    Public BorderSet As String
    ''' <summary>
    ''' Five rows by two columns of Singles.
    ''' </summary>
    Public MapLoc(4, 1) As Single
    ''' <summary>
    ''' 100,000 rows by 6 Doubles take about 4.8 MB, allocated as soon as a Settings instance is
    ''' created.
    ''' </summary>
    Public roco(99999, 5) As Double               'zum nachzeichnen der Route..ein keuler array
    ''' <summary>
    ''' New Bitmap(width, height) defaults to 32 bits per pixel, so this takes 2000 × 2000 × 4 = 16
    ''' MB as soon as a Settings instance is created.
    ''' </summary>
    Public BorderMap As New Bitmap(2000, 2000)

    ''' <summary>
    ''' By the time this body runs, all field initializers, including the large arrays and bitmap,
    ''' have completed; only the designer controls are created here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' The disposing flag is False when called from a finalizer, and managed components
            ' must not be touched in that case.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
