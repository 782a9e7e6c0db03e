Partial Class Settings
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MapPreview = New System.Windows.Forms.PictureBox()
        Me.Manager = New System.Windows.Forms.Timer(Me.components)
        Me.BrowserTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.TabZusatz = New System.Windows.Forms.TabPage()
        Me.FontSizeScroll = New System.Windows.Forms.VScrollBar()
        Me.ZusatzFertig = New System.Windows.Forms.Button()
        Me.ColorPanel = New System.Windows.Forms.Panel()
        Me.FarbButton8 = New System.Windows.Forms.RadioButton()
        Me.FarbButton6 = New System.Windows.Forms.RadioButton()
        Me.FarbButton4 = New System.Windows.Forms.RadioButton()
        Me.FarbButton2 = New System.Windows.Forms.RadioButton()
        Me.FarbButton7 = New System.Windows.Forms.RadioButton()
        Me.FarbButton5 = New System.Windows.Forms.RadioButton()
        Me.FarbButton3 = New System.Windows.Forms.RadioButton()
        Me.FarbButton1 = New System.Windows.Forms.RadioButton()
        Me.FontPanel = New System.Windows.Forms.Panel()
        Me.Font4 = New System.Windows.Forms.RadioButton()
        Me.Font2 = New System.Windows.Forms.RadioButton()
        Me.Font3 = New System.Windows.Forms.RadioButton()
        Me.Font1 = New System.Windows.Forms.RadioButton()
        Me.ZusatzText = New System.Windows.Forms.TextBox()
        Me.TabKarte = New System.Windows.Forms.TabPage()
        Me.ScanPanel = New System.Windows.Forms.Panel()
        Me.ScanLine = New System.Windows.Forms.RadioButton()
        Me.ScanCorner = New System.Windows.Forms.RadioButton()
        Me.ScanFull = New System.Windows.Forms.RadioButton()
        Me.Delay = New System.Windows.Forms.ComboBox()
        Me.AFormat = New System.Windows.Forms.ComboBox()
        Me.MapStart = New System.Windows.Forms.Button()
        Me.MapStop = New System.Windows.Forms.Button()
        Me.LabelH = New System.Windows.Forms.Label()
        Me.LabelV = New System.Windows.Forms.Label()
        Me.RingBox = New System.Windows.Forms.CheckBox()
        Me.Add2Map = New System.Windows.Forms.CheckBox()
        Me.MapNeu = New System.Windows.Forms.Button()
        Me.RestoreMausBox = New System.Windows.Forms.CheckBox()
        Me.KorrAnzeige = New System.Windows.Forms.PictureBox()
        Me.MapVertBox = New System.Windows.Forms.ComboBox()
        Me.MapStartBox = New System.Windows.Forms.ComboBox()
        Me.MapHorzBox = New System.Windows.Forms.ComboBox()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabSettings = New System.Windows.Forms.TabPage()
        Me.Tonsignal = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Soundlabel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LeerTest = New System.Windows.Forms.Button()
        Me.MouseEmptyMove = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TrackRight = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TrackLeft = New System.Windows.Forms.TrackBar()
        Me.TrackTop = New System.Windows.Forms.TrackBar()
        Me.TrackBottom = New System.Windows.Forms.TrackBar()
        Me.TabSetRoute = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.URLclipButton = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.URLright = New System.Windows.Forms.TrackBar()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.URLleft = New System.Windows.Forms.TrackBar()
        Me.URLtop = New System.Windows.Forms.TrackBar()
        Me.URLbottom = New System.Windows.Forms.TrackBar()
        Me.TabDoRoute = New System.Windows.Forms.TabPage()
        Me.RouteDicke = New System.Windows.Forms.TrackBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RouteFarbeW = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe9 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe8 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe6 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe4 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe2 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe7 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe5 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe3 = New System.Windows.Forms.RadioButton()
        Me.RouteFarbe1 = New System.Windows.Forms.RadioButton()
        Me.DelCoords = New System.Windows.Forms.Button()
        Me.CoordResult = New System.Windows.Forms.Label()
        Me.LoadCoords = New System.Windows.Forms.Button()
        Me.TabAniRoute = New System.Windows.Forms.TabPage()
        Me.VideoButton = New System.Windows.Forms.Button()
        Me.AniDauer = New System.Windows.Forms.TrackBar()
        Me.AniDelay = New System.Windows.Forms.TrackBar()
        Me.VideoResult = New System.Windows.Forms.Label()
        Me.AniZoom = New System.Windows.Forms.TrackBar()
        Me.VideoFormat2 = New System.Windows.Forms.RadioButton()
        Me.VideoFormat1 = New System.Windows.Forms.RadioButton()
        Me.VideoSize = New System.Windows.Forms.Label()
        Me.VideoHeight = New System.Windows.Forms.ComboBox()
        Me.AniLocation = New System.Windows.Forms.TrackBar()
        Me.TabInfos = New System.Windows.Forms.TabPage()
        Me.InfoLabel3 = New System.Windows.Forms.Label()
        Me.InfoLabel2 = New System.Windows.Forms.Label()
        Me.InfoLabel1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MapRoute = New System.Windows.Forms.CheckBox()
        CType(Me.MapPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabZusatz.SuspendLayout()
        Me.ColorPanel.SuspendLayout()
        Me.FontPanel.SuspendLayout()
        Me.TabKarte.SuspendLayout()
        Me.ScanPanel.SuspendLayout()
        CType(Me.KorrAnzeige, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabSettings.SuspendLayout()
        Me.Tonsignal.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.TrackRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabSetRoute.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.URLright, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.URLleft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.URLtop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.URLbottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabDoRoute.SuspendLayout()
        CType(Me.RouteDicke, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabAniRoute.SuspendLayout()
        CType(Me.AniDauer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AniDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AniZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AniLocation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabInfos.SuspendLayout()
        Me.SuspendLayout()
        '
        'MapPreview
        '
        Me.MapPreview.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MapPreview.Location = New System.Drawing.Point(3, 134)
        Me.MapPreview.Name = "MapPreview"
        Me.MapPreview.Size = New System.Drawing.Size(852, 581)
        Me.MapPreview.TabIndex = 4
        Me.MapPreview.TabStop = False
        '
        'Manager
        '
        '
        'BrowserTimeOut
        '
        '
        'TabZusatz
        '
        Me.TabZusatz.Controls.Add(Me.FontSizeScroll)
        Me.TabZusatz.Controls.Add(Me.ZusatzFertig)
        Me.TabZusatz.Controls.Add(Me.ColorPanel)
        Me.TabZusatz.Controls.Add(Me.FontPanel)
        Me.TabZusatz.Controls.Add(Me.ZusatzText)
        Me.TabZusatz.Location = New System.Drawing.Point(4, 22)
        Me.TabZusatz.Name = "TabZusatz"
        Me.TabZusatz.Size = New System.Drawing.Size(844, 104)
        Me.TabZusatz.TabIndex = 2
        Me.TabZusatz.Text = "Beschriftung"
        Me.TabZusatz.UseVisualStyleBackColor = True
        '
        'FontSizeScroll
        '
        Me.FontSizeScroll.Location = New System.Drawing.Point(137, 5)
        Me.FontSizeScroll.Maximum = 500
        Me.FontSizeScroll.Minimum = 20
        Me.FontSizeScroll.Name = "FontSizeScroll"
        Me.FontSizeScroll.Size = New System.Drawing.Size(20, 95)
        Me.FontSizeScroll.TabIndex = 7
        Me.FontSizeScroll.Value = 20
        '
        'ZusatzFertig
        '
        Me.ZusatzFertig.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZusatzFertig.Location = New System.Drawing.Point(4, 55)
        Me.ZusatzFertig.Name = "ZusatzFertig"
        Me.ZusatzFertig.Size = New System.Drawing.Size(126, 45)
        Me.ZusatzFertig.TabIndex = 6
        Me.ZusatzFertig.Text = "Fertig"
        Me.ZusatzFertig.UseVisualStyleBackColor = True
        '
        'ColorPanel
        '
        Me.ColorPanel.Controls.Add(Me.FarbButton8)
        Me.ColorPanel.Controls.Add(Me.FarbButton6)
        Me.ColorPanel.Controls.Add(Me.FarbButton4)
        Me.ColorPanel.Controls.Add(Me.FarbButton2)
        Me.ColorPanel.Controls.Add(Me.FarbButton7)
        Me.ColorPanel.Controls.Add(Me.FarbButton5)
        Me.ColorPanel.Controls.Add(Me.FarbButton3)
        Me.ColorPanel.Controls.Add(Me.FarbButton1)
        Me.ColorPanel.Location = New System.Drawing.Point(270, 3)
        Me.ColorPanel.Name = "ColorPanel"
        Me.ColorPanel.Size = New System.Drawing.Size(107, 101)
        Me.ColorPanel.TabIndex = 5
        '
        'FarbButton8
        '
        Me.FarbButton8.AutoSize = True
        Me.FarbButton8.BackColor = System.Drawing.Color.Magenta
        Me.FarbButton8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton8.Location = New System.Drawing.Point(56, 78)
        Me.FarbButton8.Name = "FarbButton8"
        Me.FarbButton8.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton8.TabIndex = 11
        Me.FarbButton8.Text = "     "
        Me.FarbButton8.UseVisualStyleBackColor = False
        '
        'FarbButton6
        '
        Me.FarbButton6.AutoSize = True
        Me.FarbButton6.BackColor = System.Drawing.Color.ForestGreen
        Me.FarbButton6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton6.Location = New System.Drawing.Point(56, 27)
        Me.FarbButton6.Name = "FarbButton6"
        Me.FarbButton6.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton6.TabIndex = 10
        Me.FarbButton6.Text = "     "
        Me.FarbButton6.UseVisualStyleBackColor = False
        '
        'FarbButton4
        '
        Me.FarbButton4.AutoSize = True
        Me.FarbButton4.BackColor = System.Drawing.Color.DarkOrange
        Me.FarbButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton4.Location = New System.Drawing.Point(5, 78)
        Me.FarbButton4.Name = "FarbButton4"
        Me.FarbButton4.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton4.TabIndex = 9
        Me.FarbButton4.Text = "     "
        Me.FarbButton4.UseVisualStyleBackColor = False
        '
        'FarbButton2
        '
        Me.FarbButton2.AutoSize = True
        Me.FarbButton2.BackColor = System.Drawing.Color.Maroon
        Me.FarbButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton2.Location = New System.Drawing.Point(5, 27)
        Me.FarbButton2.Name = "FarbButton2"
        Me.FarbButton2.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton2.TabIndex = 8
        Me.FarbButton2.Text = "     "
        Me.FarbButton2.UseVisualStyleBackColor = False
        '
        'FarbButton7
        '
        Me.FarbButton7.AutoSize = True
        Me.FarbButton7.BackColor = System.Drawing.Color.Blue
        Me.FarbButton7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton7.Location = New System.Drawing.Point(56, 52)
        Me.FarbButton7.Name = "FarbButton7"
        Me.FarbButton7.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton7.TabIndex = 7
        Me.FarbButton7.Text = "     "
        Me.FarbButton7.UseVisualStyleBackColor = False
        '
        'FarbButton5
        '
        Me.FarbButton5.AutoSize = True
        Me.FarbButton5.BackColor = System.Drawing.Color.Yellow
        Me.FarbButton5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton5.Location = New System.Drawing.Point(56, 2)
        Me.FarbButton5.Name = "FarbButton5"
        Me.FarbButton5.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton5.TabIndex = 6
        Me.FarbButton5.Text = "     "
        Me.FarbButton5.UseVisualStyleBackColor = False
        '
        'FarbButton3
        '
        Me.FarbButton3.AutoSize = True
        Me.FarbButton3.BackColor = System.Drawing.Color.Red
        Me.FarbButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton3.Location = New System.Drawing.Point(5, 52)
        Me.FarbButton3.Name = "FarbButton3"
        Me.FarbButton3.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton3.TabIndex = 5
        Me.FarbButton3.Text = "     "
        Me.FarbButton3.UseVisualStyleBackColor = False
        '
        'FarbButton1
        '
        Me.FarbButton1.AutoSize = True
        Me.FarbButton1.BackColor = System.Drawing.Color.Black
        Me.FarbButton1.Checked = True
        Me.FarbButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FarbButton1.Location = New System.Drawing.Point(5, 2)
        Me.FarbButton1.Name = "FarbButton1"
        Me.FarbButton1.Size = New System.Drawing.Size(46, 21)
        Me.FarbButton1.TabIndex = 4
        Me.FarbButton1.TabStop = True
        Me.FarbButton1.Text = "     "
        Me.FarbButton1.UseVisualStyleBackColor = False
        '
        'FontPanel
        '
        Me.FontPanel.Controls.Add(Me.Font4)
        Me.FontPanel.Controls.Add(Me.Font2)
        Me.FontPanel.Controls.Add(Me.Font3)
        Me.FontPanel.Controls.Add(Me.Font1)
        Me.FontPanel.Location = New System.Drawing.Point(162, 3)
        Me.FontPanel.Name = "FontPanel"
        Me.FontPanel.Size = New System.Drawing.Size(104, 101)
        Me.FontPanel.TabIndex = 3
        '
        'Font4
        '
        Me.Font4.AutoSize = True
        Me.Font4.Location = New System.Drawing.Point(6, 79)
        Me.Font4.Name = "Font4"
        Me.Font4.Size = New System.Drawing.Size(93, 17)
        Me.Font4.TabIndex = 5
        Me.Font4.Text = "Arial Black fett"
        Me.Font4.UseVisualStyleBackColor = True
        '
        'Font2
        '
        Me.Font2.AutoSize = True
        Me.Font2.Location = New System.Drawing.Point(6, 29)
        Me.Font2.Name = "Font2"
        Me.Font2.Size = New System.Drawing.Size(63, 17)
        Me.Font2.TabIndex = 2
        Me.Font2.Text = "Arial fett"
        Me.Font2.UseVisualStyleBackColor = True
        '
        'Font3
        '
        Me.Font3.AutoSize = True
        Me.Font3.Location = New System.Drawing.Point(6, 54)
        Me.Font3.Name = "Font3"
        Me.Font3.Size = New System.Drawing.Size(75, 17)
        Me.Font3.TabIndex = 4
        Me.Font3.Text = "Arial Black"
        Me.Font3.UseVisualStyleBackColor = True
        '
        'Font1
        '
        Me.Font1.AutoSize = True
        Me.Font1.Checked = True
        Me.Font1.Location = New System.Drawing.Point(6, 4)
        Me.Font1.Name = "Font1"
        Me.Font1.Size = New System.Drawing.Size(45, 17)
        Me.Font1.TabIndex = 1
        Me.Font1.TabStop = True
        Me.Font1.Text = "Arial"
        Me.Font1.UseVisualStyleBackColor = True
        '
        'ZusatzText
        '
        Me.ZusatzText.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZusatzText.Location = New System.Drawing.Point(3, 5)
        Me.ZusatzText.Name = "ZusatzText"
        Me.ZusatzText.Size = New System.Drawing.Size(126, 44)
        Me.ZusatzText.TabIndex = 0
        '
        'TabKarte
        '
        Me.TabKarte.Controls.Add(Me.ScanPanel)
        Me.TabKarte.Controls.Add(Me.Delay)
        Me.TabKarte.Controls.Add(Me.AFormat)
        Me.TabKarte.Controls.Add(Me.MapStart)
        Me.TabKarte.Controls.Add(Me.MapStop)
        Me.TabKarte.Controls.Add(Me.LabelH)
        Me.TabKarte.Controls.Add(Me.LabelV)
        Me.TabKarte.Controls.Add(Me.RingBox)
        Me.TabKarte.Controls.Add(Me.Add2Map)
        Me.TabKarte.Controls.Add(Me.MapNeu)
        Me.TabKarte.Controls.Add(Me.RestoreMausBox)
        Me.TabKarte.Controls.Add(Me.KorrAnzeige)
        Me.TabKarte.Controls.Add(Me.MapVertBox)
        Me.TabKarte.Controls.Add(Me.MapStartBox)
        Me.TabKarte.Controls.Add(Me.MapHorzBox)
        Me.TabKarte.Location = New System.Drawing.Point(4, 22)
        Me.TabKarte.Name = "TabKarte"
        Me.TabKarte.Padding = New System.Windows.Forms.Padding(3)
        Me.TabKarte.Size = New System.Drawing.Size(844, 104)
        Me.TabKarte.TabIndex = 0
        Me.TabKarte.Text = "Karte"
        Me.TabKarte.UseVisualStyleBackColor = True
        '
        'ScanPanel
        '
        Me.ScanPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ScanPanel.Controls.Add(Me.ScanLine)
        Me.ScanPanel.Controls.Add(Me.ScanCorner)
        Me.ScanPanel.Controls.Add(Me.ScanFull)
        Me.ScanPanel.Location = New System.Drawing.Point(362, 4)
        Me.ScanPanel.Name = "ScanPanel"
        Me.ScanPanel.Size = New System.Drawing.Size(37, 95)
        Me.ScanPanel.TabIndex = 21
        '
        'ScanLine
        '
        Me.ScanLine.AutoSize = True
        Me.ScanLine.BackColor = System.Drawing.Color.White
        Me.ScanLine.Location = New System.Drawing.Point(10, 39)
        Me.ScanLine.Name = "ScanLine"
        Me.ScanLine.Size = New System.Drawing.Size(14, 13)
        Me.ScanLine.TabIndex = 19
        Me.ScanLine.UseVisualStyleBackColor = False
        '
        'ScanCorner
        '
        Me.ScanCorner.AutoSize = True
        Me.ScanCorner.BackColor = System.Drawing.Color.White
        Me.ScanCorner.Location = New System.Drawing.Point(10, 69)
        Me.ScanCorner.Name = "ScanCorner"
        Me.ScanCorner.Size = New System.Drawing.Size(14, 13)
        Me.ScanCorner.TabIndex = 20
        Me.ScanCorner.UseVisualStyleBackColor = False
        '
        'ScanFull
        '
        Me.ScanFull.AutoSize = True
        Me.ScanFull.BackColor = System.Drawing.Color.Black
        Me.ScanFull.Checked = True
        Me.ScanFull.Location = New System.Drawing.Point(10, 10)
        Me.ScanFull.Name = "ScanFull"
        Me.ScanFull.Size = New System.Drawing.Size(14, 13)
        Me.ScanFull.TabIndex = 7
        Me.ScanFull.TabStop = True
        Me.ScanFull.UseVisualStyleBackColor = False
        '
        'Delay
        '
        Me.Delay.FormattingEnabled = True
        Me.Delay.Items.AddRange(New Object() {"warte 0,2 Sek.", "warte 0,5 Sek.", "warte 1,0 Sek.", "warte 2,0 Sek.", "warte 5,0 Sek.", "warte 10  Sek."})
        Me.Delay.Location = New System.Drawing.Point(151, 32)
        Me.Delay.Name = "Delay"
        Me.Delay.Size = New System.Drawing.Size(114, 21)
        Me.Delay.TabIndex = 18
        '
        'AFormat
        '
        Me.AFormat.FormattingEnabled = True
        Me.AFormat.Items.AddRange(New Object() {"Format beliebig", "Format DIN A hoch", "Format DIN A quer"})
        Me.AFormat.Location = New System.Drawing.Point(151, 4)
        Me.AFormat.Name = "AFormat"
        Me.AFormat.Size = New System.Drawing.Size(114, 21)
        Me.AFormat.TabIndex = 17
        '
        'MapStart
        '
        Me.MapStart.Enabled = False
        Me.MapStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapStart.Location = New System.Drawing.Point(123, 61)
        Me.MapStart.Name = "MapStart"
        Me.MapStart.Size = New System.Drawing.Size(112, 38)
        Me.MapStart.TabIndex = 13
        Me.MapStart.Text = "Start"
        Me.MapStart.UseVisualStyleBackColor = True
        '
        'MapStop
        '
        Me.MapStop.Enabled = False
        Me.MapStop.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapStop.Location = New System.Drawing.Point(243, 61)
        Me.MapStop.Name = "MapStop"
        Me.MapStop.Size = New System.Drawing.Size(112, 38)
        Me.MapStop.TabIndex = 12
        Me.MapStop.Text = "Stop"
        Me.MapStop.UseVisualStyleBackColor = True
        '
        'LabelH
        '
        Me.LabelH.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelH.Location = New System.Drawing.Point(4, 30)
        Me.LabelH.Name = "LabelH"
        Me.LabelH.Size = New System.Drawing.Size(21, 21)
        Me.LabelH.TabIndex = 11
        Me.LabelH.Text = "↔"
        Me.LabelH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelV
        '
        Me.LabelV.AutoSize = True
        Me.LabelV.Font = New System.Drawing.Font("Arial", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelV.Location = New System.Drawing.Point(80, 30)
        Me.LabelV.Name = "LabelV"
        Me.LabelV.Size = New System.Drawing.Size(19, 21)
        Me.LabelV.TabIndex = 5
        Me.LabelV.Text = "↕"
        Me.LabelV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RingBox
        '
        Me.RingBox.AutoSize = True
        Me.RingBox.Checked = True
        Me.RingBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RingBox.Location = New System.Drawing.Point(271, 21)
        Me.RingBox.Name = "RingBox"
        Me.RingBox.Size = New System.Drawing.Size(72, 17)
        Me.RingBox.TabIndex = 7
        Me.RingBox.Text = "Tonsignal"
        Me.RingBox.UseVisualStyleBackColor = True
        '
        'Add2Map
        '
        Me.Add2Map.AutoSize = True
        Me.Add2Map.Location = New System.Drawing.Point(271, 3)
        Me.Add2Map.Name = "Add2Map"
        Me.Add2Map.Size = New System.Drawing.Size(85, 17)
        Me.Add2Map.TabIndex = 10
        Me.Add2Map.Text = "Beschriftung"
        Me.Add2Map.UseVisualStyleBackColor = True
        '
        'MapNeu
        '
        Me.MapNeu.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapNeu.Location = New System.Drawing.Point(3, 61)
        Me.MapNeu.Name = "MapNeu"
        Me.MapNeu.Size = New System.Drawing.Size(112, 38)
        Me.MapNeu.TabIndex = 7
        Me.MapNeu.Text = "Neu"
        Me.MapNeu.UseVisualStyleBackColor = True
        '
        'RestoreMausBox
        '
        Me.RestoreMausBox.AutoSize = True
        Me.RestoreMausBox.Checked = True
        Me.RestoreMausBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RestoreMausBox.Location = New System.Drawing.Point(271, 39)
        Me.RestoreMausBox.Name = "RestoreMausBox"
        Me.RestoreMausBox.Size = New System.Drawing.Size(73, 17)
        Me.RestoreMausBox.TabIndex = 8
        Me.RestoreMausBox.Text = "MausPos."
        Me.RestoreMausBox.UseVisualStyleBackColor = True
        '
        'KorrAnzeige
        '
        Me.KorrAnzeige.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.KorrAnzeige.Location = New System.Drawing.Point(406, 4)
        Me.KorrAnzeige.Name = "KorrAnzeige"
        Me.KorrAnzeige.Size = New System.Drawing.Size(95, 95)
        Me.KorrAnzeige.TabIndex = 9
        Me.KorrAnzeige.TabStop = False
        '
        'MapVertBox
        '
        Me.MapVertBox.FormattingEnabled = True
        Me.MapVertBox.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.MapVertBox.Location = New System.Drawing.Point(100, 32)
        Me.MapVertBox.Name = "MapVertBox"
        Me.MapVertBox.Size = New System.Drawing.Size(45, 21)
        Me.MapVertBox.TabIndex = 3
        '
        'MapStartBox
        '
        Me.MapStartBox.FormattingEnabled = True
        Me.MapStartBox.Items.AddRange(New Object() {"Start von oben links", "Start von oben rechts", "Start von unten links", "Start von unten rechts"})
        Me.MapStartBox.Location = New System.Drawing.Point(3, 4)
        Me.MapStartBox.Name = "MapStartBox"
        Me.MapStartBox.Size = New System.Drawing.Size(142, 21)
        Me.MapStartBox.TabIndex = 6
        '
        'MapHorzBox
        '
        Me.MapHorzBox.FormattingEnabled = True
        Me.MapHorzBox.Items.AddRange(New Object() {"2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.MapHorzBox.Location = New System.Drawing.Point(28, 32)
        Me.MapHorzBox.Name = "MapHorzBox"
        Me.MapHorzBox.Size = New System.Drawing.Size(45, 21)
        Me.MapHorzBox.TabIndex = 4
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabKarte)
        Me.TabControl.Controls.Add(Me.TabZusatz)
        Me.TabControl.Controls.Add(Me.TabSettings)
        Me.TabControl.Controls.Add(Me.TabSetRoute)
        Me.TabControl.Controls.Add(Me.TabDoRoute)
        Me.TabControl.Controls.Add(Me.TabAniRoute)
        Me.TabControl.Controls.Add(Me.TabInfos)
        Me.TabControl.Location = New System.Drawing.Point(3, 1)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(852, 130)
        Me.TabControl.TabIndex = 6
        '
        'TabSettings
        '
        Me.TabSettings.Controls.Add(Me.Tonsignal)
        Me.TabSettings.Controls.Add(Me.GroupBox2)
        Me.TabSettings.Controls.Add(Me.GroupBox1)
        Me.TabSettings.Location = New System.Drawing.Point(4, 22)
        Me.TabSettings.Name = "TabSettings"
        Me.TabSettings.Size = New System.Drawing.Size(844, 104)
        Me.TabSettings.TabIndex = 3
        Me.TabSettings.Text = "Einstellungen"
        Me.TabSettings.UseVisualStyleBackColor = True
        '
        'Tonsignal
        '
        Me.Tonsignal.Controls.Add(Me.Button1)
        Me.Tonsignal.Controls.Add(Me.Soundlabel)
        Me.Tonsignal.Location = New System.Drawing.Point(297, 55)
        Me.Tonsignal.Name = "Tonsignal"
        Me.Tonsignal.Size = New System.Drawing.Size(222, 46)
        Me.Tonsignal.TabIndex = 10
        Me.Tonsignal.TabStop = False
        Me.Tonsignal.Text = "Tonsignal"
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Webdings", 13.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Button1.Location = New System.Drawing.Point(191, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 29)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "4"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Soundlabel
        '
        Me.Soundlabel.Location = New System.Drawing.Point(6, 17)
        Me.Soundlabel.Name = "Soundlabel"
        Me.Soundlabel.Size = New System.Drawing.Size(181, 21)
        Me.Soundlabel.TabIndex = 0
        Me.Soundlabel.Text = "Soundfile"
        Me.Soundlabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LeerTest)
        Me.GroupBox2.Controls.Add(Me.MouseEmptyMove)
        Me.GroupBox2.Location = New System.Drawing.Point(297, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(222, 49)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Leere Mausbewegung vor Verschieben"
        '
        'LeerTest
        '
        Me.LeerTest.Location = New System.Drawing.Point(9, 17)
        Me.LeerTest.Name = "LeerTest"
        Me.LeerTest.Size = New System.Drawing.Size(88, 25)
        Me.LeerTest.TabIndex = 8
        Me.LeerTest.Text = "Testen"
        Me.LeerTest.UseVisualStyleBackColor = True
        '
        'MouseEmptyMove
        '
        Me.MouseEmptyMove.AutoSize = True
        Me.MouseEmptyMove.Checked = True
        Me.MouseEmptyMove.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MouseEmptyMove.Location = New System.Drawing.Point(118, 22)
        Me.MouseEmptyMove.Name = "MouseEmptyMove"
        Me.MouseEmptyMove.Size = New System.Drawing.Size(78, 17)
        Me.MouseEmptyMove.TabIndex = 7
        Me.MouseEmptyMove.Text = "erforderlich"
        Me.MouseEmptyMove.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TrackRight)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TrackLeft)
        Me.GroupBox1.Controls.Add(Me.TrackTop)
        Me.GroupBox1.Controls.Add(Me.TrackBottom)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(286, 98)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Kartenränder"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(186, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "unten"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(243, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "rechts"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(66, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "oben"
        '
        'TrackRight
        '
        Me.TrackRight.Location = New System.Drawing.Point(192, 50)
        Me.TrackRight.Maximum = 400
        Me.TrackRight.Name = "TrackRight"
        Me.TrackRight.Size = New System.Drawing.Size(91, 42)
        Me.TrackRight.TabIndex = 3
        Me.TrackRight.TickFrequency = 20
        Me.TrackRight.Value = 200
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "links"
        '
        'TrackLeft
        '
        Me.TrackLeft.Location = New System.Drawing.Point(5, 50)
        Me.TrackLeft.Maximum = 500
        Me.TrackLeft.Name = "TrackLeft"
        Me.TrackLeft.Size = New System.Drawing.Size(91, 42)
        Me.TrackLeft.TabIndex = 0
        Me.TrackLeft.TickFrequency = 20
        Me.TrackLeft.Value = 200
        '
        'TrackTop
        '
        Me.TrackTop.Location = New System.Drawing.Point(99, 9)
        Me.TrackTop.Maximum = 400
        Me.TrackTop.Name = "TrackTop"
        Me.TrackTop.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackTop.Size = New System.Drawing.Size(42, 85)
        Me.TrackTop.TabIndex = 1
        Me.TrackTop.TickFrequency = 20
        Me.TrackTop.Value = 200
        '
        'TrackBottom
        '
        Me.TrackBottom.Location = New System.Drawing.Point(147, 9)
        Me.TrackBottom.Maximum = 400
        Me.TrackBottom.Name = "TrackBottom"
        Me.TrackBottom.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBottom.Size = New System.Drawing.Size(42, 85)
        Me.TrackBottom.TabIndex = 2
        Me.TrackBottom.TickFrequency = 20
        Me.TrackBottom.Value = 200
        '
        'TabSetRoute
        '
        Me.TabSetRoute.Controls.Add(Me.GroupBox3)
        Me.TabSetRoute.Location = New System.Drawing.Point(4, 22)
        Me.TabSetRoute.Name = "TabSetRoute"
        Me.TabSetRoute.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSetRoute.Size = New System.Drawing.Size(844, 104)
        Me.TabSetRoute.TabIndex = 5
        Me.TabSetRoute.Text = "URL-Rahmen"
        Me.TabSetRoute.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.URLclipButton)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.URLright)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.URLleft)
        Me.GroupBox3.Controls.Add(Me.URLtop)
        Me.GroupBox3.Controls.Add(Me.URLbottom)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(361, 98)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Ränder Adresse"
        '
        'URLclipButton
        '
        Me.URLclipButton.Location = New System.Drawing.Point(289, 11)
        Me.URLclipButton.Name = "URLclipButton"
        Me.URLclipButton.Size = New System.Drawing.Size(66, 81)
        Me.URLclipButton.TabIndex = 9
        Me.URLclipButton.Text = "Test"
        Me.URLclipButton.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(186, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "unten"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(243, 33)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(36, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "rechts"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(66, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "oben"
        '
        'URLright
        '
        Me.URLright.Location = New System.Drawing.Point(192, 50)
        Me.URLright.Maximum = 600
        Me.URLright.Minimum = 200
        Me.URLright.Name = "URLright"
        Me.URLright.Size = New System.Drawing.Size(91, 42)
        Me.URLright.TabIndex = 3
        Me.URLright.TickFrequency = 20
        Me.URLright.Value = 400
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(28, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "links"
        '
        'URLleft
        '
        Me.URLleft.Location = New System.Drawing.Point(5, 50)
        Me.URLleft.Maximum = 500
        Me.URLleft.Name = "URLleft"
        Me.URLleft.Size = New System.Drawing.Size(91, 42)
        Me.URLleft.TabIndex = 0
        Me.URLleft.TickFrequency = 20
        Me.URLleft.Value = 200
        '
        'URLtop
        '
        Me.URLtop.Location = New System.Drawing.Point(99, 9)
        Me.URLtop.Maximum = 100
        Me.URLtop.Name = "URLtop"
        Me.URLtop.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.URLtop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.URLtop.Size = New System.Drawing.Size(42, 85)
        Me.URLtop.TabIndex = 1
        Me.URLtop.TickFrequency = 20
        Me.URLtop.Value = 50
        '
        'URLbottom
        '
        Me.URLbottom.Location = New System.Drawing.Point(147, 9)
        Me.URLbottom.Maximum = 100
        Me.URLbottom.Name = "URLbottom"
        Me.URLbottom.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.URLbottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.URLbottom.Size = New System.Drawing.Size(42, 85)
        Me.URLbottom.TabIndex = 2
        Me.URLbottom.TickFrequency = 20
        Me.URLbottom.Value = 50
        '
        'TabDoRoute
        '
        Me.TabDoRoute.Controls.Add(Me.RouteDicke)
        Me.TabDoRoute.Controls.Add(Me.Panel1)
        Me.TabDoRoute.Controls.Add(Me.DelCoords)
        Me.TabDoRoute.Controls.Add(Me.CoordResult)
        Me.TabDoRoute.Controls.Add(Me.LoadCoords)
        Me.TabDoRoute.Location = New System.Drawing.Point(4, 22)
        Me.TabDoRoute.Name = "TabDoRoute"
        Me.TabDoRoute.Padding = New System.Windows.Forms.Padding(3)
        Me.TabDoRoute.Size = New System.Drawing.Size(844, 104)
        Me.TabDoRoute.TabIndex = 6
        Me.TabDoRoute.Text = "Route"
        Me.TabDoRoute.UseVisualStyleBackColor = True
        '
        'RouteDicke
        '
        Me.RouteDicke.Location = New System.Drawing.Point(140, 33)
        Me.RouteDicke.Maximum = 20
        Me.RouteDicke.Minimum = 1
        Me.RouteDicke.Name = "RouteDicke"
        Me.RouteDicke.Size = New System.Drawing.Size(387, 42)
        Me.RouteDicke.TabIndex = 15
        Me.RouteDicke.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.RouteDicke.Value = 5
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RouteFarbeW)
        Me.Panel1.Controls.Add(Me.RouteFarbe9)
        Me.Panel1.Controls.Add(Me.RouteFarbe8)
        Me.Panel1.Controls.Add(Me.RouteFarbe6)
        Me.Panel1.Controls.Add(Me.RouteFarbe4)
        Me.Panel1.Controls.Add(Me.RouteFarbe2)
        Me.Panel1.Controls.Add(Me.RouteFarbe7)
        Me.Panel1.Controls.Add(Me.RouteFarbe5)
        Me.Panel1.Controls.Add(Me.RouteFarbe3)
        Me.Panel1.Controls.Add(Me.RouteFarbe1)
        Me.Panel1.Location = New System.Drawing.Point(5, 75)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(525, 30)
        Me.Panel1.TabIndex = 14
        '
        'RouteFarbeW
        '
        Me.RouteFarbeW.AutoSize = True
        Me.RouteFarbeW.BackColor = System.Drawing.Color.White
        Me.RouteFarbeW.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbeW.Location = New System.Drawing.Point(472, 4)
        Me.RouteFarbeW.Name = "RouteFarbeW"
        Me.RouteFarbeW.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbeW.TabIndex = 13
        Me.RouteFarbeW.Text = "     "
        Me.RouteFarbeW.UseVisualStyleBackColor = False
        '
        'RouteFarbe9
        '
        Me.RouteFarbe9.AutoSize = True
        Me.RouteFarbe9.BackColor = System.Drawing.Color.Gray
        Me.RouteFarbe9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe9.Location = New System.Drawing.Point(420, 4)
        Me.RouteFarbe9.Name = "RouteFarbe9"
        Me.RouteFarbe9.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe9.TabIndex = 12
        Me.RouteFarbe9.Text = "     "
        Me.RouteFarbe9.UseVisualStyleBackColor = False
        '
        'RouteFarbe8
        '
        Me.RouteFarbe8.AutoSize = True
        Me.RouteFarbe8.BackColor = System.Drawing.Color.Magenta
        Me.RouteFarbe8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe8.Location = New System.Drawing.Point(368, 4)
        Me.RouteFarbe8.Name = "RouteFarbe8"
        Me.RouteFarbe8.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe8.TabIndex = 11
        Me.RouteFarbe8.Text = "     "
        Me.RouteFarbe8.UseVisualStyleBackColor = False
        '
        'RouteFarbe6
        '
        Me.RouteFarbe6.AutoSize = True
        Me.RouteFarbe6.BackColor = System.Drawing.Color.ForestGreen
        Me.RouteFarbe6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe6.Location = New System.Drawing.Point(264, 4)
        Me.RouteFarbe6.Name = "RouteFarbe6"
        Me.RouteFarbe6.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe6.TabIndex = 10
        Me.RouteFarbe6.Text = "     "
        Me.RouteFarbe6.UseVisualStyleBackColor = False
        '
        'RouteFarbe4
        '
        Me.RouteFarbe4.AutoSize = True
        Me.RouteFarbe4.BackColor = System.Drawing.Color.DarkOrange
        Me.RouteFarbe4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe4.Location = New System.Drawing.Point(160, 4)
        Me.RouteFarbe4.Name = "RouteFarbe4"
        Me.RouteFarbe4.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe4.TabIndex = 9
        Me.RouteFarbe4.Text = "     "
        Me.RouteFarbe4.UseVisualStyleBackColor = False
        '
        'RouteFarbe2
        '
        Me.RouteFarbe2.AutoSize = True
        Me.RouteFarbe2.BackColor = System.Drawing.Color.Maroon
        Me.RouteFarbe2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe2.Location = New System.Drawing.Point(56, 4)
        Me.RouteFarbe2.Name = "RouteFarbe2"
        Me.RouteFarbe2.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe2.TabIndex = 8
        Me.RouteFarbe2.Text = "     "
        Me.RouteFarbe2.UseVisualStyleBackColor = False
        '
        'RouteFarbe7
        '
        Me.RouteFarbe7.AutoSize = True
        Me.RouteFarbe7.BackColor = System.Drawing.Color.Blue
        Me.RouteFarbe7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe7.Location = New System.Drawing.Point(316, 4)
        Me.RouteFarbe7.Name = "RouteFarbe7"
        Me.RouteFarbe7.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe7.TabIndex = 7
        Me.RouteFarbe7.Text = "     "
        Me.RouteFarbe7.UseVisualStyleBackColor = False
        '
        'RouteFarbe5
        '
        Me.RouteFarbe5.AutoSize = True
        Me.RouteFarbe5.BackColor = System.Drawing.Color.Yellow
        Me.RouteFarbe5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe5.Location = New System.Drawing.Point(212, 4)
        Me.RouteFarbe5.Name = "RouteFarbe5"
        Me.RouteFarbe5.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe5.TabIndex = 6
        Me.RouteFarbe5.Text = "     "
        Me.RouteFarbe5.UseVisualStyleBackColor = False
        '
        'RouteFarbe3
        '
        Me.RouteFarbe3.AutoSize = True
        Me.RouteFarbe3.BackColor = System.Drawing.Color.Red
        Me.RouteFarbe3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe3.Location = New System.Drawing.Point(108, 4)
        Me.RouteFarbe3.Name = "RouteFarbe3"
        Me.RouteFarbe3.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe3.TabIndex = 5
        Me.RouteFarbe3.Text = "     "
        Me.RouteFarbe3.UseVisualStyleBackColor = False
        '
        'RouteFarbe1
        '
        Me.RouteFarbe1.AutoSize = True
        Me.RouteFarbe1.BackColor = System.Drawing.Color.Black
        Me.RouteFarbe1.Checked = True
        Me.RouteFarbe1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RouteFarbe1.Location = New System.Drawing.Point(4, 4)
        Me.RouteFarbe1.Name = "RouteFarbe1"
        Me.RouteFarbe1.Size = New System.Drawing.Size(46, 21)
        Me.RouteFarbe1.TabIndex = 4
        Me.RouteFarbe1.TabStop = True
        Me.RouteFarbe1.Text = "     "
        Me.RouteFarbe1.UseVisualStyleBackColor = False
        '
        'DelCoords
        '
        Me.DelCoords.Location = New System.Drawing.Point(6, 42)
        Me.DelCoords.Name = "DelCoords"
        Me.DelCoords.Size = New System.Drawing.Size(129, 33)
        Me.DelCoords.TabIndex = 13
        Me.DelCoords.Text = "Koordinaten löschen"
        Me.DelCoords.UseVisualStyleBackColor = True
        '
        'CoordResult
        '
        Me.CoordResult.AutoSize = True
        Me.CoordResult.Location = New System.Drawing.Point(143, 13)
        Me.CoordResult.Name = "CoordResult"
        Me.CoordResult.Size = New System.Drawing.Size(17, 13)
        Me.CoordResult.TabIndex = 12
        Me.CoordResult.Text = """"""
        '
        'LoadCoords
        '
        Me.LoadCoords.Location = New System.Drawing.Point(5, 6)
        Me.LoadCoords.Name = "LoadCoords"
        Me.LoadCoords.Size = New System.Drawing.Size(129, 33)
        Me.LoadCoords.TabIndex = 11
        Me.LoadCoords.Text = "Koordinaten laden"
        Me.LoadCoords.UseVisualStyleBackColor = True
        '
        'TabAniRoute
        '
        Me.TabAniRoute.Controls.Add(Me.VideoButton)
        Me.TabAniRoute.Controls.Add(Me.MapRoute)
        Me.TabAniRoute.Controls.Add(Me.AniDauer)
        Me.TabAniRoute.Controls.Add(Me.AniDelay)
        Me.TabAniRoute.Controls.Add(Me.VideoResult)
        Me.TabAniRoute.Controls.Add(Me.AniZoom)
        Me.TabAniRoute.Controls.Add(Me.VideoFormat2)
        Me.TabAniRoute.Controls.Add(Me.VideoFormat1)
        Me.TabAniRoute.Controls.Add(Me.VideoSize)
        Me.TabAniRoute.Controls.Add(Me.VideoHeight)
        Me.TabAniRoute.Controls.Add(Me.AniLocation)
        Me.TabAniRoute.Location = New System.Drawing.Point(4, 22)
        Me.TabAniRoute.Name = "TabAniRoute"
        Me.TabAniRoute.Size = New System.Drawing.Size(844, 104)
        Me.TabAniRoute.TabIndex = 7
        Me.TabAniRoute.Text = "Animation"
        Me.TabAniRoute.UseVisualStyleBackColor = True
        '
        'VideoButton
        '
        Me.VideoButton.Location = New System.Drawing.Point(389, 71)
        Me.VideoButton.Name = "VideoButton"
        Me.VideoButton.Size = New System.Drawing.Size(126, 31)
        Me.VideoButton.TabIndex = 13
        Me.VideoButton.Text = "Video erstellen"
        Me.VideoButton.UseVisualStyleBackColor = True
        '
        'AniDauer
        '
        Me.AniDauer.Location = New System.Drawing.Point(381, 36)
        Me.AniDauer.Maximum = 100
        Me.AniDauer.Minimum = 1
        Me.AniDauer.Name = "AniDauer"
        Me.AniDauer.Size = New System.Drawing.Size(142, 42)
        Me.AniDauer.TabIndex = 11
        Me.AniDauer.TickFrequency = 5
        Me.AniDauer.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.AniDauer.Value = 50
        '
        'AniDelay
        '
        Me.AniDelay.Location = New System.Drawing.Point(381, 3)
        Me.AniDelay.Name = "AniDelay"
        Me.AniDelay.Size = New System.Drawing.Size(142, 42)
        Me.AniDelay.TabIndex = 14
        Me.AniDelay.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.AniDelay.Value = 4
        '
        'VideoResult
        '
        Me.VideoResult.AutoSize = True
        Me.VideoResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideoResult.Location = New System.Drawing.Point(1, 79)
        Me.VideoResult.Name = "VideoResult"
        Me.VideoResult.Size = New System.Drawing.Size(57, 20)
        Me.VideoResult.TabIndex = 12
        Me.VideoResult.Text = "Label9"
        '
        'AniZoom
        '
        Me.AniZoom.Location = New System.Drawing.Point(224, 36)
        Me.AniZoom.Maximum = 20
        Me.AniZoom.Minimum = 1
        Me.AniZoom.Name = "AniZoom"
        Me.AniZoom.Size = New System.Drawing.Size(142, 42)
        Me.AniZoom.TabIndex = 10
        Me.AniZoom.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.AniZoom.Value = 5
        '
        'VideoFormat2
        '
        Me.VideoFormat2.AutoSize = True
        Me.VideoFormat2.Location = New System.Drawing.Point(172, 53)
        Me.VideoFormat2.Name = "VideoFormat2"
        Me.VideoFormat2.Size = New System.Drawing.Size(46, 17)
        Me.VideoFormat2.TabIndex = 4
        Me.VideoFormat2.Text = "16:9"
        Me.VideoFormat2.UseVisualStyleBackColor = True
        '
        'VideoFormat1
        '
        Me.VideoFormat1.AutoSize = True
        Me.VideoFormat1.Checked = True
        Me.VideoFormat1.Location = New System.Drawing.Point(172, 36)
        Me.VideoFormat1.Name = "VideoFormat1"
        Me.VideoFormat1.Size = New System.Drawing.Size(46, 17)
        Me.VideoFormat1.TabIndex = 3
        Me.VideoFormat1.TabStop = True
        Me.VideoFormat1.Text = "  4:3"
        Me.VideoFormat1.UseVisualStyleBackColor = True
        '
        'VideoSize
        '
        Me.VideoSize.AutoSize = True
        Me.VideoSize.Font = New System.Drawing.Font("Courier New", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VideoSize.Location = New System.Drawing.Point(94, 45)
        Me.VideoSize.Name = "VideoSize"
        Me.VideoSize.Size = New System.Drawing.Size(68, 18)
        Me.VideoSize.TabIndex = 2
        Me.VideoSize.Text = "Label9"
        '
        'VideoHeight
        '
        Me.VideoHeight.Font = New System.Drawing.Font("Courier New", 12.0!)
        Me.VideoHeight.FormattingEnabled = True
        Me.VideoHeight.Items.AddRange(New Object() {"1920", "1440", "1080", " 720", " 576", " 480", " 360", " 240", " 180", " 120"})
        Me.VideoHeight.Location = New System.Drawing.Point(5, 42)
        Me.VideoHeight.Name = "VideoHeight"
        Me.VideoHeight.Size = New System.Drawing.Size(83, 26)
        Me.VideoHeight.TabIndex = 1
        '
        'AniLocation
        '
        Me.AniLocation.Location = New System.Drawing.Point(5, 3)
        Me.AniLocation.Maximum = 100
        Me.AniLocation.Minimum = 1
        Me.AniLocation.Name = "AniLocation"
        Me.AniLocation.Size = New System.Drawing.Size(361, 42)
        Me.AniLocation.TabIndex = 0
        Me.AniLocation.TickFrequency = 3
        Me.AniLocation.TickStyle = System.Windows.Forms.TickStyle.TopLeft
        Me.AniLocation.Value = 100
        '
        'TabInfos
        '
        Me.TabInfos.Controls.Add(Me.InfoLabel3)
        Me.TabInfos.Controls.Add(Me.InfoLabel2)
        Me.TabInfos.Controls.Add(Me.InfoLabel1)
        Me.TabInfos.Location = New System.Drawing.Point(4, 22)
        Me.TabInfos.Name = "TabInfos"
        Me.TabInfos.Padding = New System.Windows.Forms.Padding(3)
        Me.TabInfos.Size = New System.Drawing.Size(844, 104)
        Me.TabInfos.TabIndex = 4
        Me.TabInfos.Text = "Infos"
        Me.TabInfos.UseVisualStyleBackColor = True
        '
        'InfoLabel3
        '
        Me.InfoLabel3.AutoSize = True
        Me.InfoLabel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.InfoLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel3.ForeColor = System.Drawing.Color.Blue
        Me.InfoLabel3.Location = New System.Drawing.Point(7, 61)
        Me.InfoLabel3.Name = "InfoLabel3"
        Me.InfoLabel3.Size = New System.Drawing.Size(338, 17)
        Me.InfoLabel3.TabIndex = 11
        Me.InfoLabel3.Text = "wiki.openstreetmap.org/wiki/User:MapAuthor/OSMgrabber"
        '
        'InfoLabel2
        '
        Me.InfoLabel2.AutoSize = True
        Me.InfoLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel2.Location = New System.Drawing.Point(7, 34)
        Me.InfoLabel2.Name = "InfoLabel2"
        Me.InfoLabel2.Size = New System.Drawing.Size(42, 17)
        Me.InfoLabel2.TabIndex = 10
        Me.InfoLabel2.Text = "Infos:"
        '
        'InfoLabel1
        '
        Me.InfoLabel1.AutoSize = True
        Me.InfoLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel1.Location = New System.Drawing.Point(6, 5)
        Me.InfoLabel1.Name = "InfoLabel1"
        Me.InfoLabel1.Size = New System.Drawing.Size(100, 20)
        Me.InfoLabel1.TabIndex = 9
        Me.InfoLabel1.Text = "OSMgrabber" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'MapRoute
        '
        Me.MapRoute.AutoSize = True
        Me.MapRoute.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MapRoute.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MapRoute.Location = New System.Drawing.Point(351, 70)
        Me.MapRoute.Name = "MapRoute"
        Me.MapRoute.Size = New System.Drawing.Size(40, 31)
        Me.MapRoute.TabIndex = 15
        Me.MapRoute.Text = "Route"
        Me.MapRoute.UseVisualStyleBackColor = True
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(858, 719)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.MapPreview)
        Me.Name = "Settings"
        Me.Text = ProgName
        CType(Me.MapPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabZusatz.ResumeLayout(False)
        Me.TabZusatz.PerformLayout()
        Me.ColorPanel.ResumeLayout(False)
        Me.ColorPanel.PerformLayout()
        Me.FontPanel.ResumeLayout(False)
        Me.FontPanel.PerformLayout()
        Me.TabKarte.ResumeLayout(False)
        Me.TabKarte.PerformLayout()
        Me.ScanPanel.ResumeLayout(False)
        Me.ScanPanel.PerformLayout()
        CType(Me.KorrAnzeige, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabSettings.ResumeLayout(False)
        Me.Tonsignal.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.TrackRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSetRoute.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.URLright, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.URLleft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.URLtop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.URLbottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabDoRoute.ResumeLayout(False)
        Me.TabDoRoute.PerformLayout()
        CType(Me.RouteDicke, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabAniRoute.ResumeLayout(False)
        Me.TabAniRoute.PerformLayout()
        CType(Me.AniDauer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AniDelay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AniZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AniLocation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabInfos.ResumeLayout(False)
        Me.TabInfos.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
