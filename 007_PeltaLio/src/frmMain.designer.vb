Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.spcMain = New System.Windows.Forms.SplitContainer()
        Me.btnResetMaxHoldExtAvg = New System.Windows.Forms.Button()
        Me.btnPreset = New System.Windows.Forms.Button()
        Me.btnID = New System.Windows.Forms.Button()
        Me.btnSetRefLevel = New System.Windows.Forms.Button()
        Me.btnMeasure = New System.Windows.Forms.Button()
        Me.pnlDisplay = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuMeasurement = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFrequency = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAntiAlias = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAvgPwr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuModePeakPwr = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuLogger = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEnableLogger = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetupLogger = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMeasAvg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtAvg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtAvgReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtAvgEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExtAvgSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMaxHoldEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPulseSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBurstMeasurement = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUpdateRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVerySlowUpdateRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSlowUpdateRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMediumUpdateRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFastUpdateRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFastestUpdateRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPreset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuID = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSetAddress = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDefaultConfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewDigital = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewAnalog = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewSwitchDisplays = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewCompactDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewVeryCompactDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSetFrequency = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPowerUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPwrUnitsdBm = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPwrUnitsdBW = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPwrUnitsdBkW = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPwrUnitsdBuV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPwrUnitsdBmV = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPwrUnitsdBV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPwrUnitsWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPwrUnitsVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPwrUnitsdBRel = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFrequencyUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFreqUnitsMHz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFreqUnitsGHz = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMeasLimits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLimitsEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLimitsSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColorGreen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColorYellow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColorBlue = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColorRed = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColorGray = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiColorWhite = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOffsetsAndLimits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetRef = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMeasDisableOffsets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMeasOffset = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOffsetEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuOffsetSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeasResponse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResponseEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuResponseSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeasDC = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDCEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDCSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuMLP = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetReferenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrigger = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSingleMeas = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTrgContinuous = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrgSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTrgInternal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTrgExternal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExternalTrgEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExternalTrgSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInternalContinuous = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExternalContinuous = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator48 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuInternalSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuExternalSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTriggerTimeout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTriggerOutEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTriggerInInverted = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTriggerOutInverted = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecorderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiEnableRecorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSetupRecorder = New System.Windows.Forms.ToolStripMenuItem()
        Me.StoreRecallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiStore = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRecall = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveNamedStateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecallNamedStateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManageNamedStatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewPowerMeterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CWLoggerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PulseLoggerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BurstLoggerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListOfSensorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.QuickStartGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersGuideToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrChangeFreq = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMeasurementMode = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPwr = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsDBM = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDBW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDBKW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDBUV = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDBMV = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDBV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsW = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsdBRel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFreq = New System.Windows.Forms.ToolStripSplitButton()
        Me.tsMHZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsGHZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAvg = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnExtendedAveraging = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiExtAvgReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExtAvgEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiExtAvgSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMaxHold = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFilter = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOffset = New System.Windows.Forms.ToolStripSplitButton()
        Me.drpMnuMeasOffsets = New System.Windows.Forms.ToolStripMenuItem()
        Me.drpMnuOffsetSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnResp = New System.Windows.Forms.ToolStripDropDownButton()
        Me.drpMnuResponseEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.drpMnuResponseSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDutyCycle = New System.Windows.Forms.ToolStripSplitButton()
        Me.drpMnuDCEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnTriggerIn = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsmiTrgInternalContinuous = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrgExternalContinuous = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiTrgInternalSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTrgExternalSingle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnTriggerOut = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRec = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLimits = New System.Windows.Forms.ToolStripSplitButton()
        Me.drpMnuLimitsEnabled = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetupToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSetRef = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.bwStartup = New System.ComponentModel.BackgroundWorker()
        Me.bwStartCW = New System.ComponentModel.BackgroundWorker()
        Me.bwStartPulse = New System.ComponentModel.BackgroundWorker()
        Me.tmrCW = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPls = New System.Windows.Forms.Timer(Me.components)
        Me.tmrRO = New System.Windows.Forms.Timer(Me.components)
        Me.cmsPwrUnits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmidBm = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmidBW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmidBKW = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmidbuV = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmidbmV = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmidbV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiWatts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiVolts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmidbRelative = New System.Windows.Forms.ToolStripMenuItem()
        Me.hlpProvider = New System.Windows.Forms.HelpProvider()
        Me.slFreq = New LBSlider()
        Me.mdsAvg = New MDS()
        Me.mdsCrF = New MDS()
        Me.mdsPk = New MDS()
        Me.mdsDC = New MDS()
        Me.mdsFail = New MDS()
        Me.mdsPass = New MDS()
        Me.mdsMeasTick = New MDS()
        Me.mdsOptionalInd = New MDS()
        Me.mdsDisplayFreq = New MDS()
        Me.mdsDisplayPwr = New MDS()
        Me.lgAnalog = New LinGauge()
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcMain.Panel1.SuspendLayout()
        Me.spcMain.Panel2.SuspendLayout()
        Me.spcMain.SuspendLayout()
        Me.pnlDisplay.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.cmsPwrUnits.SuspendLayout()
        Me.SuspendLayout()
        '
        'spcMain
        '
        Me.spcMain.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.spcMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcMain.ForeColor = System.Drawing.SystemColors.Control
        Me.spcMain.Location = New System.Drawing.Point(0, 0)
        Me.spcMain.Name = "spcMain"
        Me.spcMain.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcMain.Panel1
        '
        Me.spcMain.Panel1.AutoScroll = True
        Me.spcMain.Panel1.AutoScrollMinSize = New System.Drawing.Size(100, 100)
        Me.spcMain.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.spcMain.Panel1.Controls.Add(Me.slFreq)
        Me.spcMain.Panel1.Controls.Add(Me.btnResetMaxHoldExtAvg)
        Me.spcMain.Panel1.Controls.Add(Me.btnPreset)
        Me.spcMain.Panel1.Controls.Add(Me.btnID)
        Me.spcMain.Panel1.Controls.Add(Me.btnSetRefLevel)
        Me.spcMain.Panel1.Controls.Add(Me.btnMeasure)
        Me.spcMain.Panel1.Controls.Add(Me.pnlDisplay)
        '
        'spcMain.Panel2
        '
        Me.spcMain.Panel2.AutoScroll = True
        Me.spcMain.Panel2.AutoScrollMinSize = New System.Drawing.Size(100, 100)
        Me.spcMain.Panel2.Controls.Add(Me.lgAnalog)
        Me.spcMain.Size = New System.Drawing.Size(888, 379)
        Me.spcMain.SplitterDistance = 257
        Me.spcMain.SplitterWidth = 8
        Me.spcMain.TabIndex = 0
        '
        'btnResetMaxHoldExtAvg
        '
        Me.btnResetMaxHoldExtAvg.Enabled = False
        Me.btnResetMaxHoldExtAvg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnResetMaxHoldExtAvg.Location = New System.Drawing.Point(580, 217)
        Me.btnResetMaxHoldExtAvg.Name = "btnResetMaxHoldExtAvg"
        Me.btnResetMaxHoldExtAvg.Size = New System.Drawing.Size(93, 22)
        Me.btnResetMaxHoldExtAvg.TabIndex = 12
        Me.btnResetMaxHoldExtAvg.Text = "Rst Max && XAvg"
        Me.ToolTip1.SetToolTip(Me.btnResetMaxHoldExtAvg, "Reset max hold and extended averaging")
        Me.btnResetMaxHoldExtAvg.UseVisualStyleBackColor = True
        '
        'btnPreset
        '
        Me.btnPreset.BackColor = System.Drawing.Color.ForestGreen
        Me.btnPreset.FlatAppearance.BorderColor = System.Drawing.Color.Black
        Me.btnPreset.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Lime
        Me.btnPreset.FlatAppearance.MouseOverBackColor = System.Drawing.Color.ForestGreen
        Me.btnPreset.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPreset.ForeColor = System.Drawing.Color.White
        Me.btnPreset.Location = New System.Drawing.Point(778, 217)
        Me.btnPreset.Name = "btnPreset"
        Me.btnPreset.Size = New System.Drawing.Size(93, 22)
        Me.btnPreset.TabIndex = 10
        Me.btnPreset.Text = "Preset"
        Me.ToolTip1.SetToolTip(Me.btnPreset, "Sets the power meter to a default state")
        Me.btnPreset.UseVisualStyleBackColor = False
        '
        'btnID
        '
        Me.btnID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnID.Location = New System.Drawing.Point(778, 189)
        Me.btnID.Name = "btnID"
        Me.btnID.Size = New System.Drawing.Size(93, 22)
        Me.btnID.TabIndex = 9
        Me.btnID.Text = "ID"
        Me.ToolTip1.SetToolTip(Me.btnID, "Blinks the LED on current device")
        Me.btnID.UseVisualStyleBackColor = True
        '
        'btnSetRefLevel
        '
        Me.btnSetRefLevel.Enabled = False
        Me.btnSetRefLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSetRefLevel.Location = New System.Drawing.Point(679, 189)
        Me.btnSetRefLevel.Name = "btnSetRefLevel"
        Me.btnSetRefLevel.Size = New System.Drawing.Size(93, 22)
        Me.btnSetRefLevel.TabIndex = 8
        Me.btnSetRefLevel.Text = "Set Ref"
        Me.btnSetRefLevel.UseVisualStyleBackColor = True
        '
        'btnMeasure
        '
        Me.btnMeasure.Enabled = False
        Me.btnMeasure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMeasure.Location = New System.Drawing.Point(580, 190)
        Me.btnMeasure.Name = "btnMeasure"
        Me.btnMeasure.Size = New System.Drawing.Size(93, 22)
        Me.btnMeasure.TabIndex = 7
        Me.btnMeasure.Text = "Single Meas"
        Me.btnMeasure.UseVisualStyleBackColor = True
        '
        'pnlDisplay
        '
        Me.pnlDisplay.BackColor = System.Drawing.Color.Black
        Me.pnlDisplay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDisplay.Controls.Add(Me.mdsAvg)
        Me.pnlDisplay.Controls.Add(Me.mdsCrF)
        Me.pnlDisplay.Controls.Add(Me.mdsPk)
        Me.pnlDisplay.Controls.Add(Me.mdsDC)
        Me.pnlDisplay.Controls.Add(Me.mdsFail)
        Me.pnlDisplay.Controls.Add(Me.mdsPass)
        Me.pnlDisplay.Controls.Add(Me.mdsMeasTick)
        Me.pnlDisplay.Controls.Add(Me.mdsOptionalInd)
        Me.pnlDisplay.Controls.Add(Me.mdsDisplayFreq)
        Me.pnlDisplay.Controls.Add(Me.mdsDisplayPwr)
        Me.pnlDisplay.Location = New System.Drawing.Point(10, 64)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(866, 120)
        Me.pnlDisplay.TabIndex = 4
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMeasurement, Me.mnuDisplay, Me.mnuOffsetsAndLimits, Me.mnuTrigger, Me.RecorderToolStripMenuItem, Me.StoreRecallToolStripMenuItem, Me.NewToolStripMenuItem, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(888, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuMeasurement
        '
        Me.mnuMeasurement.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCopy, Me.ToolStripSeparator50, Me.mnuFrequency, Me.mnuAntiAlias, Me.ToolStripSeparator13, Me.mnuAvgPwr, Me.mnuModePeakPwr, Me.ToolStripSeparator5, Me.mnuLogger, Me.ToolStripSeparator44, Me.mnuMeasAvg, Me.mnuExtAvg, Me.mnuMaxHoldEnabled, Me.ToolStripSeparator45, Me.mnuPulseSetup, Me.mnuBurstMeasurement, Me.ToolStripSeparator19, Me.mnuUpdateRate, Me.ToolStripSeparator12, Me.mnuPreset, Me.mnuID, Me.ToolStripSeparator38, Me.mnuSetAddress, Me.ToolStripSeparator34, Me.mnuExit})
        Me.mnuMeasurement.Name = "mnuMeasurement"
        Me.mnuMeasurement.Size = New System.Drawing.Size(92, 20)
        Me.mnuMeasurement.Text = "Measurement"
        '
        'mnuCopy
        '
        Me.mnuCopy.Name = "mnuCopy"
        Me.mnuCopy.ShortcutKeyDisplayString = ""
        Me.mnuCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuCopy.Size = New System.Drawing.Size(214, 22)
        Me.mnuCopy.Text = "Copy"
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(211, 6)
        '
        'mnuFrequency
        '
        Me.mnuFrequency.Name = "mnuFrequency"
        Me.mnuFrequency.Size = New System.Drawing.Size(214, 22)
        Me.mnuFrequency.Text = "Set Frequency..."
        '
        'mnuAntiAlias
        '
        Me.mnuAntiAlias.Name = "mnuAntiAlias"
        Me.mnuAntiAlias.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.mnuAntiAlias.Size = New System.Drawing.Size(214, 22)
        Me.mnuAntiAlias.Text = "Anti-alias"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(211, 6)
        '
        'mnuAvgPwr
        '
        Me.mnuAvgPwr.Checked = True
        Me.mnuAvgPwr.CheckOnClick = True
        Me.mnuAvgPwr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuAvgPwr.Name = "mnuAvgPwr"
        Me.mnuAvgPwr.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.mnuAvgPwr.Size = New System.Drawing.Size(214, 22)
        Me.mnuAvgPwr.Text = "CW Power"
        '
        'mnuModePeakPwr
        '
        Me.mnuModePeakPwr.CheckOnClick = True
        Me.mnuModePeakPwr.Name = "mnuModePeakPwr"
        Me.mnuModePeakPwr.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuModePeakPwr.Size = New System.Drawing.Size(214, 22)
        Me.mnuModePeakPwr.Tag = "3"
        Me.mnuModePeakPwr.Text = " Pulse Power"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(211, 6)
        '
        'mnuLogger
        '
        Me.mnuLogger.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEnableLogger, Me.mnuSetupLogger})
        Me.mnuLogger.Name = "mnuLogger"
        Me.mnuLogger.Size = New System.Drawing.Size(214, 22)
        Me.mnuLogger.Text = "Logger"
        '
        'mnuEnableLogger
        '
        Me.mnuEnableLogger.CheckOnClick = True
        Me.mnuEnableLogger.Name = "mnuEnableLogger"
        Me.mnuEnableLogger.Size = New System.Drawing.Size(116, 22)
        Me.mnuEnableLogger.Text = "Enabled"
        '
        'mnuSetupLogger
        '
        Me.mnuSetupLogger.Name = "mnuSetupLogger"
        Me.mnuSetupLogger.Size = New System.Drawing.Size(116, 22)
        Me.mnuSetupLogger.Text = "Setup..."
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(211, 6)
        '
        'mnuMeasAvg
        '
        Me.mnuMeasAvg.Name = "mnuMeasAvg"
        Me.mnuMeasAvg.Size = New System.Drawing.Size(214, 22)
        Me.mnuMeasAvg.Text = "Averaging..."
        '
        'mnuExtAvg
        '
        Me.mnuExtAvg.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExtAvgReset, Me.mnuExtAvgEnabled, Me.mnuExtAvgSetup})
        Me.mnuExtAvg.Name = "mnuExtAvg"
        Me.mnuExtAvg.Size = New System.Drawing.Size(214, 22)
        Me.mnuExtAvg.Text = "Extended Averaging"
        '
        'mnuExtAvgReset
        '
        Me.mnuExtAvgReset.Name = "mnuExtAvgReset"
        Me.mnuExtAvgReset.Size = New System.Drawing.Size(218, 22)
        Me.mnuExtAvgReset.Text = "Reset Extended Averaging"
        '
        'mnuExtAvgEnabled
        '
        Me.mnuExtAvgEnabled.CheckOnClick = True
        Me.mnuExtAvgEnabled.Name = "mnuExtAvgEnabled"
        Me.mnuExtAvgEnabled.Size = New System.Drawing.Size(218, 22)
        Me.mnuExtAvgEnabled.Text = "Enable Extended Averaging"
        '
        'mnuExtAvgSetup
        '
        Me.mnuExtAvgSetup.Name = "mnuExtAvgSetup"
        Me.mnuExtAvgSetup.Size = New System.Drawing.Size(218, 22)
        Me.mnuExtAvgSetup.Text = "Set extended averaging..."
        '
        'mnuMaxHoldEnabled
        '
        Me.mnuMaxHoldEnabled.Name = "mnuMaxHoldEnabled"
        Me.mnuMaxHoldEnabled.Size = New System.Drawing.Size(214, 22)
        Me.mnuMaxHoldEnabled.Text = "Max Hold Enabled"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(211, 6)
        '
        'mnuPulseSetup
        '
        Me.mnuPulseSetup.Enabled = False
        Me.mnuPulseSetup.Name = "mnuPulseSetup"
        Me.mnuPulseSetup.Size = New System.Drawing.Size(214, 22)
        Me.mnuPulseSetup.Text = "Measured Pulse Setup..."
        '
        'mnuBurstMeasurement
        '
        Me.mnuBurstMeasurement.Name = "mnuBurstMeasurement"
        Me.mnuBurstMeasurement.Size = New System.Drawing.Size(214, 22)
        Me.mnuBurstMeasurement.Text = "Burst Measurement..."
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(211, 6)
        '
        'mnuUpdateRate
        '
        Me.mnuUpdateRate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuVerySlowUpdateRate, Me.mnuSlowUpdateRate, Me.mnuMediumUpdateRate, Me.mnuFastUpdateRate, Me.mnuFastestUpdateRate})
        Me.mnuUpdateRate.Name = "mnuUpdateRate"
        Me.mnuUpdateRate.Size = New System.Drawing.Size(214, 22)
        Me.mnuUpdateRate.Text = "Meas Update Rate"
        '
        'mnuVerySlowUpdateRate
        '
        Me.mnuVerySlowUpdateRate.Name = "mnuVerySlowUpdateRate"
        Me.mnuVerySlowUpdateRate.Size = New System.Drawing.Size(119, 22)
        Me.mnuVerySlowUpdateRate.Text = "Slowest"
        '
        'mnuSlowUpdateRate
        '
        Me.mnuSlowUpdateRate.Name = "mnuSlowUpdateRate"
        Me.mnuSlowUpdateRate.Size = New System.Drawing.Size(119, 22)
        Me.mnuSlowUpdateRate.Text = "Slow"
        '
        'mnuMediumUpdateRate
        '
        Me.mnuMediumUpdateRate.Checked = True
        Me.mnuMediumUpdateRate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMediumUpdateRate.Name = "mnuMediumUpdateRate"
        Me.mnuMediumUpdateRate.Size = New System.Drawing.Size(119, 22)
        Me.mnuMediumUpdateRate.Text = "Medium"
        '
        'mnuFastUpdateRate
        '
        Me.mnuFastUpdateRate.Name = "mnuFastUpdateRate"
        Me.mnuFastUpdateRate.Size = New System.Drawing.Size(119, 22)
        Me.mnuFastUpdateRate.Text = "Fast"
        '
        'mnuFastestUpdateRate
        '
        Me.mnuFastestUpdateRate.Name = "mnuFastestUpdateRate"
        Me.mnuFastestUpdateRate.Size = New System.Drawing.Size(119, 22)
        Me.mnuFastestUpdateRate.Text = "Fastest"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(211, 6)
        '
        'mnuPreset
        '
        Me.mnuPreset.Name = "mnuPreset"
        Me.mnuPreset.Size = New System.Drawing.Size(214, 22)
        Me.mnuPreset.Text = "Preset"
        '
        'mnuID
        '
        Me.mnuID.Name = "mnuID"
        Me.mnuID.Size = New System.Drawing.Size(214, 22)
        Me.mnuID.Text = "ID Sensor"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(211, 6)
        '
        'mnuSetAddress
        '
        Me.mnuSetAddress.Name = "mnuSetAddress"
        Me.mnuSetAddress.Size = New System.Drawing.Size(214, 22)
        Me.mnuSetAddress.Text = "Set Address"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(211, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(214, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'mnuDisplay
        '
        Me.mnuDisplay.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDefaultConfig, Me.ToolStripSeparator9, Me.mnuViewDigital, Me.mnuViewAnalog, Me.mnuViewSwitchDisplays, Me.mnuViewCompactDisplay, Me.mnuViewVeryCompactDisplay, Me.ToolStripSeparator1, Me.mnuSetFrequency, Me.ToolStripSeparator2, Me.mnuPowerUnits, Me.mnuFrequencyUnits, Me.ToolStripSeparator8, Me.mnuMeasLimits, Me.ToolStripSeparator49, Me.ToolStripMenuItem7})
        Me.mnuDisplay.Name = "mnuDisplay"
        Me.mnuDisplay.Size = New System.Drawing.Size(57, 20)
        Me.mnuDisplay.Text = "Display"
        '
        'mnuDefaultConfig
        '
        Me.mnuDefaultConfig.Name = "mnuDefaultConfig"
        Me.mnuDefaultConfig.Size = New System.Drawing.Size(189, 22)
        Me.mnuDefaultConfig.Text = "Default Size && Layout"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(186, 6)
        '
        'mnuViewDigital
        '
        Me.mnuViewDigital.Checked = True
        Me.mnuViewDigital.CheckOnClick = True
        Me.mnuViewDigital.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewDigital.Name = "mnuViewDigital"
        Me.mnuViewDigital.Size = New System.Drawing.Size(189, 22)
        Me.mnuViewDigital.Text = "&Digital Display"
        '
        'mnuViewAnalog
        '
        Me.mnuViewAnalog.Checked = True
        Me.mnuViewAnalog.CheckOnClick = True
        Me.mnuViewAnalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuViewAnalog.Name = "mnuViewAnalog"
        Me.mnuViewAnalog.Size = New System.Drawing.Size(189, 22)
        Me.mnuViewAnalog.Text = "&Analog Display"
        '
        'mnuViewSwitchDisplays
        '
        Me.mnuViewSwitchDisplays.Name = "mnuViewSwitchDisplays"
        Me.mnuViewSwitchDisplays.Size = New System.Drawing.Size(189, 22)
        Me.mnuViewSwitchDisplays.Text = "Switch Displays"
        '
        'mnuViewCompactDisplay
        '
        Me.mnuViewCompactDisplay.CheckOnClick = True
        Me.mnuViewCompactDisplay.Name = "mnuViewCompactDisplay"
        Me.mnuViewCompactDisplay.Size = New System.Drawing.Size(189, 22)
        Me.mnuViewCompactDisplay.Text = "Compact Display"
        '
        'mnuViewVeryCompactDisplay
        '
        Me.mnuViewVeryCompactDisplay.CheckOnClick = True
        Me.mnuViewVeryCompactDisplay.Name = "mnuViewVeryCompactDisplay"
        Me.mnuViewVeryCompactDisplay.Size = New System.Drawing.Size(189, 22)
        Me.mnuViewVeryCompactDisplay.Text = "Very Compact Display"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        Me.ToolStripSeparator1.Visible = False
        '
        'mnuSetFrequency
        '
        Me.mnuSetFrequency.Name = "mnuSetFrequency"
        Me.mnuSetFrequency.Size = New System.Drawing.Size(189, 22)
        Me.mnuSetFrequency.Text = "Set Frequency..."
        Me.mnuSetFrequency.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'mnuPowerUnits
        '
        Me.mnuPowerUnits.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPwrUnitsdBm, Me.mnuPwrUnitsdBW, Me.mnuPwrUnitsdBkW, Me.mnuPwrUnitsdBuV, Me.mnuPwrUnitsdBmV, Me.mnuPwrUnitsdBV, Me.ToolStripSeparator6, Me.mnuPwrUnitsWatts, Me.ToolStripSeparator10, Me.mnuPwrUnitsVolts, Me.ToolStripSeparator11, Me.mnuPwrUnitsdBRel})
        Me.mnuPowerUnits.Name = "mnuPowerUnits"
        Me.mnuPowerUnits.Size = New System.Drawing.Size(189, 22)
        Me.mnuPowerUnits.Text = "Power Units"
        '
        'mnuPwrUnitsdBm
        '
        Me.mnuPwrUnitsdBm.Checked = True
        Me.mnuPwrUnitsdBm.CheckOnClick = True
        Me.mnuPwrUnitsdBm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuPwrUnitsdBm.Name = "mnuPwrUnitsdBm"
        Me.mnuPwrUnitsdBm.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsdBm.Text = "dBm"
        '
        'mnuPwrUnitsdBW
        '
        Me.mnuPwrUnitsdBW.CheckOnClick = True
        Me.mnuPwrUnitsdBW.Name = "mnuPwrUnitsdBW"
        Me.mnuPwrUnitsdBW.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsdBW.Text = "dBW"
        '
        'mnuPwrUnitsdBkW
        '
        Me.mnuPwrUnitsdBkW.CheckOnClick = True
        Me.mnuPwrUnitsdBkW.Name = "mnuPwrUnitsdBkW"
        Me.mnuPwrUnitsdBkW.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsdBkW.Text = "dBkW"
        '
        'mnuPwrUnitsdBuV
        '
        Me.mnuPwrUnitsdBuV.CheckOnClick = True
        Me.mnuPwrUnitsdBuV.Name = "mnuPwrUnitsdBuV"
        Me.mnuPwrUnitsdBuV.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsdBuV.Text = "dBuV"
        '
        'mnuPwrUnitsdBmV
        '
        Me.mnuPwrUnitsdBmV.Name = "mnuPwrUnitsdBmV"
        Me.mnuPwrUnitsdBmV.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsdBmV.Text = "dBmV"
        '
        'mnuPwrUnitsdBV
        '
        Me.mnuPwrUnitsdBV.Name = "mnuPwrUnitsdBV"
        Me.mnuPwrUnitsdBV.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsdBV.Text = "dBV"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(129, 6)
        '
        'mnuPwrUnitsWatts
        '
        Me.mnuPwrUnitsWatts.CheckOnClick = True
        Me.mnuPwrUnitsWatts.Name = "mnuPwrUnitsWatts"
        Me.mnuPwrUnitsWatts.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsWatts.Text = "Watts"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(129, 6)
        '
        'mnuPwrUnitsVolts
        '
        Me.mnuPwrUnitsVolts.CheckOnClick = True
        Me.mnuPwrUnitsVolts.Name = "mnuPwrUnitsVolts"
        Me.mnuPwrUnitsVolts.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsVolts.Text = "Volts"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(129, 6)
        '
        'mnuPwrUnitsdBRel
        '
        Me.mnuPwrUnitsdBRel.Name = "mnuPwrUnitsdBRel"
        Me.mnuPwrUnitsdBRel.Size = New System.Drawing.Size(132, 22)
        Me.mnuPwrUnitsdBRel.Text = "dB Relative"
        '
        'mnuFrequencyUnits
        '
        Me.mnuFrequencyUnits.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFreqUnitsMHz, Me.mnuFreqUnitsGHz})
        Me.mnuFrequencyUnits.Name = "mnuFrequencyUnits"
        Me.mnuFrequencyUnits.Size = New System.Drawing.Size(189, 22)
        Me.mnuFrequencyUnits.Text = "Frequency Units"
        '
        'mnuFreqUnitsMHz
        '
        Me.mnuFreqUnitsMHz.CheckOnClick = True
        Me.mnuFreqUnitsMHz.Name = "mnuFreqUnitsMHz"
        Me.mnuFreqUnitsMHz.Size = New System.Drawing.Size(99, 22)
        Me.mnuFreqUnitsMHz.Text = "MHz"
        '
        'mnuFreqUnitsGHz
        '
        Me.mnuFreqUnitsGHz.Checked = True
        Me.mnuFreqUnitsGHz.CheckOnClick = True
        Me.mnuFreqUnitsGHz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuFreqUnitsGHz.Name = "mnuFreqUnitsGHz"
        Me.mnuFreqUnitsGHz.Size = New System.Drawing.Size(99, 22)
        Me.mnuFreqUnitsGHz.Text = "GHz"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(186, 6)
        '
        'mnuMeasLimits
        '
        Me.mnuMeasLimits.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLimitsEnabled, Me.mnuLimitsSetup})
        Me.mnuMeasLimits.Name = "mnuMeasLimits"
        Me.mnuMeasLimits.Size = New System.Drawing.Size(189, 22)
        Me.mnuMeasLimits.Text = "Limits..."
        '
        'mnuLimitsEnabled
        '
        Me.mnuLimitsEnabled.CheckOnClick = True
        Me.mnuLimitsEnabled.Name = "mnuLimitsEnabled"
        Me.mnuLimitsEnabled.Size = New System.Drawing.Size(116, 22)
        Me.mnuLimitsEnabled.Text = "Enabled"
        '
        'mnuLimitsSetup
        '
        Me.mnuLimitsSetup.Name = "mnuLimitsSetup"
        Me.mnuLimitsSetup.Size = New System.Drawing.Size(116, 22)
        Me.mnuLimitsSetup.Text = "Setup..."
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(186, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiColorGreen, Me.tsmiColorYellow, Me.tsmiColorBlue, Me.tsmiColorRed, Me.tsmiColorGray, Me.tsmiColorWhite})
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(189, 22)
        Me.ToolStripMenuItem7.Text = "Display Color"
        '
        'tsmiColorGreen
        '
        Me.tsmiColorGreen.Name = "tsmiColorGreen"
        Me.tsmiColorGreen.Size = New System.Drawing.Size(153, 22)
        Me.tsmiColorGreen.Tag = "Green"
        Me.tsmiColorGreen.Text = "Green"
        '
        'tsmiColorYellow
        '
        Me.tsmiColorYellow.Name = "tsmiColorYellow"
        Me.tsmiColorYellow.Size = New System.Drawing.Size(153, 22)
        Me.tsmiColorYellow.Tag = "Yellow"
        Me.tsmiColorYellow.Text = "Yellow"
        '
        'tsmiColorBlue
        '
        Me.tsmiColorBlue.Name = "tsmiColorBlue"
        Me.tsmiColorBlue.Size = New System.Drawing.Size(153, 22)
        Me.tsmiColorBlue.Tag = "Blue"
        Me.tsmiColorBlue.Text = "Blue"
        '
        'tsmiColorRed
        '
        Me.tsmiColorRed.Name = "tsmiColorRed"
        Me.tsmiColorRed.Size = New System.Drawing.Size(153, 22)
        Me.tsmiColorRed.Tag = "Red"
        Me.tsmiColorRed.Text = "Red"
        '
        'tsmiColorGray
        '
        Me.tsmiColorGray.Name = "tsmiColorGray"
        Me.tsmiColorGray.Size = New System.Drawing.Size(153, 22)
        Me.tsmiColorGray.Tag = "Gray"
        Me.tsmiColorGray.Text = "Gray"
        '
        'tsmiColorWhite
        '
        Me.tsmiColorWhite.Name = "tsmiColorWhite"
        Me.tsmiColorWhite.Size = New System.Drawing.Size(153, 22)
        Me.tsmiColorWhite.Tag = "White (default)"
        Me.tsmiColorWhite.Text = "White (default)"
        '
        'mnuOffsetsAndLimits
        '
        Me.mnuOffsetsAndLimits.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetRef, Me.ToolStripSeparator36, Me.mnuMeasDisableOffsets, Me.ToolStripSeparator37, Me.mnuMeasOffset, Me.mnuMeasResponse, Me.mnuMeasDC, Me.ToolStripMenuItem1, Me.mnuMLP, Me.ToolStripMenuItem6, Me.SetReferenceToolStripMenuItem})
        Me.mnuOffsetsAndLimits.Name = "mnuOffsetsAndLimits"
        Me.mnuOffsetsAndLimits.Size = New System.Drawing.Size(122, 20)
        Me.mnuOffsetsAndLimits.Text = "Offsets && Response"
        '
        'mnuSetRef
        '
        Me.mnuSetRef.Name = "mnuSetRef"
        Me.mnuSetRef.Size = New System.Drawing.Size(224, 22)
        Me.mnuSetRef.Text = "Relative Units On/Off"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(221, 6)
        '
        'mnuMeasDisableOffsets
        '
        Me.mnuMeasDisableOffsets.Name = "mnuMeasDisableOffsets"
        Me.mnuMeasDisableOffsets.Size = New System.Drawing.Size(224, 22)
        Me.mnuMeasDisableOffsets.Text = "Disable Offsets && Response"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(221, 6)
        '
        'mnuMeasOffset
        '
        Me.mnuMeasOffset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuOffsetEnabled, Me.mnuOffsetSetup})
        Me.mnuMeasOffset.Name = "mnuMeasOffset"
        Me.mnuMeasOffset.Size = New System.Drawing.Size(224, 22)
        Me.mnuMeasOffset.Text = "Offset"
        '
        'mnuOffsetEnabled
        '
        Me.mnuOffsetEnabled.CheckOnClick = True
        Me.mnuOffsetEnabled.Name = "mnuOffsetEnabled"
        Me.mnuOffsetEnabled.Size = New System.Drawing.Size(116, 22)
        Me.mnuOffsetEnabled.Text = "Enabled"
        '
        'mnuOffsetSetup
        '
        Me.mnuOffsetSetup.Name = "mnuOffsetSetup"
        Me.mnuOffsetSetup.Size = New System.Drawing.Size(116, 22)
        Me.mnuOffsetSetup.Text = "Setup..."
        '
        'mnuMeasResponse
        '
        Me.mnuMeasResponse.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResponseEnabled, Me.mnuResponseSetup})
        Me.mnuMeasResponse.Name = "mnuMeasResponse"
        Me.mnuMeasResponse.Size = New System.Drawing.Size(224, 22)
        Me.mnuMeasResponse.Text = "Response"
        '
        'mnuResponseEnabled
        '
        Me.mnuResponseEnabled.CheckOnClick = True
        Me.mnuResponseEnabled.Name = "mnuResponseEnabled"
        Me.mnuResponseEnabled.Size = New System.Drawing.Size(116, 22)
        Me.mnuResponseEnabled.Text = "Enabled"
        '
        'mnuResponseSetup
        '
        Me.mnuResponseSetup.Name = "mnuResponseSetup"
        Me.mnuResponseSetup.Size = New System.Drawing.Size(116, 22)
        Me.mnuResponseSetup.Text = "Setup..."
        '
        'mnuMeasDC
        '
        Me.mnuMeasDC.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDCEnabled, Me.mnuDCSetup})
        Me.mnuMeasDC.Name = "mnuMeasDC"
        Me.mnuMeasDC.Size = New System.Drawing.Size(224, 22)
        Me.mnuMeasDC.Text = "Duty Cycle"
        '
        'mnuDCEnabled
        '
        Me.mnuDCEnabled.CheckOnClick = True
        Me.mnuDCEnabled.Name = "mnuDCEnabled"
        Me.mnuDCEnabled.Size = New System.Drawing.Size(116, 22)
        Me.mnuDCEnabled.Text = "Enabled"
        '
        'mnuDCSetup
        '
        Me.mnuDCSetup.Name = "mnuDCSetup"
        Me.mnuDCSetup.Size = New System.Drawing.Size(116, 22)
        Me.mnuDCSetup.Text = "Setup..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(221, 6)
        '
        'mnuMLP
        '
        Me.mnuMLP.CheckOnClick = True
        Me.mnuMLP.Name = "mnuMLP"
        Me.mnuMLP.Size = New System.Drawing.Size(224, 22)
        Me.mnuMLP.Text = "Minimum Loss Pad (75ohm)"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(221, 6)
        '
        'SetReferenceToolStripMenuItem
        '
        Me.SetReferenceToolStripMenuItem.Name = "SetReferenceToolStripMenuItem"
        Me.SetReferenceToolStripMenuItem.Size = New System.Drawing.Size(224, 22)
        Me.SetReferenceToolStripMenuItem.Text = "Set Reference..."
        '
        'mnuTrigger
        '
        Me.mnuTrigger.Checked = True
        Me.mnuTrigger.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTrigger.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSingleMeas, Me.ToolStripSeparator35, Me.mnuTrgContinuous, Me.mnuTrgSingle, Me.ToolStripSeparator14, Me.mnuTrgInternal, Me.mnuTrgExternal, Me.ToolStripSeparator15, Me.mnuInternalContinuous, Me.mnuExternalContinuous, Me.ToolStripSeparator48, Me.mnuInternalSingle, Me.mnuExternalSingle, Me.ToolStripSeparator47, Me.mnuTriggerTimeout, Me.ToolStripSeparator16, Me.mnuTriggerOutEnabled, Me.ToolStripSeparator18, Me.mnuTriggerInInverted, Me.mnuTriggerOutInverted})
        Me.mnuTrigger.Name = "mnuTrigger"
        Me.mnuTrigger.Size = New System.Drawing.Size(72, 20)
        Me.mnuTrigger.Text = "Triggering"
        '
        'mnuSingleMeas
        '
        Me.mnuSingleMeas.Name = "mnuSingleMeas"
        Me.mnuSingleMeas.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.mnuSingleMeas.Size = New System.Drawing.Size(273, 22)
        Me.mnuSingleMeas.Text = "Single Meas"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(270, 6)
        Me.ToolStripSeparator35.Visible = False
        '
        'mnuTrgContinuous
        '
        Me.mnuTrgContinuous.Checked = True
        Me.mnuTrgContinuous.CheckOnClick = True
        Me.mnuTrgContinuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTrgContinuous.Name = "mnuTrgContinuous"
        Me.mnuTrgContinuous.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuTrgContinuous.Size = New System.Drawing.Size(273, 22)
        Me.mnuTrgContinuous.Text = "Continuous"
        Me.mnuTrgContinuous.Visible = False
        '
        'mnuTrgSingle
        '
        Me.mnuTrgSingle.CheckOnClick = True
        Me.mnuTrgSingle.Name = "mnuTrgSingle"
        Me.mnuTrgSingle.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuTrgSingle.Size = New System.Drawing.Size(273, 22)
        Me.mnuTrgSingle.Text = "Single (front panel only)"
        Me.mnuTrgSingle.Visible = False
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(270, 6)
        Me.ToolStripSeparator14.Visible = False
        '
        'mnuTrgInternal
        '
        Me.mnuTrgInternal.Checked = True
        Me.mnuTrgInternal.CheckOnClick = True
        Me.mnuTrgInternal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTrgInternal.Name = "mnuTrgInternal"
        Me.mnuTrgInternal.Size = New System.Drawing.Size(273, 22)
        Me.mnuTrgInternal.Text = "Internal"
        Me.mnuTrgInternal.Visible = False
        '
        'mnuTrgExternal
        '
        Me.mnuTrgExternal.CheckOnClick = True
        Me.mnuTrgExternal.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExternalTrgEnabled, Me.mnuExternalTrgSetup})
        Me.mnuTrgExternal.Name = "mnuTrgExternal"
        Me.mnuTrgExternal.Size = New System.Drawing.Size(273, 22)
        Me.mnuTrgExternal.Text = "External"
        Me.mnuTrgExternal.Visible = False
        '
        'mnuExternalTrgEnabled
        '
        Me.mnuExternalTrgEnabled.CheckOnClick = True
        Me.mnuExternalTrgEnabled.Name = "mnuExternalTrgEnabled"
        Me.mnuExternalTrgEnabled.Size = New System.Drawing.Size(116, 22)
        Me.mnuExternalTrgEnabled.Text = "Enabled"
        Me.mnuExternalTrgEnabled.Visible = False
        '
        'mnuExternalTrgSetup
        '
        Me.mnuExternalTrgSetup.Enabled = False
        Me.mnuExternalTrgSetup.Name = "mnuExternalTrgSetup"
        Me.mnuExternalTrgSetup.Size = New System.Drawing.Size(116, 22)
        Me.mnuExternalTrgSetup.Text = "Setup..."
        Me.mnuExternalTrgSetup.Visible = False
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(270, 6)
        '
        'mnuInternalContinuous
        '
        Me.mnuInternalContinuous.Name = "mnuInternalContinuous"
        Me.mnuInternalContinuous.Size = New System.Drawing.Size(273, 22)
        Me.mnuInternalContinuous.Text = "Internal Continuous"
        '
        'mnuExternalContinuous
        '
        Me.mnuExternalContinuous.Name = "mnuExternalContinuous"
        Me.mnuExternalContinuous.Size = New System.Drawing.Size(273, 22)
        Me.mnuExternalContinuous.Text = "External Continuous"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(270, 6)
        '
        'mnuInternalSingle
        '
        Me.mnuInternalSingle.Name = "mnuInternalSingle"
        Me.mnuInternalSingle.Size = New System.Drawing.Size(273, 22)
        Me.mnuInternalSingle.Text = "Internal Single"
        '
        'mnuExternalSingle
        '
        Me.mnuExternalSingle.Name = "mnuExternalSingle"
        Me.mnuExternalSingle.Size = New System.Drawing.Size(273, 22)
        Me.mnuExternalSingle.Text = "External Single"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(270, 6)
        '
        'mnuTriggerTimeout
        '
        Me.mnuTriggerTimeout.Name = "mnuTriggerTimeout"
        Me.mnuTriggerTimeout.Size = New System.Drawing.Size(273, 22)
        Me.mnuTriggerTimeout.Text = "Set Ext Trg Timeout"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(270, 6)
        '
        'mnuTriggerOutEnabled
        '
        Me.mnuTriggerOutEnabled.CheckOnClick = True
        Me.mnuTriggerOutEnabled.Name = "mnuTriggerOutEnabled"
        Me.mnuTriggerOutEnabled.Size = New System.Drawing.Size(273, 22)
        Me.mnuTriggerOutEnabled.Text = "Trigger Out Enabled"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(270, 6)
        '
        'mnuTriggerInInverted
        '
        Me.mnuTriggerInInverted.CheckOnClick = True
        Me.mnuTriggerInInverted.Name = "mnuTriggerInInverted"
        Me.mnuTriggerInInverted.Size = New System.Drawing.Size(273, 22)
        Me.mnuTriggerInInverted.Text = "Trigger In Inverted"
        '
        'mnuTriggerOutInverted
        '
        Me.mnuTriggerOutInverted.CheckOnClick = True
        Me.mnuTriggerOutInverted.Name = "mnuTriggerOutInverted"
        Me.mnuTriggerOutInverted.Size = New System.Drawing.Size(273, 22)
        Me.mnuTriggerOutInverted.Text = "Trigger Out Inverted"
        '
        'RecorderToolStripMenuItem
        '
        Me.RecorderToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiEnableRecorder, Me.tsmiSetupRecorder})
        Me.RecorderToolStripMenuItem.Name = "RecorderToolStripMenuItem"
        Me.RecorderToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.RecorderToolStripMenuItem.Text = "Recorder"
        '
        'tsmiEnableRecorder
        '
        Me.tsmiEnableRecorder.CheckOnClick = True
        Me.tsmiEnableRecorder.Name = "tsmiEnableRecorder"
        Me.tsmiEnableRecorder.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.tsmiEnableRecorder.Size = New System.Drawing.Size(182, 22)
        Me.tsmiEnableRecorder.Text = "Enable"
        '
        'tsmiSetupRecorder
        '
        Me.tsmiSetupRecorder.Name = "tsmiSetupRecorder"
        Me.tsmiSetupRecorder.Size = New System.Drawing.Size(182, 22)
        Me.tsmiSetupRecorder.Text = "Setup..."
        '
        'StoreRecallToolStripMenuItem
        '
        Me.StoreRecallToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiStore, Me.tsmiRecall, Me.ToolStripMenuItem4, Me.SaveNamedStateToolStripMenuItem, Me.RecallNamedStateToolStripMenuItem, Me.ToolStripMenuItem5, Me.ManageNamedStatesToolStripMenuItem})
        Me.StoreRecallToolStripMenuItem.Name = "StoreRecallToolStripMenuItem"
        Me.StoreRecallToolStripMenuItem.Size = New System.Drawing.Size(82, 20)
        Me.StoreRecallToolStripMenuItem.Text = "Store/Recall"
        '
        'tsmiStore
        '
        Me.tsmiStore.Name = "tsmiStore"
        Me.tsmiStore.Size = New System.Drawing.Size(202, 22)
        Me.tsmiStore.Text = "Store..."
        '
        'tsmiRecall
        '
        Me.tsmiRecall.Name = "tsmiRecall"
        Me.tsmiRecall.Size = New System.Drawing.Size(202, 22)
        Me.tsmiRecall.Text = "Recall..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(199, 6)
        '
        'SaveNamedStateToolStripMenuItem
        '
        Me.SaveNamedStateToolStripMenuItem.Name = "SaveNamedStateToolStripMenuItem"
        Me.SaveNamedStateToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.SaveNamedStateToolStripMenuItem.Text = "Store Named State..."
        '
        'RecallNamedStateToolStripMenuItem
        '
        Me.RecallNamedStateToolStripMenuItem.Name = "RecallNamedStateToolStripMenuItem"
        Me.RecallNamedStateToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.RecallNamedStateToolStripMenuItem.Text = "Recall Named State..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(199, 6)
        '
        'ManageNamedStatesToolStripMenuItem
        '
        Me.ManageNamedStatesToolStripMenuItem.Name = "ManageNamedStatesToolStripMenuItem"
        Me.ManageNamedStatesToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
        Me.ManageNamedStatesToolStripMenuItem.Text = "Manage Named States..."
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewPowerMeterToolStripMenuItem, Me.ToolStripMenuItem3, Me.CWLoggerToolStripMenuItem, Me.PulseLoggerToolStripMenuItem, Me.BurstLoggerToolStripMenuItem, Me.ToolStripMenuItem8, Me.ListOfSensorsToolStripMenuItem})
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.NewToolStripMenuItem.Text = "Open"
        '
        'NewPowerMeterToolStripMenuItem
        '
        Me.NewPowerMeterToolStripMenuItem.Name = "NewPowerMeterToolStripMenuItem"
        Me.NewPowerMeterToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.NewPowerMeterToolStripMenuItem.Text = "New Power Meter..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(192, 6)
        '
        'CWLoggerToolStripMenuItem
        '
        Me.CWLoggerToolStripMenuItem.Name = "CWLoggerToolStripMenuItem"
        Me.CWLoggerToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.CWLoggerToolStripMenuItem.Text = "CW Logger..."
        '
        'PulseLoggerToolStripMenuItem
        '
        Me.PulseLoggerToolStripMenuItem.Name = "PulseLoggerToolStripMenuItem"
        Me.PulseLoggerToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.PulseLoggerToolStripMenuItem.Text = "Pulse Logger..."
        '
        'BurstLoggerToolStripMenuItem
        '
        Me.BurstLoggerToolStripMenuItem.Name = "BurstLoggerToolStripMenuItem"
        Me.BurstLoggerToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.BurstLoggerToolStripMenuItem.Text = "Burst Logger..."
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(192, 6)
        '
        'ListOfSensorsToolStripMenuItem
        '
        Me.ListOfSensorsToolStripMenuItem.Name = "ListOfSensorsToolStripMenuItem"
        Me.ListOfSensorsToolStripMenuItem.Size = New System.Drawing.Size(195, 22)
        Me.ListOfSensorsToolStripMenuItem.Text = "Scalar Measurements..."
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.QuickStartGuideToolStripMenuItem, Me.UsersGuideToolStripMenuItem, Me.toolStripSeparator17, Me.mnuHelpAbout})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "&Help"
        '
        'QuickStartGuideToolStripMenuItem
        '
        Me.QuickStartGuideToolStripMenuItem.Name = "QuickStartGuideToolStripMenuItem"
        Me.QuickStartGuideToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.QuickStartGuideToolStripMenuItem.Text = "Quick Start Guide"
        '
        'UsersGuideToolStripMenuItem
        '
        Me.UsersGuideToolStripMenuItem.Name = "UsersGuideToolStripMenuItem"
        Me.UsersGuideToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.UsersGuideToolStripMenuItem.Text = "Product Manual"
        '
        'toolStripSeparator17
        '
        Me.toolStripSeparator17.Name = "toolStripSeparator17"
        Me.toolStripSeparator17.Size = New System.Drawing.Size(163, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(166, 22)
        Me.mnuHelpAbout.Text = "&About..."
        '
        'tmrChangeFreq
        '
        Me.tmrChangeFreq.Interval = 50
        '
        'ToolStrip2
        '
        Me.ToolStrip2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator20, Me.btnMeasurementMode, Me.ToolStripSeparator22, Me.btnPwr, Me.ToolStripSeparator23, Me.btnFreq, Me.ToolStripSeparator24, Me.btnAvg, Me.ToolStripSeparator21, Me.btnExtendedAveraging, Me.ToolStripSeparator42, Me.btnMaxHold, Me.ToolStripSeparator46, Me.btnFilter, Me.ToolStripSeparator25, Me.btnOffset, Me.ToolStripSeparator27, Me.btnResp, Me.ToolStripSeparator26, Me.btnDutyCycle, Me.ToolStripSeparator28, Me.btnTriggerIn, Me.ToolStripSeparator29, Me.btnTriggerOut, Me.ToolStripSeparator30, Me.btnRec, Me.ToolStripSeparator32, Me.btnLimits, Me.ToolStripSeparator31, Me.btnSetRef, Me.ToolStripSeparator33})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(888, 39)
        Me.ToolStrip2.TabIndex = 7
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 39)
        '
        'btnMeasurementMode
        '
        Me.btnMeasurementMode.AutoSize = False
        Me.btnMeasurementMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMeasurementMode.Image = CType(resources.GetObject("btnMeasurementMode.Image"), System.Drawing.Image)
        Me.btnMeasurementMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMeasurementMode.Name = "btnMeasurementMode"
        Me.btnMeasurementMode.Size = New System.Drawing.Size(50, 36)
        Me.btnMeasurementMode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnMeasurementMode.ToolTipText = "Select Average (CW) or Pulse Power"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 39)
        '
        'btnPwr
        '
        Me.btnPwr.AutoSize = False
        Me.btnPwr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnPwr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnPwr.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsDBM, Me.tsDBW, Me.tsDBKW, Me.tsDBUV, Me.tsDBMV, Me.tsDBV, Me.ToolStripSeparator3, Me.tsW, Me.ToolStripSeparator4, Me.tsV, Me.ToolStripSeparator7, Me.tsdBRel})
        Me.btnPwr.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPwr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPwr.Name = "btnPwr"
        Me.btnPwr.Size = New System.Drawing.Size(50, 36)
        Me.btnPwr.Text = "dBm"
        Me.btnPwr.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btnPwr.ToolTipText = "Select power units"
        '
        'tsDBM
        '
        Me.tsDBM.BackColor = System.Drawing.SystemColors.Control
        Me.tsDBM.Checked = True
        Me.tsDBM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsDBM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDBM.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsDBM.Margin = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.tsDBM.Name = "tsDBM"
        Me.tsDBM.Size = New System.Drawing.Size(128, 22)
        Me.tsDBM.Text = "dBm"
        '
        'tsDBW
        '
        Me.tsDBW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDBW.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsDBW.Name = "tsDBW"
        Me.tsDBW.Size = New System.Drawing.Size(128, 22)
        Me.tsDBW.Text = "dBW"
        '
        'tsDBKW
        '
        Me.tsDBKW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDBKW.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsDBKW.Name = "tsDBKW"
        Me.tsDBKW.Size = New System.Drawing.Size(128, 22)
        Me.tsDBKW.Text = "dBkW"
        '
        'tsDBUV
        '
        Me.tsDBUV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDBUV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsDBUV.Name = "tsDBUV"
        Me.tsDBUV.Size = New System.Drawing.Size(128, 22)
        Me.tsDBUV.Text = "dBuV"
        '
        'tsDBMV
        '
        Me.tsDBMV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDBMV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsDBMV.Name = "tsDBMV"
        Me.tsDBMV.Size = New System.Drawing.Size(128, 22)
        Me.tsDBMV.Text = "dBmV"
        '
        'tsDBV
        '
        Me.tsDBV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsDBV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsDBV.Name = "tsDBV"
        Me.tsDBV.Size = New System.Drawing.Size(128, 22)
        Me.tsDBV.Text = "dBV"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(125, 6)
        '
        'tsW
        '
        Me.tsW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsW.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsW.Name = "tsW"
        Me.tsW.Size = New System.Drawing.Size(128, 22)
        Me.tsW.Text = "W"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(125, 6)
        '
        'tsV
        '
        Me.tsV.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsV.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsV.Name = "tsV"
        Me.tsV.Size = New System.Drawing.Size(128, 22)
        Me.tsV.Text = "V"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(125, 6)
        '
        'tsdBRel
        '
        Me.tsdBRel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsdBRel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsdBRel.Name = "tsdBRel"
        Me.tsdBRel.Size = New System.Drawing.Size(128, 22)
        Me.tsdBRel.Text = "dB Relative"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 39)
        '
        'btnFreq
        '
        Me.btnFreq.AutoSize = False
        Me.btnFreq.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnFreq.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMHZ, Me.tsGHZ})
        Me.btnFreq.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFreq.Image = CType(resources.GetObject("btnFreq.Image"), System.Drawing.Image)
        Me.btnFreq.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFreq.Name = "btnFreq"
        Me.btnFreq.Size = New System.Drawing.Size(50, 36)
        Me.btnFreq.Text = "GHz"
        Me.btnFreq.ToolTipText = "Select frequency units"
        '
        'tsMHZ
        '
        Me.tsMHZ.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsMHZ.Name = "tsMHZ"
        Me.tsMHZ.Size = New System.Drawing.Size(94, 22)
        Me.tsMHZ.Text = "MHz"
        '
        'tsGHZ
        '
        Me.tsGHZ.Checked = True
        Me.tsGHZ.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsGHZ.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsGHZ.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsGHZ.Name = "tsGHZ"
        Me.tsGHZ.Size = New System.Drawing.Size(94, 22)
        Me.tsGHZ.Text = "GHz"
        Me.tsGHZ.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 39)
        '
        'btnAvg
        '
        Me.btnAvg.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnAvg.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAvg.Image = CType(resources.GetObject("btnAvg.Image"), System.Drawing.Image)
        Me.btnAvg.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAvg.Name = "btnAvg"
        Me.btnAvg.Size = New System.Drawing.Size(36, 36)
        Me.btnAvg.Text = "Avg"
        Me.btnAvg.ToolTipText = "Set averaging"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 39)
        '
        'btnExtendedAveraging
        '
        Me.btnExtendedAveraging.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnExtendedAveraging.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator43, Me.tsmiExtAvgReset, Me.tsmiExtAvgEnabled, Me.tsmiExtAvgSetup})
        Me.btnExtendedAveraging.Image = CType(resources.GetObject("btnExtendedAveraging.Image"), System.Drawing.Image)
        Me.btnExtendedAveraging.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnExtendedAveraging.Name = "btnExtendedAveraging"
        Me.btnExtendedAveraging.Size = New System.Drawing.Size(45, 36)
        Me.btnExtendedAveraging.Text = "Extended Averaging"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(208, 6)
        '
        'tsmiExtAvgReset
        '
        Me.tsmiExtAvgReset.Name = "tsmiExtAvgReset"
        Me.tsmiExtAvgReset.Size = New System.Drawing.Size(211, 22)
        Me.tsmiExtAvgReset.Text = "Reset Extended Averaging"
        '
        'tsmiExtAvgEnabled
        '
        Me.tsmiExtAvgEnabled.CheckOnClick = True
        Me.tsmiExtAvgEnabled.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsmiExtAvgEnabled.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmiExtAvgEnabled.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiExtAvgEnabled.Name = "tsmiExtAvgEnabled"
        Me.tsmiExtAvgEnabled.Size = New System.Drawing.Size(211, 22)
        Me.tsmiExtAvgEnabled.Text = "Enable Extended Averaging"
        Me.tsmiExtAvgEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsmiExtAvgSetup
        '
        Me.tsmiExtAvgSetup.Name = "tsmiExtAvgSetup"
        Me.tsmiExtAvgSetup.Size = New System.Drawing.Size(211, 22)
        Me.tsmiExtAvgSetup.Text = "Set Extended Averaging..."
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(6, 39)
        '
        'btnMaxHold
        '
        Me.btnMaxHold.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnMaxHold.Image = CType(resources.GetObject("btnMaxHold.Image"), System.Drawing.Image)
        Me.btnMaxHold.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnMaxHold.Name = "btnMaxHold"
        Me.btnMaxHold.Size = New System.Drawing.Size(36, 36)
        Me.btnMaxHold.Text = "Max Hold"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(6, 39)
        '
        'btnFilter
        '
        Me.btnFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFilter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter.Image = CType(resources.GetObject("btnFilter.Image"), System.Drawing.Image)
        Me.btnFilter.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(36, 36)
        Me.btnFilter.Text = "Fltr"
        Me.btnFilter.ToolTipText = "Anti-alias Control - enable for modulation frequencies greater than 200 kHz"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(6, 39)
        '
        'btnOffset
        '
        Me.btnOffset.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnOffset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.drpMnuMeasOffsets, Me.drpMnuOffsetSetup})
        Me.btnOffset.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOffset.Image = CType(resources.GetObject("btnOffset.Image"), System.Drawing.Image)
        Me.btnOffset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOffset.Name = "btnOffset"
        Me.btnOffset.Size = New System.Drawing.Size(48, 36)
        Me.btnOffset.Text = "Ofs"
        Me.btnOffset.ToolTipText = "Offset Correction"
        '
        'drpMnuMeasOffsets
        '
        Me.drpMnuMeasOffsets.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.drpMnuMeasOffsets.Name = "drpMnuMeasOffsets"
        Me.drpMnuMeasOffsets.Size = New System.Drawing.Size(114, 22)
        Me.drpMnuMeasOffsets.Text = "Enabled"
        Me.drpMnuMeasOffsets.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'drpMnuOffsetSetup
        '
        Me.drpMnuOffsetSetup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.drpMnuOffsetSetup.Name = "drpMnuOffsetSetup"
        Me.drpMnuOffsetSetup.Size = New System.Drawing.Size(114, 22)
        Me.drpMnuOffsetSetup.Text = "Setup..."
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(6, 39)
        '
        'btnResp
        '
        Me.btnResp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnResp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.drpMnuResponseEnabled, Me.drpMnuResponseSetup})
        Me.btnResp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResp.Image = CType(resources.GetObject("btnResp.Image"), System.Drawing.Image)
        Me.btnResp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnResp.Name = "btnResp"
        Me.btnResp.Size = New System.Drawing.Size(45, 36)
        Me.btnResp.Text = "Rsp"
        Me.btnResp.ToolTipText = "Frequency Response Correction"
        '
        'drpMnuResponseEnabled
        '
        Me.drpMnuResponseEnabled.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.drpMnuResponseEnabled.Name = "drpMnuResponseEnabled"
        Me.drpMnuResponseEnabled.Size = New System.Drawing.Size(114, 22)
        Me.drpMnuResponseEnabled.Text = "Enabled"
        '
        'drpMnuResponseSetup
        '
        Me.drpMnuResponseSetup.Name = "drpMnuResponseSetup"
        Me.drpMnuResponseSetup.Size = New System.Drawing.Size(114, 22)
        Me.drpMnuResponseSetup.Text = "Setup..."
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(6, 39)
        '
        'btnDutyCycle
        '
        Me.btnDutyCycle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDutyCycle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.drpMnuDCEnabled, Me.SetupToolStripMenuItem1})
        Me.btnDutyCycle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDutyCycle.Image = CType(resources.GetObject("btnDutyCycle.Image"), System.Drawing.Image)
        Me.btnDutyCycle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDutyCycle.Name = "btnDutyCycle"
        Me.btnDutyCycle.Size = New System.Drawing.Size(48, 36)
        Me.btnDutyCycle.Text = "DC%"
        Me.btnDutyCycle.ToolTipText = "Duty Cycle Correction"
        '
        'drpMnuDCEnabled
        '
        Me.drpMnuDCEnabled.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.drpMnuDCEnabled.Name = "drpMnuDCEnabled"
        Me.drpMnuDCEnabled.Size = New System.Drawing.Size(114, 22)
        Me.drpMnuDCEnabled.Text = "Enabled"
        '
        'SetupToolStripMenuItem1
        '
        Me.SetupToolStripMenuItem1.Name = "SetupToolStripMenuItem1"
        Me.SetupToolStripMenuItem1.Size = New System.Drawing.Size(114, 22)
        Me.SetupToolStripMenuItem1.Text = "Setup..."
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(6, 39)
        '
        'btnTriggerIn
        '
        Me.btnTriggerIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTriggerIn.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiTrgInternalContinuous, Me.tsmiTrgExternalContinuous, Me.ToolStripMenuItem2, Me.tsmiTrgInternalSingle, Me.tsmiTrgExternalSingle})
        Me.btnTriggerIn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTriggerIn.Image = CType(resources.GetObject("btnTriggerIn.Image"), System.Drawing.Image)
        Me.btnTriggerIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTriggerIn.Name = "btnTriggerIn"
        Me.btnTriggerIn.Size = New System.Drawing.Size(45, 36)
        Me.btnTriggerIn.Text = "T-In"
        Me.btnTriggerIn.ToolTipText = "Trigger In"
        '
        'tsmiTrgInternalContinuous
        '
        Me.tsmiTrgInternalContinuous.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsmiTrgInternalContinuous.Checked = True
        Me.tsmiTrgInternalContinuous.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmiTrgInternalContinuous.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiTrgInternalContinuous.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmiTrgInternalContinuous.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiTrgInternalContinuous.Name = "tsmiTrgInternalContinuous"
        Me.tsmiTrgInternalContinuous.Size = New System.Drawing.Size(171, 22)
        Me.tsmiTrgInternalContinuous.Text = "Internal Continuous"
        Me.tsmiTrgInternalContinuous.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsmiTrgInternalContinuous.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tsmiTrgExternalContinuous
        '
        Me.tsmiTrgExternalContinuous.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsmiTrgExternalContinuous.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiTrgExternalContinuous.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiTrgExternalContinuous.Name = "tsmiTrgExternalContinuous"
        Me.tsmiTrgExternalContinuous.Size = New System.Drawing.Size(171, 22)
        Me.tsmiTrgExternalContinuous.Text = "External Continuous"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(168, 6)
        '
        'tsmiTrgInternalSingle
        '
        Me.tsmiTrgInternalSingle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsmiTrgInternalSingle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiTrgInternalSingle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiTrgInternalSingle.Name = "tsmiTrgInternalSingle"
        Me.tsmiTrgInternalSingle.Size = New System.Drawing.Size(171, 22)
        Me.tsmiTrgInternalSingle.Text = "Internal Single"
        '
        'tsmiTrgExternalSingle
        '
        Me.tsmiTrgExternalSingle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsmiTrgExternalSingle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmiTrgExternalSingle.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmiTrgExternalSingle.Name = "tsmiTrgExternalSingle"
        Me.tsmiTrgExternalSingle.Size = New System.Drawing.Size(171, 22)
        Me.tsmiTrgExternalSingle.Text = "External Single"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 39)
        '
        'btnTriggerOut
        '
        Me.btnTriggerOut.BackColor = System.Drawing.SystemColors.Control
        Me.btnTriggerOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnTriggerOut.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTriggerOut.Image = CType(resources.GetObject("btnTriggerOut.Image"), System.Drawing.Image)
        Me.btnTriggerOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnTriggerOut.Name = "btnTriggerOut"
        Me.btnTriggerOut.Size = New System.Drawing.Size(36, 36)
        Me.btnTriggerOut.Text = "T-Out"
        Me.btnTriggerOut.ToolTipText = "Trigger Out"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(6, 39)
        '
        'btnRec
        '
        Me.btnRec.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRec.Image = CType(resources.GetObject("btnRec.Image"), System.Drawing.Image)
        Me.btnRec.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRec.Name = "btnRec"
        Me.btnRec.Size = New System.Drawing.Size(36, 36)
        Me.btnRec.Text = "Rec"
        Me.btnRec.ToolTipText = "Recorder Output"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(6, 39)
        '
        'btnLimits
        '
        Me.btnLimits.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLimits.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.drpMnuLimitsEnabled, Me.SetupToolStripMenuItem2})
        Me.btnLimits.Image = CType(resources.GetObject("btnLimits.Image"), System.Drawing.Image)
        Me.btnLimits.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnLimits.Name = "btnLimits"
        Me.btnLimits.Size = New System.Drawing.Size(48, 36)
        Me.btnLimits.Text = "Limit checking"
        '
        'drpMnuLimitsEnabled
        '
        Me.drpMnuLimitsEnabled.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.drpMnuLimitsEnabled.Name = "drpMnuLimitsEnabled"
        Me.drpMnuLimitsEnabled.Size = New System.Drawing.Size(116, 22)
        Me.drpMnuLimitsEnabled.Text = "Enabled"
        '
        'SetupToolStripMenuItem2
        '
        Me.SetupToolStripMenuItem2.Name = "SetupToolStripMenuItem2"
        Me.SetupToolStripMenuItem2.Size = New System.Drawing.Size(116, 22)
        Me.SetupToolStripMenuItem2.Text = "Setup..."
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(6, 39)
        '
        'btnSetRef
        '
        Me.btnSetRef.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSetRef.Image = CType(resources.GetObject("btnSetRef.Image"), System.Drawing.Image)
        Me.btnSetRef.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSetRef.Name = "btnSetRef"
        Me.btnSetRef.Size = New System.Drawing.Size(36, 36)
        Me.btnSetRef.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        Me.btnSetRef.ToolTipText = "Turns relative units on/off"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(6, 39)
        '
        'imgIcons
        '
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imgIcons.Images.SetKeyName(0, "")
        Me.imgIcons.Images.SetKeyName(1, "")
        Me.imgIcons.Images.SetKeyName(2, "")
        Me.imgIcons.Images.SetKeyName(3, "")
        Me.imgIcons.Images.SetKeyName(4, "")
        Me.imgIcons.Images.SetKeyName(5, "")
        Me.imgIcons.Images.SetKeyName(6, "")
        Me.imgIcons.Images.SetKeyName(7, "")
        Me.imgIcons.Images.SetKeyName(8, "")
        Me.imgIcons.Images.SetKeyName(9, "")
        Me.imgIcons.Images.SetKeyName(10, "")
        Me.imgIcons.Images.SetKeyName(11, "")
        Me.imgIcons.Images.SetKeyName(12, "")
        Me.imgIcons.Images.SetKeyName(13, "trigger-out-off-32-03.ico")
        Me.imgIcons.Images.SetKeyName(14, "")
        Me.imgIcons.Images.SetKeyName(15, "")
        Me.imgIcons.Images.SetKeyName(16, "")
        Me.imgIcons.Images.SetKeyName(17, "")
        Me.imgIcons.Images.SetKeyName(18, "")
        Me.imgIcons.Images.SetKeyName(19, "")
        Me.imgIcons.Images.SetKeyName(20, "")
        Me.imgIcons.Images.SetKeyName(21, "")
        Me.imgIcons.Images.SetKeyName(22, "")
        Me.imgIcons.Images.SetKeyName(23, "")
        Me.imgIcons.Images.SetKeyName(24, "")
        Me.imgIcons.Images.SetKeyName(25, "")
        Me.imgIcons.Images.SetKeyName(26, "")
        Me.imgIcons.Images.SetKeyName(27, "")
        Me.imgIcons.Images.SetKeyName(28, "")
        Me.imgIcons.Images.SetKeyName(29, "")
        Me.imgIcons.Images.SetKeyName(30, "Alias.ICO")
        Me.imgIcons.Images.SetKeyName(31, "Anit-Alias.ICO")
        Me.imgIcons.Images.SetKeyName(32, "trigger-int-cont-32-01.ico")
        Me.imgIcons.Images.SetKeyName(33, "trigger-int-sgl-32-01.ico")
        Me.imgIcons.Images.SetKeyName(34, "trigger-ext-cont-32-01.ico")
        Me.imgIcons.Images.SetKeyName(35, "trigger-ext-sgl-32-01.ico")
        Me.imgIcons.Images.SetKeyName(36, "trigger-int-ext-cont-sgl_01.ico")
        Me.imgIcons.Images.SetKeyName(37, "En_CW.ico")
        Me.imgIcons.Images.SetKeyName(38, "En_Pulse.ico")
        Me.imgIcons.Images.SetKeyName(39, "ext_avg-32-01.ico")
        Me.imgIcons.Images.SetKeyName(40, "max-hold-off.ico")
        Me.imgIcons.Images.SetKeyName(41, "max-hold_on.ico")
        Me.imgIcons.Images.SetKeyName(42, "ext_avg_off.ico")
        Me.imgIcons.Images.SetKeyName(43, "ext_avg_on.ico")
        Me.imgIcons.Images.SetKeyName(44, "CW_Only.ico")
        '
        'bwStartup
        '
        Me.bwStartup.WorkerSupportsCancellation = True
        '
        'tmrCW
        '
        Me.tmrCW.Interval = 50
        '
        'tmrPls
        '
        Me.tmrPls.Interval = 50
        '
        'tmrRO
        '
        Me.tmrRO.Interval = 50
        '
        'cmsPwrUnits
        '
        Me.cmsPwrUnits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmidBm, Me.tsmidBW, Me.tsmidBKW, Me.tsmidbuV, Me.tsmidbmV, Me.tsmidbV, Me.ToolStripSeparator39, Me.tsmiWatts, Me.ToolStripSeparator40, Me.tsmiVolts, Me.ToolStripSeparator41, Me.tsmidbRelative})
        Me.cmsPwrUnits.Name = "cmsPwrUnits"
        Me.cmsPwrUnits.Size = New System.Drawing.Size(133, 220)
        '
        'tsmidBm
        '
        Me.tsmidBm.Name = "tsmidBm"
        Me.tsmidBm.Size = New System.Drawing.Size(132, 22)
        Me.tsmidBm.Text = "dBm"
        '
        'tsmidBW
        '
        Me.tsmidBW.Name = "tsmidBW"
        Me.tsmidBW.Size = New System.Drawing.Size(132, 22)
        Me.tsmidBW.Text = "dBW"
        '
        'tsmidBKW
        '
        Me.tsmidBKW.Name = "tsmidBKW"
        Me.tsmidBKW.Size = New System.Drawing.Size(132, 22)
        Me.tsmidBKW.Text = "dBkW"
        '
        'tsmidbuV
        '
        Me.tsmidbuV.Name = "tsmidbuV"
        Me.tsmidbuV.Size = New System.Drawing.Size(132, 22)
        Me.tsmidbuV.Text = "dBuV"
        '
        'tsmidbmV
        '
        Me.tsmidbmV.Name = "tsmidbmV"
        Me.tsmidbmV.Size = New System.Drawing.Size(132, 22)
        Me.tsmidbmV.Text = "dBmV"
        '
        'tsmidbV
        '
        Me.tsmidbV.Name = "tsmidbV"
        Me.tsmidbV.Size = New System.Drawing.Size(132, 22)
        Me.tsmidbV.Text = "dBV"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(129, 6)
        '
        'tsmiWatts
        '
        Me.tsmiWatts.Name = "tsmiWatts"
        Me.tsmiWatts.Size = New System.Drawing.Size(132, 22)
        Me.tsmiWatts.Text = "Watts"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(129, 6)
        '
        'tsmiVolts
        '
        Me.tsmiVolts.Name = "tsmiVolts"
        Me.tsmiVolts.Size = New System.Drawing.Size(132, 22)
        Me.tsmiVolts.Text = "Volts"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(129, 6)
        '
        'tsmidbRelative
        '
        Me.tsmidbRelative.Name = "tsmidbRelative"
        Me.tsmidbRelative.Size = New System.Drawing.Size(132, 22)
        Me.tsmidbRelative.Text = "dB Relative"
        '
        'slFreq
        '
        Me.slFreq.Cursor = System.Windows.Forms.Cursors.Hand
        Me.slFreq.GaugeColor = System.Drawing.Color.Black
        Me.slFreq.Location = New System.Drawing.Point(12, 191)
        Me.slFreq.LowerNeedleWarningValue = 0.01R
        Me.slFreq.MajorTick = 1.0R
        Me.slFreq.Max = 10.0R
        Me.slFreq.Min = 0.0R
        Me.slFreq.Name = "slFreq"
        Me.slFreq.NeedelWarningColor = System.Drawing.Color.Red
        Me.slFreq.NeedleColor = System.Drawing.Color.Blue
        Me.slFreq.ShowFirstMajorTickMark = True
        Me.slFreq.ShowFirstMinorTickMark = True
        Me.slFreq.ShowLastMajorTickMark = True
        Me.slFreq.ShowLastMinorTickMark = True
        Me.slFreq.ShowMajorTicks = True
        Me.slFreq.ShowMinorTicks = True
        Me.slFreq.Size = New System.Drawing.Size(557, 48)
        Me.slFreq.TabIndex = 13
        Me.slFreq.UnitsString = "GHz"
        Me.slFreq.UpperNeedleWarningValue = 8.0R
        Me.slFreq.Value = 1.0R
        '
        'mdsAvg
        '
        Me.mdsAvg.DisplayText = "Avg ---.--- dBM"
        Me.mdsAvg.ForeColor = System.Drawing.Color.White
        Me.mdsAvg.Length = 16
        Me.mdsAvg.Location = New System.Drawing.Point(581, 61)
        Me.mdsAvg.Name = "mdsAvg"
        Me.mdsAvg.Size = New System.Drawing.Size(278, 24)
        Me.mdsAvg.TabIndex = 26
        '
        'mdsCrF
        '
        Me.mdsCrF.DisplayText = "CrF ---.--- dB"
        Me.mdsCrF.ForeColor = System.Drawing.Color.White
        Me.mdsCrF.Length = 16
        Me.mdsCrF.Location = New System.Drawing.Point(581, 90)
        Me.mdsCrF.Name = "mdsCrF"
        Me.mdsCrF.Size = New System.Drawing.Size(278, 24)
        Me.mdsCrF.TabIndex = 25
        '
        'mdsPk
        '
        Me.mdsPk.DisplayText = "Pk  ---.--- dBM"
        Me.mdsPk.ForeColor = System.Drawing.Color.White
        Me.mdsPk.Length = 16
        Me.mdsPk.Location = New System.Drawing.Point(581, 32)
        Me.mdsPk.Name = "mdsPk"
        Me.mdsPk.Size = New System.Drawing.Size(278, 24)
        Me.mdsPk.TabIndex = 24
        '
        'mdsDC
        '
        Me.mdsDC.DisplayText = "DC   --.--- %"
        Me.mdsDC.ForeColor = System.Drawing.Color.White
        Me.mdsDC.Length = 16
        Me.mdsDC.Location = New System.Drawing.Point(581, 3)
        Me.mdsDC.Name = "mdsDC"
        Me.mdsDC.Size = New System.Drawing.Size(278, 24)
        Me.mdsDC.TabIndex = 23
        '
        'mdsFail
        '
        Me.mdsFail.BackColor = System.Drawing.Color.DarkGreen
        Me.mdsFail.DisplayText = " Off"
        Me.mdsFail.ForeColor = System.Drawing.Color.Black
        Me.mdsFail.Length = 4
        Me.mdsFail.Location = New System.Drawing.Point(3, 55)
        Me.mdsFail.Name = "mdsFail"
        Me.mdsFail.Size = New System.Drawing.Size(42, 14)
        Me.mdsFail.TabIndex = 22
        '
        'mdsPass
        '
        Me.mdsPass.BackColor = System.Drawing.Color.Lime
        Me.mdsPass.DisplayText = "Pass"
        Me.mdsPass.ForeColor = System.Drawing.Color.Black
        Me.mdsPass.Length = 4
        Me.mdsPass.Location = New System.Drawing.Point(3, 37)
        Me.mdsPass.Name = "mdsPass"
        Me.mdsPass.Size = New System.Drawing.Size(42, 14)
        Me.mdsPass.TabIndex = 21
        '
        'mdsMeasTick
        '
        Me.mdsMeasTick.BackColor = System.Drawing.Color.Black
        Me.mdsMeasTick.DisplayText = "\ "
        Me.mdsMeasTick.ForeColor = System.Drawing.Color.White
        Me.mdsMeasTick.Length = 2
        Me.mdsMeasTick.Location = New System.Drawing.Point(3, 3)
        Me.mdsMeasTick.Name = "mdsMeasTick"
        Me.mdsMeasTick.Size = New System.Drawing.Size(42, 27)
        Me.mdsMeasTick.TabIndex = 20
        '
        'mdsOptionalInd
        '
        Me.mdsOptionalInd.DisplayText = "REF OFS RSP DC "
        Me.mdsOptionalInd.ForeColor = System.Drawing.Color.White
        Me.mdsOptionalInd.Length = 32
        Me.mdsOptionalInd.Location = New System.Drawing.Point(3, 91)
        Me.mdsOptionalInd.Name = "mdsOptionalInd"
        Me.mdsOptionalInd.Size = New System.Drawing.Size(343, 15)
        Me.mdsOptionalInd.TabIndex = 19
        '
        'mdsDisplayFreq
        '
        Me.mdsDisplayFreq.DisplayText = " 1.000 GHz"
        Me.mdsDisplayFreq.ForeColor = System.Drawing.Color.White
        Me.mdsDisplayFreq.Length = 10
        Me.mdsDisplayFreq.Location = New System.Drawing.Point(376, 81)
        Me.mdsDisplayFreq.Name = "mdsDisplayFreq"
        Me.mdsDisplayFreq.Size = New System.Drawing.Size(182, 25)
        Me.mdsDisplayFreq.TabIndex = 18
        '
        'mdsDisplayPwr
        '
        Me.mdsDisplayPwr.DisplayText = " ---.---- dBm"
        Me.mdsDisplayPwr.ForeColor = System.Drawing.Color.White
        Me.mdsDisplayPwr.Length = 13
        Me.mdsDisplayPwr.Location = New System.Drawing.Point(59, 3)
        Me.mdsDisplayPwr.Name = "mdsDisplayPwr"
        Me.mdsDisplayPwr.Size = New System.Drawing.Size(499, 52)
        Me.mdsDisplayPwr.TabIndex = 13
        '
        'lgAnalog
        '
        Me.lgAnalog.AutoArrange = True
        Me.lgAnalog.BackColor = System.Drawing.Color.White
        Me.lgAnalog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lgAnalog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lgAnalog.EndSpacing = 0.05R
        Me.lgAnalog.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lgAnalog.Location = New System.Drawing.Point(0, 0)
        Me.lgAnalog.MajorTickInterval = 10.0R
        Me.lgAnalog.MajorTickLength = 0.5R
        Me.lgAnalog.MajorTickVisible = True
        Me.lgAnalog.MajorTickWidth = 2
        Me.lgAnalog.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.lgAnalog.MaxValue = 23.0R
        Me.lgAnalog.MeterAutoRange = True
        Me.lgAnalog.MinorTickIntervals = 10.0R
        Me.lgAnalog.MinorTickLength = 0.4R
        Me.lgAnalog.MinorTicksVisible = True
        Me.lgAnalog.MinorTickWidth = 1
        Me.lgAnalog.MinValue = -80.0R
        Me.lgAnalog.Name = "lgAnalog"
        Me.lgAnalog.NeedleColor = System.Drawing.Color.Red
        Me.lgAnalog.NeedleLength = 0.6R
        Me.lgAnalog.NeedleWidth = 2
        Me.lgAnalog.NotationFontColor = System.Drawing.Color.Black
        Me.lgAnalog.NotationOn = True
        Me.lgAnalog.NotationTitle = "Northwind Instruments Co."
        Me.lgAnalog.NotationTitlePrefix = "                     "
        Me.lgAnalog.NotationUnitPrefix = ""
        Me.lgAnalog.NotationUnits = "dBm"
        Me.lgAnalog.NumericFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lgAnalog.NumericFormat = "####0.###"
        Me.lgAnalog.NumericTextOn = True
        Me.lgAnalog.RefreshHoldOff = False
        Me.lgAnalog.ScaleColor = System.Drawing.Color.Black
        Me.lgAnalog.Size = New System.Drawing.Size(884, 110)
        Me.lgAnalog.TabIndex = 2
        Me.lgAnalog.TextColor = System.Drawing.Color.Black
        Me.lgAnalog.TickTextGap = 1
        Me.lgAnalog.Value = 0.0R
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 379)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.spcMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(200, 139)
        Me.Name = "frmMain"
        Me.Text = "LB479A Northwind Instruments Co."
        Me.spcMain.Panel1.ResumeLayout(False)
        Me.spcMain.Panel2.ResumeLayout(False)
        CType(Me.spcMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcMain.ResumeLayout(False)
        Me.pnlDisplay.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.cmsPwrUnits.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
