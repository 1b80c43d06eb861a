Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.pBig = New System.Windows.Forms.Panel()
        Me.pbArrow = New System.Windows.Forms.PictureBox()
        Me.pbVolume = New System.Windows.Forms.PictureBox()
        Me.tbMemory = New System.Windows.Forms.TextBox()
        Me.lblDot = New System.Windows.Forms.Label()
        Me.lblMHz = New System.Windows.Forms.Label()
        Me.lblBand = New System.Windows.Forms.Label()
        Me.lblBandLabel = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.lblModeLabel = New System.Windows.Forms.Label()
        Me.lblNotch = New System.Windows.Forms.Label()
        Me.lblNotchLabel = New System.Windows.Forms.Label()
        Me.lblAtt = New System.Windows.Forms.Label()
        Me.lblAttLabel = New System.Windows.Forms.Label()
        Me.lblAGC = New System.Windows.Forms.Label()
        Me.lblAGCLabel = New System.Windows.Forms.Label()
        Me.lblTemp = New System.Windows.Forms.Label()
        Me.lblTempLabel = New System.Windows.Forms.Label()
        Me.btnF1 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnF2 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnF3 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnF4 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnF5 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnSelUp = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnMemory = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnConfig = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnClarif = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnExtras = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnBack = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnNoise = New System.Windows.Forms.Button()
        Me.btnNotch = New System.Windows.Forms.Button()
        Me.btnMOX = New System.Windows.Forms.Button()
        Me.btnFTune = New System.Windows.Forms.Button()
        Me.btnRecord = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pSmall = New System.Windows.Forms.Panel()
        Me.pbSMeter = New System.Windows.Forms.ProgressBar()
        Me.lblSMeter = New System.Windows.Forms.Label()
        Me.lblSmall2 = New System.Windows.Forms.Label()
        Me.lblSmall4 = New System.Windows.Forms.Label()
        Me.lblStep = New System.Windows.Forms.Label()
        Me.lblSmall1 = New System.Windows.Forms.Label()
        Me.lblSmall3 = New System.Windows.Forms.Label()
        Me.lblSMeterDots = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnStepDown = New System.Windows.Forms.Button()
        Me.btnStepUp = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pTX = New System.Windows.Forms.Panel()
        Me.pLocked = New System.Windows.Forms.Panel()
        Me.pOn = New System.Windows.Forms.Panel()
        Me.pStandby = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.pRemote = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.btnSelDown = New System.Windows.Forms.Button()
        Me.btnAFGainUp = New System.Windows.Forms.Button()
        Me.btnAFGainDown = New System.Windows.Forms.Button()
        Me.btnOnOff = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.BackupPersonalityDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestorePersonalityDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirmwareUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteLogfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MemoryManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.QueryIntervalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BypassPreselectorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CommLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogCommandsOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.TuneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.tmrGUIQuery = New System.Windows.Forms.Timer(Me.components)
        Me.tmrStep = New System.Windows.Forms.Timer(Me.components)
        Me.pbDial = New System.Windows.Forms.PictureBox()
        Me.pbDialdot = New System.Windows.Forms.PictureBox()
        Me.tmrDial = New System.Windows.Forms.Timer(Me.components)
        Me.tmrVolume = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.pBig.SuspendLayout()
        CType(Me.pbArrow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbVolume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pSmall.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.pbDial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbDialdot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.pBig)
        Me.Panel1.Location = New System.Drawing.Point(12, 36)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(345, 230)
        Me.Panel1.TabIndex = 1
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(3, 44)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(32, 13)
        Me.Label31.TabIndex = 3
        Me.Label31.Text = "Band"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 65)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(34, 13)
        Me.Label30.TabIndex = 3
        Me.Label30.Text = "Mode"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 86)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(36, 13)
        Me.Label29.TabIndex = 3
        Me.Label29.Text = "Notch"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(3, 107)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(20, 13)
        Me.Label28.TabIndex = 3
        Me.Label28.Text = "Att"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 128)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 13)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "AGC"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 149)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 13)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "Temp"
        '
        'pBig
        '
        Me.pBig.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.pBig.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pBig.Controls.Add(Me.pbArrow)
        Me.pBig.Controls.Add(Me.pbVolume)
        Me.pBig.Controls.Add(Me.tbMemory)
        Me.pBig.Controls.Add(Me.lblDot)
        Me.pBig.Controls.Add(Me.lblMHz)
        Me.pBig.Controls.Add(Me.lblBand)
        Me.pBig.Controls.Add(Me.lblBandLabel)
        Me.pBig.Controls.Add(Me.lblMode)
        Me.pBig.Controls.Add(Me.lblModeLabel)
        Me.pBig.Controls.Add(Me.lblNotch)
        Me.pBig.Controls.Add(Me.lblNotchLabel)
        Me.pBig.Controls.Add(Me.lblAtt)
        Me.pBig.Controls.Add(Me.lblAttLabel)
        Me.pBig.Controls.Add(Me.lblAGC)
        Me.pBig.Controls.Add(Me.lblAGCLabel)
        Me.pBig.Controls.Add(Me.lblTemp)
        Me.pBig.Controls.Add(Me.lblTempLabel)
        Me.pBig.Location = New System.Drawing.Point(-1, -1)
        Me.pBig.Name = "pBig"
        Me.pBig.Size = New System.Drawing.Size(345, 230)
        Me.pBig.TabIndex = 11
        '
        'pbArrow
        '
        Me.pbArrow.Image = CType(resources.GetObject("pbArrow.Image"), System.Drawing.Image)
        Me.pbArrow.Location = New System.Drawing.Point(258, 168)
        Me.pbArrow.Name = "pbArrow"
        Me.pbArrow.Size = New System.Drawing.Size(12, 10)
        Me.pbArrow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbArrow.TabIndex = 6
        Me.pbArrow.TabStop = False
        Me.pbArrow.Visible = False
        '
        'pbVolume
        '
        Me.pbVolume.Image = CType(resources.GetObject("pbVolume.Image"), System.Drawing.Image)
        Me.pbVolume.Location = New System.Drawing.Point(260, 178)
        Me.pbVolume.Name = "pbVolume"
        Me.pbVolume.Size = New System.Drawing.Size(78, 10)
        Me.pbVolume.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbVolume.TabIndex = 5
        Me.pbVolume.TabStop = False
        Me.pbVolume.Visible = False
        '
        'tbMemory
        '
        Me.tbMemory.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbMemory.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMemory.Location = New System.Drawing.Point(-1, -1)
        Me.tbMemory.Name = "tbMemory"
        Me.tbMemory.ReadOnly = True
        Me.tbMemory.Size = New System.Drawing.Size(345, 19)
        Me.tbMemory.TabIndex = 4
        Me.tbMemory.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tbMemory.Visible = False
        Me.tbMemory.WordWrap = False
        '
        'lblDot
        '
        Me.lblDot.AutoSize = True
        Me.lblDot.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDot.Location = New System.Drawing.Point(118, 28)
        Me.lblDot.Name = "lblDot"
        Me.lblDot.Size = New System.Drawing.Size(19, 29)
        Me.lblDot.TabIndex = 3
        Me.lblDot.Text = "."
        Me.lblDot.Visible = False
        '
        'lblMHz
        '
        Me.lblMHz.AutoSize = True
        Me.lblMHz.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMHz.Location = New System.Drawing.Point(244, 28)
        Me.lblMHz.Name = "lblMHz"
        Me.lblMHz.Size = New System.Drawing.Size(61, 29)
        Me.lblMHz.TabIndex = 3
        Me.lblMHz.Text = "MHz"
        Me.lblMHz.Visible = False
        '
        'lblBand
        '
        Me.lblBand.AutoSize = True
        Me.lblBand.Location = New System.Drawing.Point(41, 44)
        Me.lblBand.Name = "lblBand"
        Me.lblBand.Size = New System.Drawing.Size(0, 13)
        Me.lblBand.TabIndex = 3
        '
        'lblBandLabel
        '
        Me.lblBandLabel.AutoSize = True
        Me.lblBandLabel.Location = New System.Drawing.Point(3, 44)
        Me.lblBandLabel.Name = "lblBandLabel"
        Me.lblBandLabel.Size = New System.Drawing.Size(0, 13)
        Me.lblBandLabel.TabIndex = 3
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Location = New System.Drawing.Point(41, 65)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(0, 13)
        Me.lblMode.TabIndex = 3
        '
        'lblModeLabel
        '
        Me.lblModeLabel.AutoSize = True
        Me.lblModeLabel.Location = New System.Drawing.Point(3, 65)
        Me.lblModeLabel.Name = "lblModeLabel"
        Me.lblModeLabel.Size = New System.Drawing.Size(0, 13)
        Me.lblModeLabel.TabIndex = 3
        '
        'lblNotch
        '
        Me.lblNotch.AutoSize = True
        Me.lblNotch.Location = New System.Drawing.Point(41, 86)
        Me.lblNotch.Name = "lblNotch"
        Me.lblNotch.Size = New System.Drawing.Size(0, 13)
        Me.lblNotch.TabIndex = 3
        '
        'lblNotchLabel
        '
        Me.lblNotchLabel.AutoSize = True
        Me.lblNotchLabel.Location = New System.Drawing.Point(3, 86)
        Me.lblNotchLabel.Name = "lblNotchLabel"
        Me.lblNotchLabel.Size = New System.Drawing.Size(0, 13)
        Me.lblNotchLabel.TabIndex = 3
        '
        'lblAtt
        '
        Me.lblAtt.AutoSize = True
        Me.lblAtt.Location = New System.Drawing.Point(41, 107)
        Me.lblAtt.Name = "lblAtt"
        Me.lblAtt.Size = New System.Drawing.Size(0, 13)
        Me.lblAtt.TabIndex = 3
        '
        'lblAttLabel
        '
        Me.lblAttLabel.AutoSize = True
        Me.lblAttLabel.Location = New System.Drawing.Point(3, 107)
        Me.lblAttLabel.Name = "lblAttLabel"
        Me.lblAttLabel.Size = New System.Drawing.Size(0, 13)
        Me.lblAttLabel.TabIndex = 3
        '
        'lblAGC
        '
        Me.lblAGC.AutoSize = True
        Me.lblAGC.Location = New System.Drawing.Point(41, 128)
        Me.lblAGC.Name = "lblAGC"
        Me.lblAGC.Size = New System.Drawing.Size(0, 13)
        Me.lblAGC.TabIndex = 3
        '
        'lblAGCLabel
        '
        Me.lblAGCLabel.AutoSize = True
        Me.lblAGCLabel.Location = New System.Drawing.Point(3, 128)
        Me.lblAGCLabel.Name = "lblAGCLabel"
        Me.lblAGCLabel.Size = New System.Drawing.Size(0, 13)
        Me.lblAGCLabel.TabIndex = 3
        '
        'lblTemp
        '
        Me.lblTemp.AutoSize = True
        Me.lblTemp.Location = New System.Drawing.Point(41, 149)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.Size = New System.Drawing.Size(0, 13)
        Me.lblTemp.TabIndex = 3
        '
        'lblTempLabel
        '
        Me.lblTempLabel.AutoSize = True
        Me.lblTempLabel.Location = New System.Drawing.Point(3, 149)
        Me.lblTempLabel.Name = "lblTempLabel"
        Me.lblTempLabel.Size = New System.Drawing.Size(0, 13)
        Me.lblTempLabel.TabIndex = 3
        '
        'btnF1
        '
        Me.btnF1.Location = New System.Drawing.Point(24, 290)
        Me.btnF1.Name = "btnF1"
        Me.btnF1.Size = New System.Drawing.Size(35, 22)
        Me.btnF1.TabIndex = 2
        Me.btnF1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 274)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(19, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "F1"
        '
        'btnF2
        '
        Me.btnF2.Location = New System.Drawing.Point(94, 290)
        Me.btnF2.Name = "btnF2"
        Me.btnF2.Size = New System.Drawing.Size(35, 22)
        Me.btnF2.TabIndex = 2
        Me.btnF2.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(102, 274)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(19, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "F2"
        '
        'btnF3
        '
        Me.btnF3.Location = New System.Drawing.Point(168, 290)
        Me.btnF3.Name = "btnF3"
        Me.btnF3.Size = New System.Drawing.Size(35, 22)
        Me.btnF3.TabIndex = 2
        Me.btnF3.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(176, 274)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "F3"
        '
        'btnF4
        '
        Me.btnF4.Location = New System.Drawing.Point(240, 290)
        Me.btnF4.Name = "btnF4"
        Me.btnF4.Size = New System.Drawing.Size(35, 22)
        Me.btnF4.TabIndex = 2
        Me.btnF4.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(248, 274)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(19, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "F4"
        '
        'btnF5
        '
        Me.btnF5.Location = New System.Drawing.Point(312, 290)
        Me.btnF5.Name = "btnF5"
        Me.btnF5.Size = New System.Drawing.Size(35, 22)
        Me.btnF5.TabIndex = 2
        Me.btnF5.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(320, 274)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "F5"
        '
        'btnSelUp
        '
        Me.btnSelUp.BackColor = System.Drawing.Color.LightCyan
        Me.btnSelUp.Location = New System.Drawing.Point(375, 301)
        Me.btnSelUp.Name = "btnSelUp"
        Me.btnSelUp.Size = New System.Drawing.Size(56, 24)
        Me.btnSelUp.TabIndex = 2
        Me.btnSelUp.Text = "UP"
        Me.btnSelUp.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(11, 327)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "ON/OFF"
        '
        'btnMemory
        '
        Me.btnMemory.Location = New System.Drawing.Point(386, 48)
        Me.btnMemory.Name = "btnMemory"
        Me.btnMemory.Size = New System.Drawing.Size(35, 22)
        Me.btnMemory.TabIndex = 2
        Me.btnMemory.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(376, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "MEMORY"
        '
        'btnConfig
        '
        Me.btnConfig.Location = New System.Drawing.Point(386, 93)
        Me.btnConfig.Name = "btnConfig"
        Me.btnConfig.Size = New System.Drawing.Size(35, 22)
        Me.btnConfig.TabIndex = 2
        Me.btnConfig.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(380, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "CONFIG"
        '
        'btnClarif
        '
        Me.btnClarif.Location = New System.Drawing.Point(386, 144)
        Me.btnClarif.Name = "btnClarif"
        Me.btnClarif.Size = New System.Drawing.Size(35, 22)
        Me.btnClarif.TabIndex = 2
        Me.btnClarif.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(381, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "CLARIF"
        '
        'btnExtras
        '
        Me.btnExtras.Enabled = False
        Me.btnExtras.Location = New System.Drawing.Point(386, 194)
        Me.btnExtras.Name = "btnExtras"
        Me.btnExtras.Size = New System.Drawing.Size(35, 22)
        Me.btnExtras.TabIndex = 2
        Me.btnExtras.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(378, 178)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 13)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "EXTRAS"
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(386, 244)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(35, 22)
        Me.btnBack.TabIndex = 2
        Me.btnBack.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(386, 228)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "BACK"
        '
        'btnNoise
        '
        Me.btnNoise.Location = New System.Drawing.Point(463, 48)
        Me.btnNoise.Name = "btnNoise"
        Me.btnNoise.Size = New System.Drawing.Size(35, 22)
        Me.btnNoise.TabIndex = 2
        Me.btnNoise.UseVisualStyleBackColor = True
        '
        'btnNotch
        '
        Me.btnNotch.Location = New System.Drawing.Point(463, 93)
        Me.btnNotch.Name = "btnNotch"
        Me.btnNotch.Size = New System.Drawing.Size(35, 22)
        Me.btnNotch.TabIndex = 2
        Me.btnNotch.UseVisualStyleBackColor = True
        '
        'btnMOX
        '
        Me.btnMOX.Location = New System.Drawing.Point(463, 144)
        Me.btnMOX.Name = "btnMOX"
        Me.btnMOX.Size = New System.Drawing.Size(35, 22)
        Me.btnMOX.TabIndex = 2
        Me.btnMOX.UseVisualStyleBackColor = True
        '
        'btnFTune
        '
        Me.btnFTune.Enabled = False
        Me.btnFTune.Location = New System.Drawing.Point(463, 194)
        Me.btnFTune.Name = "btnFTune"
        Me.btnFTune.Size = New System.Drawing.Size(35, 22)
        Me.btnFTune.TabIndex = 2
        Me.btnFTune.UseVisualStyleBackColor = True
        '
        'btnRecord
        '
        Me.btnRecord.Enabled = False
        Me.btnRecord.Location = New System.Drawing.Point(463, 244)
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(35, 22)
        Me.btnRecord.TabIndex = 2
        Me.btnRecord.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(460, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "NOISE"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(458, 77)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 13)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "NOTCH"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(465, 128)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(31, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "MOX"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(457, 178)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "F-TUNE"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(454, 228)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "RECORD"
        '
        'pSmall
        '
        Me.pSmall.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.pSmall.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pSmall.Controls.Add(Me.pbSMeter)
        Me.pSmall.Controls.Add(Me.lblSMeter)
        Me.pSmall.Controls.Add(Me.lblSmall2)
        Me.pSmall.Controls.Add(Me.lblSmall4)
        Me.pSmall.Controls.Add(Me.lblStep)
        Me.pSmall.Controls.Add(Me.lblSmall1)
        Me.pSmall.Controls.Add(Me.lblSmall3)
        Me.pSmall.Controls.Add(Me.lblSMeterDots)
        Me.pSmall.Location = New System.Drawing.Point(549, 36)
        Me.pSmall.Name = "pSmall"
        Me.pSmall.Size = New System.Drawing.Size(217, 79)
        Me.pSmall.TabIndex = 1
        '
        'pbSMeter
        '
        Me.pbSMeter.Location = New System.Drawing.Point(5, 22)
        Me.pbSMeter.Name = "pbSMeter"
        Me.pbSMeter.Size = New System.Drawing.Size(205, 11)
        Me.pbSMeter.TabIndex = 4
        Me.pbSMeter.Visible = False
        '
        'lblSMeter
        '
        Me.lblSMeter.AutoSize = True
        Me.lblSMeter.Location = New System.Drawing.Point(-2, 0)
        Me.lblSMeter.Name = "lblSMeter"
        Me.lblSMeter.Size = New System.Drawing.Size(214, 13)
        Me.lblSMeter.TabIndex = 3
        Me.lblSMeter.Text = "   1     3     5     7     9    10   20   30   40   50"
        Me.lblSMeter.Visible = False
        '
        'lblSmall2
        '
        Me.lblSmall2.AutoSize = True
        Me.lblSmall2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmall2.Location = New System.Drawing.Point(129, 42)
        Me.lblSmall2.Name = "lblSmall2"
        Me.lblSmall2.Size = New System.Drawing.Size(0, 16)
        Me.lblSmall2.TabIndex = 3
        '
        'lblSmall4
        '
        Me.lblSmall4.AutoSize = True
        Me.lblSmall4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmall4.Location = New System.Drawing.Point(129, 59)
        Me.lblSmall4.Name = "lblSmall4"
        Me.lblSmall4.Size = New System.Drawing.Size(0, 16)
        Me.lblSmall4.TabIndex = 3
        '
        'lblStep
        '
        Me.lblStep.AutoSize = True
        Me.lblStep.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStep.Location = New System.Drawing.Point(67, 3)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(0, 16)
        Me.lblStep.TabIndex = 3
        '
        'lblSmall1
        '
        Me.lblSmall1.AutoSize = True
        Me.lblSmall1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmall1.Location = New System.Drawing.Point(2, 42)
        Me.lblSmall1.Name = "lblSmall1"
        Me.lblSmall1.Size = New System.Drawing.Size(0, 16)
        Me.lblSmall1.TabIndex = 3
        '
        'lblSmall3
        '
        Me.lblSmall3.AutoSize = True
        Me.lblSmall3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSmall3.Location = New System.Drawing.Point(2, 59)
        Me.lblSmall3.Name = "lblSmall3"
        Me.lblSmall3.Size = New System.Drawing.Size(0, 16)
        Me.lblSmall3.TabIndex = 3
        '
        'lblSMeterDots
        '
        Me.lblSMeterDots.AutoSize = True
        Me.lblSMeterDots.Location = New System.Drawing.Point(2, 6)
        Me.lblSMeterDots.Name = "lblSMeterDots"
        Me.lblSMeterDots.Size = New System.Drawing.Size(205, 13)
        Me.lblSMeterDots.TabIndex = 3
        Me.lblSMeterDots.Text = "  .      .      .      .      .      .      .      .      .      ."
        Me.lblSMeterDots.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(648, 133)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "<     STEP     >"
        '
        'btnStepDown
        '
        Me.btnStepDown.Location = New System.Drawing.Point(607, 128)
        Me.btnStepDown.Name = "btnStepDown"
        Me.btnStepDown.Size = New System.Drawing.Size(35, 22)
        Me.btnStepDown.TabIndex = 2
        Me.btnStepDown.UseVisualStyleBackColor = True
        '
        'btnStepUp
        '
        Me.btnStepUp.Location = New System.Drawing.Point(731, 128)
        Me.btnStepUp.Name = "btnStepUp"
        Me.btnStepUp.Size = New System.Drawing.Size(35, 22)
        Me.btnStepUp.TabIndex = 2
        Me.btnStepUp.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.ErrorImage = CType(resources.GetObject("PictureBox1.ErrorImage"), System.Drawing.Image)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(501, 154)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(49, 10)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.ErrorImage = CType(resources.GetObject("PictureBox2.ErrorImage"), System.Drawing.Image)
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(501, 205)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(49, 10)
        Me.PictureBox2.TabIndex = 4
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.ErrorImage = CType(resources.GetObject("PictureBox3.ErrorImage"), System.Drawing.Image)
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(500, 254)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(50, 10)
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(552, 133)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(33, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "on air"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(546, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(39, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "locked"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(556, 232)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(19, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "on"
        '
        'pTX
        '
        Me.pTX.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pTX.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pTX.Location = New System.Drawing.Point(556, 149)
        Me.pTX.Name = "pTX"
        Me.pTX.Size = New System.Drawing.Size(18, 12)
        Me.pTX.TabIndex = 5
        '
        'pLocked
        '
        Me.pLocked.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pLocked.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pLocked.Location = New System.Drawing.Point(556, 200)
        Me.pLocked.Name = "pLocked"
        Me.pLocked.Size = New System.Drawing.Size(18, 12)
        Me.pLocked.TabIndex = 5
        '
        'pOn
        '
        Me.pOn.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pOn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pOn.Location = New System.Drawing.Point(556, 248)
        Me.pOn.Name = "pOn"
        Me.pOn.Size = New System.Drawing.Size(18, 12)
        Me.pOn.TabIndex = 5
        '
        'pStandby
        '
        Me.pStandby.BackColor = System.Drawing.Color.Gold
        Me.pStandby.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pStandby.Location = New System.Drawing.Point(135, 327)
        Me.pStandby.Name = "pStandby"
        Me.pStandby.Size = New System.Drawing.Size(18, 12)
        Me.pStandby.TabIndex = 5
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(159, 326)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "standby"
        '
        'pRemote
        '
        Me.pRemote.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.pRemote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pRemote.Location = New System.Drawing.Point(246, 327)
        Me.pRemote.Name = "pRemote"
        Me.pRemote.Size = New System.Drawing.Size(18, 12)
        Me.pRemote.TabIndex = 5
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(270, 326)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 13)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "remote"
        '
        'PictureBox4
        '
        Me.PictureBox4.ErrorImage = CType(resources.GetObject("PictureBox4.ErrorImage"), System.Drawing.Image)
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(588, 346)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(82, 27)
        Me.PictureBox4.TabIndex = 6
        Me.PictureBox4.TabStop = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(676, 348)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(97, 24)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "ADT-200A"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(379, 285)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(48, 13)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "SELECT"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(497, 285)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(49, 13)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "AF-GAIN"
        '
        'btnSelDown
        '
        Me.btnSelDown.BackColor = System.Drawing.Color.LightCyan
        Me.btnSelDown.Location = New System.Drawing.Point(375, 349)
        Me.btnSelDown.Name = "btnSelDown"
        Me.btnSelDown.Size = New System.Drawing.Size(56, 24)
        Me.btnSelDown.TabIndex = 2
        Me.btnSelDown.Text = "DOWN"
        Me.btnSelDown.UseVisualStyleBackColor = False
        '
        'btnAFGainUp
        '
        Me.btnAFGainUp.BackColor = System.Drawing.Color.LightCyan
        Me.btnAFGainUp.Location = New System.Drawing.Point(494, 301)
        Me.btnAFGainUp.Name = "btnAFGainUp"
        Me.btnAFGainUp.Size = New System.Drawing.Size(52, 36)
        Me.btnAFGainUp.TabIndex = 2
        Me.btnAFGainUp.Text = "UP"
        Me.btnAFGainUp.UseVisualStyleBackColor = False
        '
        'btnAFGainDown
        '
        Me.btnAFGainDown.BackColor = System.Drawing.Color.LightCyan
        Me.btnAFGainDown.Location = New System.Drawing.Point(494, 338)
        Me.btnAFGainDown.Name = "btnAFGainDown"
        Me.btnAFGainDown.Size = New System.Drawing.Size(52, 35)
        Me.btnAFGainDown.TabIndex = 2
        Me.btnAFGainDown.Text = "DOWN"
        Me.btnAFGainDown.UseVisualStyleBackColor = False
        '
        'btnOnOff
        '
        Me.btnOnOff.Location = New System.Drawing.Point(60, 322)
        Me.btnOnOff.Name = "btnOnOff"
        Me.btnOnOff.Size = New System.Drawing.Size(35, 22)
        Me.btnOnOff.TabIndex = 2
        Me.btnOnOff.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ViewToolStripMenuItem, Me.EditToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(782, 24)
        Me.MenuStrip1.TabIndex = 7
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectToolStripMenuItem, Me.DisconnectToolStripMenuItem, Me.ToolStripSeparator1, Me.BackupPersonalityDataToolStripMenuItem, Me.RestorePersonalityDataToolStripMenuItem, Me.FirmwareUpdateToolStripMenuItem, Me.ToolStripSeparator5, Me.DeleteLogfileToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ConnectToolStripMenuItem
        '
        Me.ConnectToolStripMenuItem.Name = "ConnectToolStripMenuItem"
        Me.ConnectToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ConnectToolStripMenuItem.Text = "Connect"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.DisconnectToolStripMenuItem.Text = "Disconnect"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(198, 6)
        '
        'BackupPersonalityDataToolStripMenuItem
        '
        Me.BackupPersonalityDataToolStripMenuItem.Name = "BackupPersonalityDataToolStripMenuItem"
        Me.BackupPersonalityDataToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.BackupPersonalityDataToolStripMenuItem.Text = "Backup Personality Data"
        '
        'RestorePersonalityDataToolStripMenuItem
        '
        Me.RestorePersonalityDataToolStripMenuItem.Name = "RestorePersonalityDataToolStripMenuItem"
        Me.RestorePersonalityDataToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.RestorePersonalityDataToolStripMenuItem.Text = "Restore Personality Data"
        '
        'FirmwareUpdateToolStripMenuItem
        '
        Me.FirmwareUpdateToolStripMenuItem.Name = "FirmwareUpdateToolStripMenuItem"
        Me.FirmwareUpdateToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.FirmwareUpdateToolStripMenuItem.Text = "Firmware Update"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(198, 6)
        '
        'DeleteLogfileToolStripMenuItem
        '
        Me.DeleteLogfileToolStripMenuItem.Name = "DeleteLogfileToolStripMenuItem"
        Me.DeleteLogfileToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.DeleteLogfileToolStripMenuItem.Text = "Delete Logfile"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(198, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogfileToolStripMenuItem})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'LogfileToolStripMenuItem
        '
        Me.LogfileToolStripMenuItem.Name = "LogfileToolStripMenuItem"
        Me.LogfileToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LogfileToolStripMenuItem.Text = "Open Logfile"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MemoryManagerToolStripMenuItem, Me.ToolStripSeparator6, Me.QueryIntervalToolStripMenuItem, Me.BypassPreselectorToolStripMenuItem, Me.ToolStripSeparator7, Me.CommLogToolStripMenuItem, Me.LogCommandsOnlyToolStripMenuItem, Me.ToolStripSeparator4, Me.TuneToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'MemoryManagerToolStripMenuItem
        '
        Me.MemoryManagerToolStripMenuItem.Name = "MemoryManagerToolStripMenuItem"
        Me.MemoryManagerToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.MemoryManagerToolStripMenuItem.Text = "Memory Manager"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(182, 6)
        '
        'QueryIntervalToolStripMenuItem
        '
        Me.QueryIntervalToolStripMenuItem.Name = "QueryIntervalToolStripMenuItem"
        Me.QueryIntervalToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.QueryIntervalToolStripMenuItem.Text = "GUI Query Interval"
        '
        'BypassPreselectorToolStripMenuItem
        '
        Me.BypassPreselectorToolStripMenuItem.Name = "BypassPreselectorToolStripMenuItem"
        Me.BypassPreselectorToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.BypassPreselectorToolStripMenuItem.Text = "Bypass Preselector"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(182, 6)
        '
        'CommLogToolStripMenuItem
        '
        Me.CommLogToolStripMenuItem.Name = "CommLogToolStripMenuItem"
        Me.CommLogToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.CommLogToolStripMenuItem.Text = "Log Communication"
        '
        'LogCommandsOnlyToolStripMenuItem
        '
        Me.LogCommandsOnlyToolStripMenuItem.Name = "LogCommandsOnlyToolStripMenuItem"
        Me.LogCommandsOnlyToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.LogCommandsOnlyToolStripMenuItem.Text = "Log Commands only"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(182, 6)
        '
        'TuneToolStripMenuItem
        '
        Me.TuneToolStripMenuItem.Name = "TuneToolStripMenuItem"
        Me.TuneToolStripMenuItem.Size = New System.Drawing.Size(185, 22)
        Me.TuneToolStripMenuItem.Text = "Enter Frequency"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'btnSelect
        '
        Me.btnSelect.BackColor = System.Drawing.Color.LightCyan
        Me.btnSelect.Location = New System.Drawing.Point(375, 325)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(56, 24)
        Me.btnSelect.TabIndex = 2
        Me.btnSelect.Text = "SELECT"
        Me.btnSelect.UseVisualStyleBackColor = False
        '
        'tmrGUIQuery
        '
        Me.tmrGUIQuery.Interval = 1000
        '
        'tmrStep
        '
        Me.tmrStep.Interval = 3000
        '
        'pbDial
        '
        Me.pbDial.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbDial.Image = CType(resources.GetObject("pbDial.Image"), System.Drawing.Image)
        Me.pbDial.Location = New System.Drawing.Point(609, 172)
        Me.pbDial.Name = "pbDial"
        Me.pbDial.Size = New System.Drawing.Size(153, 153)
        Me.pbDial.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbDial.TabIndex = 8
        Me.pbDial.TabStop = False
        '
        'pbDialdot
        '
        Me.pbDialdot.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbDialdot.Image = CType(resources.GetObject("pbDialdot.Image"), System.Drawing.Image)
        Me.pbDialdot.Location = New System.Drawing.Point(666, 188)
        Me.pbDialdot.Name = "pbDialdot"
        Me.pbDialdot.Size = New System.Drawing.Size(40, 38)
        Me.pbDialdot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbDialdot.TabIndex = 9
        Me.pbDialdot.TabStop = False
        '
        'tmrVolume
        '
        Me.tmrVolume.Interval = 2000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Ivory
        Me.ClientSize = New System.Drawing.Size(782, 383)
        Me.Controls.Add(Me.pbDialdot)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.pOn)
        Me.Controls.Add(Me.pStandby)
        Me.Controls.Add(Me.pLocked)
        Me.Controls.Add(Me.pRemote)
        Me.Controls.Add(Me.pTX)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnF5)
        Me.Controls.Add(Me.btnF4)
        Me.Controls.Add(Me.btnF3)
        Me.Controls.Add(Me.btnF2)
        Me.Controls.Add(Me.btnAFGainDown)
        Me.Controls.Add(Me.btnSelDown)
        Me.Controls.Add(Me.btnAFGainUp)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.btnSelUp)
        Me.Controls.Add(Me.btnRecord)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnFTune)
        Me.Controls.Add(Me.btnExtras)
        Me.Controls.Add(Me.btnMOX)
        Me.Controls.Add(Me.btnClarif)
        Me.Controls.Add(Me.btnNotch)
        Me.Controls.Add(Me.btnConfig)
        Me.Controls.Add(Me.btnNoise)
        Me.Controls.Add(Me.btnStepUp)
        Me.Controls.Add(Me.btnStepDown)
        Me.Controls.Add(Me.btnMemory)
        Me.Controls.Add(Me.btnOnOff)
        Me.Controls.Add(Me.btnF1)
        Me.Controls.Add(Me.pSmall)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.pbDial)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.Text = AppTitle
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pBig.ResumeLayout(False)
        Me.pBig.PerformLayout()
        CType(Me.pbArrow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbVolume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pSmall.ResumeLayout(False)
        Me.pSmall.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.pbDial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbDialdot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
