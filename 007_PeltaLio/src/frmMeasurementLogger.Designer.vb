Partial Class frmMeasurementLogger
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMeasurementLogger))
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.lvMeas = New System.Windows.Forms.ListView()
        Me.colIdx = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFreq = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colVSWR = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.volRtnLoss = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colRho = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMeasSensor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMeasValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colReferenceSensor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colReferenceValue = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colCorrection = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tmrBuff = New System.Windows.Forms.Timer(Me.components)
        Me.cmdMeas = New System.Windows.Forms.Button()
        Me.cmdSetFreq = New System.Windows.Forms.Button()
        Me.udFreqGHz = New System.Windows.Forms.NumericUpDown()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdLoadCorrectionDataFromFile = New System.Windows.Forms.Button()
        Me.cmdSaveCorrectionDataToFile = New System.Windows.Forms.Button()
        Me.cmdCalibrationListInsert = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.tabScalarMeasurements = New System.Windows.Forms.TabControl()
        Me.tabMeasurements = New System.Windows.Forms.TabPage()
        Me.cboAutoMeasSource = New System.Windows.Forms.ComboBox()
        Me.cmdRemeasPt = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CopyToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.mnuIdx = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFreqGHz = New System.Windows.Forms.ToolStripMenuItem()
        Me.VSWRGainLossToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturnLossToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RhoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeasSensor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMeasValue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefSensor = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefValue = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCorrdB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdAutoMeas = New System.Windows.Forms.Button()
        Me.chkEnableCalCorr = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabCalibration = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cmdAddCalibration = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.udCorrStartFreq = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.udCorrStopFreq = New System.Windows.Forms.NumericUpDown()
        Me.udCorrStepFreq = New System.Windows.Forms.NumericUpDown()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCopyCalDataFileAndPath = New System.Windows.Forms.Button()
        Me.txtCalData = New System.Windows.Forms.TextBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.tsCmdSaveCalToFile = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsCmdDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnCopy = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkAverageOfShortOpen = New System.Windows.Forms.CheckBox()
        Me.cmdCalSelected = New System.Windows.Forms.Button()
        Me.cmdCalAll = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lvCal = New System.Windows.Forms.ListView()
        Me.colDummy = New System.Windows.Forms.ColumnHeader()
        Me.colFrequency = New System.Windows.Forms.ColumnHeader()
        Me.colCorr = New System.Windows.Forms.ColumnHeader()
        Me.tabFreqLists = New System.Windows.Forms.TabPage()
        Me.btnCopyFreqListPathAndFIle = New System.Windows.Forms.Button()
        Me.lblFreqListFileaName = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lblPtCnt = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lstFreqList = New System.Windows.Forms.ListBox()
        Me.cmdLoadFreqList = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblStartStopStepPtCnt = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.udStartFreq = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.udStopFreq = New System.Windows.Forms.NumericUpDown()
        Me.udStepFreq = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SaveFileDialogMeas = New System.Windows.Forms.SaveFileDialog()
        Me.SaveFileDialogCal = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialogCal = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrCalibrationMeasurements = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslMeasureSensor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslReferenceSensor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblPauseResumeSupport = New System.Windows.Forms.Label()
        Me.tmrAutoMeasurements = New System.Windows.Forms.Timer(Me.components)
        Me.tmrClearingMeasurements = New System.Windows.Forms.Timer(Me.components)
        Me.dlgOpenFreqList = New System.Windows.Forms.OpenFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.udFreqGHz, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabScalarMeasurements.SuspendLayout()
        Me.tabMeasurements.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tabCalibration.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.udCorrStartFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udCorrStopFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udCorrStepFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabFreqLists.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.udStartFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udStopFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udStepFreq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPause
        '
        Me.cmdPause.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPause.Location = New System.Drawing.Point(853, 479)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(79, 23)
        Me.cmdPause.TabIndex = 8
        Me.cmdPause.Tag = "Resume"
        Me.cmdPause.Text = PAUSE_STRING
        Me.ToolTip1.SetToolTip(Me.cmdPause, "All measurements are being logged. Click pause to discontinue logging" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cmdPause.UseVisualStyleBackColor = True
        '
        'lvMeas
        '
        Me.lvMeas.AllowColumnReorder = True
        Me.lvMeas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvMeas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colIdx, Me.colFreq, Me.colVSWR, Me.volRtnLoss, Me.colRho, Me.colMeasSensor, Me.colMeasValue, Me.colReferenceSensor, Me.colReferenceValue, Me.colCorrection, Me.colDate, Me.colTime})
        Me.lvMeas.FullRowSelect = True
        Me.lvMeas.HideSelection = False
        Me.lvMeas.Location = New System.Drawing.Point(15, 32)
        Me.lvMeas.Name = "lvMeas"
        Me.lvMeas.Size = New System.Drawing.Size(917, 415)
        Me.lvMeas.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvMeas.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.lvMeas, "Copy (ctrl-C), select all (ctrl-A),save to file (ctrl-S) and Del keys are active" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.lvMeas.UseCompatibleStateImageBehavior = False
        Me.lvMeas.View = System.Windows.Forms.View.Details
        '
        'colIdx
        '
        Me.colIdx.Tag = "60"
        Me.colIdx.Text = "Idx"
        '
        'colFreq
        '
        Me.colFreq.Tag = "75"
        Me.colFreq.Text = "Freq (GHz)"
        Me.colFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colFreq.Width = 75
        '
        'colVSWR
        '
        Me.colVSWR.Tag = "75"
        Me.colVSWR.Text = "VSWR"
        Me.colVSWR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colVSWR.Width = 75
        '
        'volRtnLoss
        '
        Me.volRtnLoss.Tag = "75"
        Me.volRtnLoss.Text = "Return Loss"
        Me.volRtnLoss.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.volRtnLoss.Width = 75
        '
        'colRho
        '
        Me.colRho.Tag = "75"
        Me.colRho.Text = "ρ"
        Me.colRho.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colRho.Width = 75
        '
        'colMeasSensor
        '
        Me.colMeasSensor.Tag = "75"
        Me.colMeasSensor.Text = "Meas Sensor"
        Me.colMeasSensor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMeasSensor.Width = 75
        '
        'colMeasValue
        '
        Me.colMeasValue.Tag = "75"
        Me.colMeasValue.Text = "Meas Value"
        Me.colMeasValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMeasValue.Width = 75
        '
        'colReferenceSensor
        '
        Me.colReferenceSensor.Tag = "75"
        Me.colReferenceSensor.Text = "Ref Sensor"
        Me.colReferenceSensor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colReferenceSensor.Width = 75
        '
        'colReferenceValue
        '
        Me.colReferenceValue.Tag = "75"
        Me.colReferenceValue.Text = "Ref Value"
        Me.colReferenceValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colReferenceValue.Width = 75
        '
        'colCorrection
        '
        Me.colCorrection.Tag = "75"
        Me.colCorrection.Text = "Corr (dB)"
        Me.colCorrection.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCorrection.Width = 75
        '
        'colDate
        '
        Me.colDate.Tag = "91"
        Me.colDate.Text = "Date"
        Me.colDate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colDate.Width = 91
        '
        'colTime
        '
        Me.colTime.Tag = "81"
        Me.colTime.Text = "Time"
        Me.colTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTime.Width = 81
        '
        'tmrBuff
        '
        Me.tmrBuff.Enabled = True
        Me.tmrBuff.Interval = 500
        '
        'cmdMeas
        '
        Me.cmdMeas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMeas.Enabled = False
        Me.cmdMeas.Location = New System.Drawing.Point(621, 480)
        Me.cmdMeas.Name = "cmdMeas"
        Me.cmdMeas.Size = New System.Drawing.Size(79, 23)
        Me.cmdMeas.TabIndex = 5
        Me.cmdMeas.Tag = "Meas"
        Me.cmdMeas.Text = "Meas"
        Me.ToolTip1.SetToolTip(Me.cmdMeas, "Measures at the indicated frequency")
        Me.cmdMeas.UseVisualStyleBackColor = True
        '
        'cmdSetFreq
        '
        Me.cmdSetFreq.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetFreq.Enabled = False
        Me.cmdSetFreq.Location = New System.Drawing.Point(149, 465)
        Me.cmdSetFreq.Name = "cmdSetFreq"
        Me.cmdSetFreq.Size = New System.Drawing.Size(77, 23)
        Me.cmdSetFreq.TabIndex = 20
        Me.cmdSetFreq.Tag = ""
        Me.cmdSetFreq.Text = "Set Freq"
        Me.ToolTip1.SetToolTip(Me.cmdSetFreq, "Enabled only if measurement and reference sensors are in single trigger")
        Me.cmdSetFreq.UseVisualStyleBackColor = True
        Me.cmdSetFreq.Visible = False
        '
        'udFreqGHz
        '
        Me.udFreqGHz.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.udFreqGHz.DecimalPlaces = 6
        Me.udFreqGHz.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.udFreqGHz.Location = New System.Drawing.Point(705, 481)
        Me.udFreqGHz.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.udFreqGHz.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.udFreqGHz.Name = "udFreqGHz"
        Me.udFreqGHz.Size = New System.Drawing.Size(78, 20)
        Me.udFreqGHz.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.udFreqGHz, "Enabled only if measurement and reference sensors are in single trigger")
        Me.udFreqGHz.Value = New Decimal(New Integer() {10, 0, 0, 65536})
        '
        'cmdLoadCorrectionDataFromFile
        '
        Me.cmdLoadCorrectionDataFromFile.Location = New System.Drawing.Point(16, 19)
        Me.cmdLoadCorrectionDataFromFile.Name = "cmdLoadCorrectionDataFromFile"
        Me.cmdLoadCorrectionDataFromFile.Size = New System.Drawing.Size(155, 23)
        Me.cmdLoadCorrectionDataFromFile.TabIndex = 0
        Me.cmdLoadCorrectionDataFromFile.Text = "Load calibration..."
        Me.ToolTip1.SetToolTip(Me.cmdLoadCorrectionDataFromFile, "Load correction data from comma or tab separated text file")
        Me.cmdLoadCorrectionDataFromFile.UseVisualStyleBackColor = True
        '
        'cmdSaveCorrectionDataToFile
        '
        Me.cmdSaveCorrectionDataToFile.Location = New System.Drawing.Point(183, 19)
        Me.cmdSaveCorrectionDataToFile.Name = "cmdSaveCorrectionDataToFile"
        Me.cmdSaveCorrectionDataToFile.Size = New System.Drawing.Size(155, 23)
        Me.cmdSaveCorrectionDataToFile.TabIndex = 1
        Me.cmdSaveCorrectionDataToFile.Text = "Save calibration..."
        Me.ToolTip1.SetToolTip(Me.cmdSaveCorrectionDataToFile, "Save current correction data to comma separated text file")
        Me.cmdSaveCorrectionDataToFile.UseVisualStyleBackColor = True
        '
        'cmdCalibrationListInsert
        '
        Me.cmdCalibrationListInsert.Location = New System.Drawing.Point(16, 19)
        Me.cmdCalibrationListInsert.Name = "cmdCalibrationListInsert"
        Me.cmdCalibrationListInsert.Size = New System.Drawing.Size(59, 23)
        Me.cmdCalibrationListInsert.TabIndex = 0
        Me.cmdCalibrationListInsert.Text = "Insert"
        Me.ToolTip1.SetToolTip(Me.cmdCalibrationListInsert, "Insert new row")
        Me.cmdCalibrationListInsert.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(81, 19)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(59, 23)
        Me.cmdDelete.TabIndex = 1
        Me.cmdDelete.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.cmdDelete, "Delete selected row")
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'tabScalarMeasurements
        '
        Me.tabScalarMeasurements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabScalarMeasurements.Controls.Add(Me.tabMeasurements)
        Me.tabScalarMeasurements.Controls.Add(Me.tabCalibration)
        Me.tabScalarMeasurements.Controls.Add(Me.tabFreqLists)
        Me.tabScalarMeasurements.Location = New System.Drawing.Point(12, 12)
        Me.tabScalarMeasurements.Name = "tabScalarMeasurements"
        Me.tabScalarMeasurements.SelectedIndex = 0
        Me.tabScalarMeasurements.Size = New System.Drawing.Size(946, 535)
        Me.tabScalarMeasurements.TabIndex = 0
        Me.tabScalarMeasurements.Tag = "ScalarMeasRun"
        Me.ToolTip1.SetToolTip(Me.tabScalarMeasurements, "Copy (ctrl-C), save to file (ctrl-S) and Del keys are active")
        '
        'tabMeasurements
        '
        Me.tabMeasurements.Controls.Add(Me.cboAutoMeasSource)
        Me.tabMeasurements.Controls.Add(Me.cmdRemeasPt)
        Me.tabMeasurements.Controls.Add(Me.ToolStrip1)
        Me.tabMeasurements.Controls.Add(Me.cmdAutoMeas)
        Me.tabMeasurements.Controls.Add(Me.chkEnableCalCorr)
        Me.tabMeasurements.Controls.Add(Me.lvMeas)
        Me.tabMeasurements.Controls.Add(Me.Label1)
        Me.tabMeasurements.Controls.Add(Me.cmdPause)
        Me.tabMeasurements.Controls.Add(Me.udFreqGHz)
        Me.tabMeasurements.Controls.Add(Me.cmdMeas)
        Me.tabMeasurements.Controls.Add(Me.cmdSetFreq)
        Me.tabMeasurements.Location = New System.Drawing.Point(4, 22)
        Me.tabMeasurements.Name = "tabMeasurements"
        Me.tabMeasurements.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMeasurements.Size = New System.Drawing.Size(938, 509)
        Me.tabMeasurements.TabIndex = 0
        Me.tabMeasurements.Text = "Measurements"
        Me.tabMeasurements.UseVisualStyleBackColor = True
        '
        'cboAutoMeasSource
        '
        Me.cboAutoMeasSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAutoMeasSource.FormattingEnabled = True
        Me.cboAutoMeasSource.Items.AddRange(New Object() {"Calibration Points", "Start/Stop/Step", "Custom List (from File)"})
        Me.cboAutoMeasSource.Location = New System.Drawing.Point(705, 454)
        Me.cboAutoMeasSource.Name = "cboAutoMeasSource"
        Me.cboAutoMeasSource.Size = New System.Drawing.Size(143, 21)
        Me.cboAutoMeasSource.TabIndex = 3
        '
        'cmdRemeasPt
        '
        Me.cmdRemeasPt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRemeasPt.Location = New System.Drawing.Point(853, 453)
        Me.cmdRemeasPt.Name = "cmdRemeasPt"
        Me.cmdRemeasPt.Size = New System.Drawing.Size(79, 23)
        Me.cmdRemeasPt.TabIndex = 4
        Me.cmdRemeasPt.Tag = "Meas"
        Me.cmdRemeasPt.Text = "Remeas..."
        Me.ToolTip1.SetToolTip(Me.cmdRemeasPt, "Remeasures the selected point in the list")
        Me.cmdRemeasPt.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToolStripButton, Me.toolStripSeparator, Me.DeleteToolStripButton, Me.CopyToolStripButton, Me.ToolStripSeparator3, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(932, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "|"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveToolStripButton.Image = CType(resources.GetObject("SaveToolStripButton.Image"), System.Drawing.Image)
        Me.SaveToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        Me.SaveToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.SaveToolStripButton.Text = "&Save"
        '
        'toolStripSeparator
        '
        Me.toolStripSeparator.Name = "toolStripSeparator"
        Me.toolStripSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'DeleteToolStripButton
        '
        Me.DeleteToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DeleteToolStripButton.Image = CType(resources.GetObject("DeleteToolStripButton.Image"), System.Drawing.Image)
        Me.DeleteToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteToolStripButton.Name = "DeleteToolStripButton"
        Me.DeleteToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.DeleteToolStripButton.Text = "Delete"
        '
        'CopyToolStripButton
        '
        Me.CopyToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CopyToolStripButton.Image = CType(resources.GetObject("CopyToolStripButton.Image"), System.Drawing.Image)
        Me.CopyToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyToolStripButton.Name = "CopyToolStripButton"
        Me.CopyToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.CopyToolStripButton.Text = "&Copy"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuIdx, Me.mnuFreqGHz, Me.VSWRGainLossToolStripMenuItem, Me.ReturnLossToolStripMenuItem, Me.RhoToolStripMenuItem, Me.mnuMeasSensor, Me.mnuMeasValue, Me.mnuRefSensor, Me.mnuRefValue, Me.mnuCorrdB, Me.mnuDate, Me.mnuTime})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(95, 22)
        Me.ToolStripDropDownButton1.Text = "Data Columns"
        Me.ToolStripDropDownButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.ToolStripDropDownButton1.ToolTipText = "Data Columns"
        '
        'mnuIdx
        '
        Me.mnuIdx.Checked = True
        Me.mnuIdx.CheckOnClick = True
        Me.mnuIdx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuIdx.Name = "mnuIdx"
        Me.mnuIdx.Size = New System.Drawing.Size(155, 22)
        Me.mnuIdx.Tag = "0"
        Me.mnuIdx.Text = "Idx"
        '
        'mnuFreqGHz
        '
        Me.mnuFreqGHz.Checked = True
        Me.mnuFreqGHz.CheckOnClick = True
        Me.mnuFreqGHz.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuFreqGHz.Name = "mnuFreqGHz"
        Me.mnuFreqGHz.Size = New System.Drawing.Size(155, 22)
        Me.mnuFreqGHz.Tag = "1"
        Me.mnuFreqGHz.Text = "Freq (GHz)"
        '
        'VSWRGainLossToolStripMenuItem
        '
        Me.VSWRGainLossToolStripMenuItem.Checked = True
        Me.VSWRGainLossToolStripMenuItem.CheckOnClick = True
        Me.VSWRGainLossToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VSWRGainLossToolStripMenuItem.Name = "VSWRGainLossToolStripMenuItem"
        Me.VSWRGainLossToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.VSWRGainLossToolStripMenuItem.Tag = "2"
        Me.VSWRGainLossToolStripMenuItem.Text = "VSWR"
        '
        'ReturnLossToolStripMenuItem
        '
        Me.ReturnLossToolStripMenuItem.Checked = True
        Me.ReturnLossToolStripMenuItem.CheckOnClick = True
        Me.ReturnLossToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReturnLossToolStripMenuItem.Name = "ReturnLossToolStripMenuItem"
        Me.ReturnLossToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.ReturnLossToolStripMenuItem.Tag = "3"
        Me.ReturnLossToolStripMenuItem.Text = "Return Loss"
        '
        'RhoToolStripMenuItem
        '
        Me.RhoToolStripMenuItem.Checked = True
        Me.RhoToolStripMenuItem.CheckOnClick = True
        Me.RhoToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RhoToolStripMenuItem.Name = "RhoToolStripMenuItem"
        Me.RhoToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.RhoToolStripMenuItem.Tag = "4"
        Me.RhoToolStripMenuItem.Text = "ρ (Rho)"
        '
        'mnuMeasSensor
        '
        Me.mnuMeasSensor.Checked = True
        Me.mnuMeasSensor.CheckOnClick = True
        Me.mnuMeasSensor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMeasSensor.Name = "mnuMeasSensor"
        Me.mnuMeasSensor.Size = New System.Drawing.Size(155, 22)
        Me.mnuMeasSensor.Tag = "5"
        Me.mnuMeasSensor.Text = "Meas Sensor"
        '
        'mnuMeasValue
        '
        Me.mnuMeasValue.Checked = True
        Me.mnuMeasValue.CheckOnClick = True
        Me.mnuMeasValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuMeasValue.Name = "mnuMeasValue"
        Me.mnuMeasValue.Size = New System.Drawing.Size(155, 22)
        Me.mnuMeasValue.Tag = "6"
        Me.mnuMeasValue.Text = "Meas Value"
        '
        'mnuRefSensor
        '
        Me.mnuRefSensor.Checked = True
        Me.mnuRefSensor.CheckOnClick = True
        Me.mnuRefSensor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuRefSensor.Name = "mnuRefSensor"
        Me.mnuRefSensor.Size = New System.Drawing.Size(155, 22)
        Me.mnuRefSensor.Tag = "7"
        Me.mnuRefSensor.Text = "Ref Sensor"
        '
        'mnuRefValue
        '
        Me.mnuRefValue.Checked = True
        Me.mnuRefValue.CheckOnClick = True
        Me.mnuRefValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuRefValue.Name = "mnuRefValue"
        Me.mnuRefValue.Size = New System.Drawing.Size(155, 22)
        Me.mnuRefValue.Tag = "8"
        Me.mnuRefValue.Text = "Ref Value"
        '
        'mnuCorrdB
        '
        Me.mnuCorrdB.Checked = True
        Me.mnuCorrdB.CheckOnClick = True
        Me.mnuCorrdB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuCorrdB.Name = "mnuCorrdB"
        Me.mnuCorrdB.Size = New System.Drawing.Size(155, 22)
        Me.mnuCorrdB.Tag = "9"
        Me.mnuCorrdB.Text = "Correction (dB)"
        '
        'mnuDate
        '
        Me.mnuDate.CheckOnClick = True
        Me.mnuDate.Name = "mnuDate"
        Me.mnuDate.Size = New System.Drawing.Size(155, 22)
        Me.mnuDate.Tag = "10"
        Me.mnuDate.Text = "Date "
        '
        'mnuTime
        '
        Me.mnuTime.CheckOnClick = True
        Me.mnuTime.Name = "mnuTime"
        Me.mnuTime.Size = New System.Drawing.Size(155, 22)
        Me.mnuTime.Tag = "11"
        Me.mnuTime.Text = "Time"
        Me.mnuTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.mnuTime.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'cmdAutoMeas
        '
        Me.cmdAutoMeas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAutoMeas.Location = New System.Drawing.Point(621, 453)
        Me.cmdAutoMeas.Name = "cmdAutoMeas"
        Me.cmdAutoMeas.Size = New System.Drawing.Size(79, 23)
        Me.cmdAutoMeas.TabIndex = 2
        Me.cmdAutoMeas.Tag = "Meas"
        Me.cmdAutoMeas.Text = "Auto Meas..."
        Me.ToolTip1.SetToolTip(Me.cmdAutoMeas, "Measures selected set of frequency points" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.cmdAutoMeas.UseVisualStyleBackColor = True
        '
        'chkEnableCalCorr
        '
        Me.chkEnableCalCorr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkEnableCalCorr.AutoSize = True
        Me.chkEnableCalCorr.Location = New System.Drawing.Point(32, 469)
        Me.chkEnableCalCorr.Name = "chkEnableCalCorr"
        Me.chkEnableCalCorr.Size = New System.Drawing.Size(111, 17)
        Me.chkEnableCalCorr.TabIndex = 23
        Me.chkEnableCalCorr.Text = "Enable Calibration"
        Me.chkEnableCalCorr.UseVisualStyleBackColor = True
        Me.chkEnableCalCorr.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(787, 485)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "GHz"
        '
        'tabCalibration
        '
        Me.tabCalibration.Controls.Add(Me.GroupBox7)
        Me.tabCalibration.Controls.Add(Me.GroupBox3)
        Me.tabCalibration.Controls.Add(Me.ToolStrip2)
        Me.tabCalibration.Controls.Add(Me.GroupBox2)
        Me.tabCalibration.Controls.Add(Me.GroupBox1)
        Me.tabCalibration.Controls.Add(Me.lvCal)
        Me.tabCalibration.Location = New System.Drawing.Point(4, 22)
        Me.tabCalibration.Name = "tabCalibration"
        Me.tabCalibration.Padding = New System.Windows.Forms.Padding(3)
        Me.tabCalibration.Size = New System.Drawing.Size(938, 509)
        Me.tabCalibration.TabIndex = 1
        Me.tabCalibration.Text = "Calibration"
        Me.tabCalibration.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdAddCalibration)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.udCorrStartFreq)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.udCorrStopFreq)
        Me.GroupBox7.Controls.Add(Me.udCorrStepFreq)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.Label19)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Location = New System.Drawing.Point(322, 102)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(371, 106)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Add Multiple Calibration Points"
        '
        'cmdAddCalibration
        '
        Me.cmdAddCalibration.Location = New System.Drawing.Point(250, 74)
        Me.cmdAddCalibration.Name = "cmdAddCalibration"
        Me.cmdAddCalibration.Size = New System.Drawing.Size(59, 23)
        Me.cmdAddCalibration.TabIndex = 9
        Me.cmdAddCalibration.Text = "Add Points"
        Me.ToolTip1.SetToolTip(Me.cmdAddCalibration, "Add equally spaced points")
        Me.cmdAddCalibration.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 30)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(59, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Start (GHz)"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(229, 30)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(59, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Step (GHz)"
        '
        'udCorrStartFreq
        '
        Me.udCorrStartFreq.DecimalPlaces = 6
        Me.udCorrStartFreq.Increment = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.udCorrStartFreq.Location = New System.Drawing.Point(16, 46)
        Me.udCorrStartFreq.Name = "udCorrStartFreq"
        Me.udCorrStartFreq.Size = New System.Drawing.Size(76, 20)
        Me.udCorrStartFreq.TabIndex = 3
        Me.udCorrStartFreq.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(121, 30)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(59, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Stop (GHz)"
        '
        'udCorrStopFreq
        '
        Me.udCorrStopFreq.DecimalPlaces = 6
        Me.udCorrStopFreq.Increment = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.udCorrStopFreq.Location = New System.Drawing.Point(124, 46)
        Me.udCorrStopFreq.Name = "udCorrStopFreq"
        Me.udCorrStopFreq.Size = New System.Drawing.Size(76, 20)
        Me.udCorrStopFreq.TabIndex = 5
        Me.udCorrStopFreq.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'udCorrStepFreq
        '
        Me.udCorrStepFreq.DecimalPlaces = 6
        Me.udCorrStepFreq.Increment = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.udCorrStepFreq.Location = New System.Drawing.Point(232, 46)
        Me.udCorrStepFreq.Name = "udCorrStepFreq"
        Me.udCorrStepFreq.Size = New System.Drawing.Size(76, 20)
        Me.udCorrStepFreq.TabIndex = 7
        Me.udCorrStepFreq.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(311, 50)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(28, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "GHz"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(93, 50)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(28, 13)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "GHz"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(201, 50)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(28, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "GHz"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdLoadCorrectionDataFromFile)
        Me.GroupBox3.Controls.Add(Me.btnCopyCalDataFileAndPath)
        Me.GroupBox3.Controls.Add(Me.cmdSaveCorrectionDataToFile)
        Me.GroupBox3.Controls.Add(Me.txtCalData)
        Me.GroupBox3.Location = New System.Drawing.Point(322, 293)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(371, 79)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Calibration Data"
        '
        'btnCopyCalDataFileAndPath
        '
        Me.btnCopyCalDataFileAndPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyCalDataFileAndPath.AutoSize = True
        Me.btnCopyCalDataFileAndPath.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCopyCalDataFileAndPath.BackgroundImage = My.Resources.Resources.COPY
        Me.btnCopyCalDataFileAndPath.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCopyCalDataFileAndPath.FlatAppearance.BorderSize = 0
        Me.btnCopyCalDataFileAndPath.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyCalDataFileAndPath.Image = My.Resources.Resources.COPY
        Me.btnCopyCalDataFileAndPath.Location = New System.Drawing.Point(343, 48)
        Me.btnCopyCalDataFileAndPath.Name = "btnCopyCalDataFileAndPath"
        Me.btnCopyCalDataFileAndPath.Size = New System.Drawing.Size(22, 21)
        Me.btnCopyCalDataFileAndPath.TabIndex = 3
        Me.btnCopyCalDataFileAndPath.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCopyCalDataFileAndPath.UseVisualStyleBackColor = True
        '
        'txtCalData
        '
        Me.txtCalData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCalData.Location = New System.Drawing.Point(16, 48)
        Me.txtCalData.Name = "txtCalData"
        Me.txtCalData.ReadOnly = True
        Me.txtCalData.Size = New System.Drawing.Size(321, 20)
        Me.txtCalData.TabIndex = 2
        Me.txtCalData.Text = HELP_CAL_DATA_NOT_LOADED
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripButton, Me.tsCmdSaveCalToFile, Me.ToolStripSeparator2, Me.tsCmdDelete, Me.tsBtnCopy})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(932, 25)
        Me.ToolStrip2.Stretch = True
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenToolStripButton.Image = CType(resources.GetObject("OpenToolStripButton.Image"), System.Drawing.Image)
        Me.OpenToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        Me.OpenToolStripButton.Size = New System.Drawing.Size(23, 22)
        Me.OpenToolStripButton.Text = "&Open"
        '
        'tsCmdSaveCalToFile
        '
        Me.tsCmdSaveCalToFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCmdSaveCalToFile.Image = CType(resources.GetObject("tsCmdSaveCalToFile.Image"), System.Drawing.Image)
        Me.tsCmdSaveCalToFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCmdSaveCalToFile.Name = "tsCmdSaveCalToFile"
        Me.tsCmdSaveCalToFile.Size = New System.Drawing.Size(23, 22)
        Me.tsCmdSaveCalToFile.Text = "&Save"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsCmdDelete
        '
        Me.tsCmdDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCmdDelete.Image = CType(resources.GetObject("tsCmdDelete.Image"), System.Drawing.Image)
        Me.tsCmdDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCmdDelete.Name = "tsCmdDelete"
        Me.tsCmdDelete.Size = New System.Drawing.Size(23, 22)
        Me.tsCmdDelete.Text = "C&ut"
        '
        'tsBtnCopy
        '
        Me.tsBtnCopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnCopy.Image = CType(resources.GetObject("tsBtnCopy.Image"), System.Drawing.Image)
        Me.tsBtnCopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnCopy.Name = "tsBtnCopy"
        Me.tsBtnCopy.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnCopy.Text = "&Copy"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkAverageOfShortOpen)
        Me.GroupBox2.Controls.Add(Me.cmdCalSelected)
        Me.GroupBox2.Controls.Add(Me.cmdCalAll)
        Me.GroupBox2.Location = New System.Drawing.Point(322, 214)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(371, 73)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "(Re)Measure calibration..."
        '
        'chkAverageOfShortOpen
        '
        Me.chkAverageOfShortOpen.AutoSize = True
        Me.chkAverageOfShortOpen.Location = New System.Drawing.Point(19, 48)
        Me.chkAverageOfShortOpen.Name = "chkAverageOfShortOpen"
        Me.chkAverageOfShortOpen.Size = New System.Drawing.Size(183, 17)
        Me.chkAverageOfShortOpen.TabIndex = 2
        Me.chkAverageOfShortOpen.Text = "Average 2 Runs (short and open)"
        Me.chkAverageOfShortOpen.UseVisualStyleBackColor = True
        '
        'cmdCalSelected
        '
        Me.cmdCalSelected.Location = New System.Drawing.Point(182, 19)
        Me.cmdCalSelected.Name = "cmdCalSelected"
        Me.cmdCalSelected.Size = New System.Drawing.Size(155, 23)
        Me.cmdCalSelected.TabIndex = 1
        Me.cmdCalSelected.Text = "Calibrate single point..."
        Me.cmdCalSelected.UseVisualStyleBackColor = True
        '
        'cmdCalAll
        '
        Me.cmdCalAll.Location = New System.Drawing.Point(16, 19)
        Me.cmdCalAll.Name = "cmdCalAll"
        Me.cmdCalAll.Size = New System.Drawing.Size(155, 23)
        Me.cmdCalAll.TabIndex = 0
        Me.cmdCalAll.Text = "Calibrate all points..."
        Me.cmdCalAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdDelete)
        Me.GroupBox1.Controls.Add(Me.cmdCalibrationListInsert)
        Me.GroupBox1.Location = New System.Drawing.Point(322, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(154, 55)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Edit Single Point"
        '
        'lvCal
        '
        Me.lvCal.AllowColumnReorder = True
        Me.lvCal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvCal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colDummy, Me.colFrequency, Me.colCorr})
        Me.lvCal.FullRowSelect = True
        Me.lvCal.HideSelection = False
        Me.lvCal.Location = New System.Drawing.Point(15, 41)
        Me.lvCal.MultiSelect = False
        Me.lvCal.Name = "lvCal"
        Me.lvCal.Size = New System.Drawing.Size(291, 454)
        Me.lvCal.TabIndex = 1
        Me.ToolTip2.SetToolTip(Me.lvCal, "Copy (ctrl-C), Save (ctrl-S) and Del keys function")
        Me.lvCal.UseCompatibleStateImageBehavior = False
        Me.lvCal.View = System.Windows.Forms.View.Details
        '
        'colDummy
        '
        Me.colDummy.Text = ""
        Me.colDummy.Width = 5
        '
        'colFrequency
        '
        Me.colFrequency.Text = "Freq (GHz)"
        Me.colFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colFrequency.Width = 90
        '
        'colCorr
        '
        Me.colCorr.Text = "Corr (dB)"
        Me.colCorr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCorr.Width = 90
        '
        'tabFreqLists
        '
        Me.tabFreqLists.Controls.Add(Me.btnCopyFreqListPathAndFIle)
        Me.tabFreqLists.Controls.Add(Me.lblFreqListFileaName)
        Me.tabFreqLists.Controls.Add(Me.GroupBox5)
        Me.tabFreqLists.Controls.Add(Me.GroupBox4)
        Me.tabFreqLists.Location = New System.Drawing.Point(4, 22)
        Me.tabFreqLists.Name = "tabFreqLists"
        Me.tabFreqLists.Padding = New System.Windows.Forms.Padding(3)
        Me.tabFreqLists.Size = New System.Drawing.Size(938, 509)
        Me.tabFreqLists.TabIndex = 2
        Me.tabFreqLists.Text = "Freq Lists"
        Me.tabFreqLists.UseVisualStyleBackColor = True
        '
        'btnCopyFreqListPathAndFIle
        '
        Me.btnCopyFreqListPathAndFIle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCopyFreqListPathAndFIle.AutoSize = True
        Me.btnCopyFreqListPathAndFIle.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnCopyFreqListPathAndFIle.BackgroundImage = My.Resources.Resources.COPY
        Me.btnCopyFreqListPathAndFIle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCopyFreqListPathAndFIle.FlatAppearance.BorderSize = 0
        Me.btnCopyFreqListPathAndFIle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCopyFreqListPathAndFIle.Image = My.Resources.Resources.COPY
        Me.btnCopyFreqListPathAndFIle.Location = New System.Drawing.Point(357, 469)
        Me.btnCopyFreqListPathAndFIle.Name = "btnCopyFreqListPathAndFIle"
        Me.btnCopyFreqListPathAndFIle.Size = New System.Drawing.Size(22, 21)
        Me.btnCopyFreqListPathAndFIle.TabIndex = 3
        Me.btnCopyFreqListPathAndFIle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCopyFreqListPathAndFIle.UseVisualStyleBackColor = True
        '
        'lblFreqListFileaName
        '
        Me.lblFreqListFileaName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFreqListFileaName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFreqListFileaName.Location = New System.Drawing.Point(23, 471)
        Me.lblFreqListFileaName.Name = "lblFreqListFileaName"
        Me.lblFreqListFileaName.ReadOnly = True
        Me.lblFreqListFileaName.Size = New System.Drawing.Size(328, 20)
        Me.lblFreqListFileaName.TabIndex = 2
        Me.lblFreqListFileaName.Text = "Freq List: Not Loaded"
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.lblPtCnt)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.lstFreqList)
        Me.GroupBox5.Controls.Add(Me.cmdLoadFreqList)
        Me.GroupBox5.Location = New System.Drawing.Point(23, 119)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(349, 346)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Auto Measure Frequency List (GHz)"
        '
        'lblPtCnt
        '
        Me.lblPtCnt.AutoSize = True
        Me.lblPtCnt.Location = New System.Drawing.Point(19, 63)
        Me.lblPtCnt.Name = "lblPtCnt"
        Me.lblPtCnt.Size = New System.Drawing.Size(16, 13)
        Me.lblPtCnt.TabIndex = 3
        Me.lblPtCnt.Text = "   "
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Location = New System.Drawing.Point(115, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(152, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Freq List  (GHz)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lstFreqList
        '
        Me.lstFreqList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstFreqList.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstFreqList.FormattingEnabled = True
        Me.lstFreqList.IntegralHeight = False
        Me.lstFreqList.ItemHeight = 15
        Me.lstFreqList.Location = New System.Drawing.Point(118, 38)
        Me.lstFreqList.Name = "lstFreqList"
        Me.lstFreqList.Size = New System.Drawing.Size(149, 295)
        Me.lstFreqList.Sorted = True
        Me.lstFreqList.TabIndex = 2
        '
        'cmdLoadFreqList
        '
        Me.cmdLoadFreqList.Location = New System.Drawing.Point(19, 38)
        Me.cmdLoadFreqList.Name = "cmdLoadFreqList"
        Me.cmdLoadFreqList.Size = New System.Drawing.Size(85, 23)
        Me.cmdLoadFreqList.TabIndex = 1
        Me.cmdLoadFreqList.Text = "Open Freq List"
        Me.cmdLoadFreqList.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblStartStopStepPtCnt)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.udStartFreq)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.udStopFreq)
        Me.GroupBox4.Controls.Add(Me.udStepFreq)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Location = New System.Drawing.Point(23, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(349, 93)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Auto Measure Start/Stop/Step "
        '
        'lblStartStopStepPtCnt
        '
        Me.lblStartStopStepPtCnt.AutoSize = True
        Me.lblStartStopStepPtCnt.Location = New System.Drawing.Point(19, 69)
        Me.lblStartStopStepPtCnt.Name = "lblStartStopStepPtCnt"
        Me.lblStartStopStepPtCnt.Size = New System.Drawing.Size(85, 13)
        Me.lblStartStopStepPtCnt.TabIndex = 9
        Me.lblStartStopStepPtCnt.Text = "Num Points = 11"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 30)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Start (GHz)"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(230, 30)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Step (GHz)"
        '
        'udStartFreq
        '
        Me.udStartFreq.DecimalPlaces = 6
        Me.udStartFreq.Increment = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.udStartFreq.Location = New System.Drawing.Point(19, 46)
        Me.udStartFreq.Name = "udStartFreq"
        Me.udStartFreq.Size = New System.Drawing.Size(76, 20)
        Me.udStartFreq.TabIndex = 3
        Me.udStartFreq.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(123, 30)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Stop (GHz)"
        '
        'udStopFreq
        '
        Me.udStopFreq.DecimalPlaces = 6
        Me.udStopFreq.Increment = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.udStopFreq.Location = New System.Drawing.Point(126, 46)
        Me.udStopFreq.Name = "udStopFreq"
        Me.udStopFreq.Size = New System.Drawing.Size(76, 20)
        Me.udStopFreq.TabIndex = 5
        Me.udStopFreq.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'udStepFreq
        '
        Me.udStepFreq.DecimalPlaces = 6
        Me.udStepFreq.Increment = New Decimal(New Integer() {1, 0, 0, 393216})
        Me.udStepFreq.Location = New System.Drawing.Point(233, 46)
        Me.udStepFreq.Name = "udStepFreq"
        Me.udStepFreq.Size = New System.Drawing.Size(76, 20)
        Me.udStepFreq.TabIndex = 7
        Me.udStepFreq.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(312, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "GHz"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(95, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "GHz"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(202, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(28, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "GHz"
        '
        'OpenFileDialogCal
        '
        Me.OpenFileDialogCal.FileName = "OpenFileDialog1"
        '
        'tmrCalibrationMeasurements
        '
        Me.tmrCalibrationMeasurements.Interval = 250
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslMeasureSensor, Me.tsslReferenceSensor})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 550)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(974, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslMeasureSensor
        '
        Me.tsslMeasureSensor.Name = "tsslMeasureSensor"
        Me.tsslMeasureSensor.Size = New System.Drawing.Size(129, 17)
        Me.tsslMeasureSensor.Text = "Measurement Sensor: -"
        '
        'tsslReferenceSensor
        '
        Me.tsslReferenceSensor.Name = "tsslReferenceSensor"
        Me.tsslReferenceSensor.Size = New System.Drawing.Size(120, 17)
        Me.tsslReferenceSensor.Text = "    Reference Sensor: -"
        '
        'lblPauseResumeSupport
        '
        Me.lblPauseResumeSupport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPauseResumeSupport.Location = New System.Drawing.Point(718, 550)
        Me.lblPauseResumeSupport.Name = "lblPauseResumeSupport"
        Me.lblPauseResumeSupport.Size = New System.Drawing.Size(256, 23)
        Me.lblPauseResumeSupport.TabIndex = 2
        Me.lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_ON
        Me.lblPauseResumeSupport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tmrAutoMeasurements
        '
        Me.tmrAutoMeasurements.Interval = 250
        '
        'tmrClearingMeasurements
        '
        Me.tmrClearingMeasurements.Interval = 500
        '
        'dlgOpenFreqList
        '
        Me.dlgOpenFreqList.FileName = "OpenFileDialog1"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmMeasurementLogger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(974, 572)
        Me.Controls.Add(Me.lblPauseResumeSupport)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.tabScalarMeasurements)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMeasurementLogger"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Scalar Measurement:"
        Me.Text = "Scalar Measurement:"
        CType(Me.udFreqGHz, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabScalarMeasurements.ResumeLayout(False)
        Me.tabMeasurements.ResumeLayout(False)
        Me.tabMeasurements.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tabCalibration.ResumeLayout(False)
        Me.tabCalibration.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.udCorrStartFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udCorrStopFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udCorrStepFreq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.tabFreqLists.ResumeLayout(False)
        Me.tabFreqLists.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.udStartFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udStopFreq, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udStepFreq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
