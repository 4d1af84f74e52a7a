Partial Class RgrTest_Tabbed
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RgrTest_Tabbed))
        Me.grpCurrentDevice = New System.Windows.Forms.GroupBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblModelNum = New System.Windows.Forms.Label()
        Me.lstOptions = New System.Windows.Forms.ListBox()
        Me.lblCurrMN = New System.Windows.Forms.Label()
        Me.lblAddr = New System.Windows.Forms.Label()
        Me.udAddress = New System.Windows.Forms.NumericUpDown()
        Me.lblIdx = New System.Windows.Forms.Label()
        Me.udIndex = New System.Windows.Forms.NumericUpDown()
        Me.lblSerNo = New System.Windows.Forms.Label()
        Me.txtSerNo = New System.Windows.Forms.TextBox()
        Me.chkAutoFill = New System.Windows.Forms.CheckBox()
        Me.lblSensorList = New System.Windows.Forms.Label()
        Me.lstLB_SensorList = New System.Windows.Forms.ListBox()
        Me.btnLB_SensorList = New System.Windows.Forms.Button()
        Me.lblLB_SensorCount = New System.Windows.Forms.Label()
        Me.btnLB_SensorCount = New System.Windows.Forms.Button()
        Me.btnCloseAll = New System.Windows.Forms.Button()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabIndexAddress = New System.Windows.Forms.TabPage()
        Me.lblLB_DriverVersion = New System.Windows.Forms.Label()
        Me.btnLB_DriverVersion = New System.Windows.Forms.Button()
        Me.lblLB_GetSerNo_Addr = New System.Windows.Forms.Label()
        Me.btnLB_GetSerNo_Addr = New System.Windows.Forms.Button()
        Me.lblLB_GetSerNo_Idx = New System.Windows.Forms.Label()
        Me.btnLB_GetSerNo_Idx = New System.Windows.Forms.Button()
        Me.lblIsSensorConnected_Addr_Rstl = New System.Windows.Forms.Label()
        Me.lblIsSensorConnected_Addr_Parm = New System.Windows.Forms.Label()
        Me.lblLB_IsSensorConnected_Addr = New System.Windows.Forms.Label()
        Me.udLB_IsSensorConnected_Addr = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_IsSensorConnected_Addr = New System.Windows.Forms.Button()
        Me.lblIsSensorConnected_SN_Rslt = New System.Windows.Forms.Label()
        Me.lblIsSensorConnected_SN_Parm = New System.Windows.Forms.Label()
        Me.txtLB_IsSensorConnected_SN = New System.Windows.Forms.TextBox()
        Me.lblLB_IsSensorConnected_SN = New System.Windows.Forms.Label()
        Me.btnLB_IsSensorConnected_SN = New System.Windows.Forms.Button()
        Me.lblLB_GetModelNumber_Addr = New System.Windows.Forms.Label()
        Me.btnLB_GetModelNumber_Addr = New System.Windows.Forms.Button()
        Me.lblLB_GetModelNumber_Idx = New System.Windows.Forms.Label()
        Me.btnLB_GetModelNumber_Idx = New System.Windows.Forms.Button()
        Me.lblLB_GetModelNumber_SN = New System.Windows.Forms.Label()
        Me.btnLB_GetModelNumber_SN = New System.Windows.Forms.Button()
        Me.lblLB_SetCalDueDate = New System.Windows.Forms.Label()
        Me.lblLB_GetCalDueDate = New System.Windows.Forms.Label()
        Me.btnLB_GetCalDueDate = New System.Windows.Forms.Button()
        Me.dtLB_SetCalDueDate = New System.Windows.Forms.DateTimePicker()
        Me.btnLB_SetCalDueDate = New System.Windows.Forms.Button()
        Me.lblLB_BlinkLED_SN = New System.Windows.Forms.Label()
        Me.lblLB_BlinkLED_Addr = New System.Windows.Forms.Label()
        Me.lblLB_BlinkLED_Idx = New System.Windows.Forms.Label()
        Me.lblLB_ChangeAddress = New System.Windows.Forms.Label()
        Me.lblLB_SetAddress_SN = New System.Windows.Forms.Label()
        Me.udLB_SetAddress_SN_Addr = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_SetAddress_SN = New System.Windows.Forms.Button()
        Me.lblLB_SetAddress_Idx = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnLB_GetFirmwareVersion = New System.Windows.Forms.Button()
        Me.lblLB_GetIndex_SN = New System.Windows.Forms.Label()
        Me.btnLB_GetIndex_SN = New System.Windows.Forms.Button()
        Me.lblLB_GetIndex_Addr = New System.Windows.Forms.Label()
        Me.btnLB_GetIndex_Addr = New System.Windows.Forms.Button()
        Me.btnLB_BlinkLED_SN = New System.Windows.Forms.Button()
        Me.btnLB_BlinkLED_Addr = New System.Windows.Forms.Button()
        Me.btnLB_BlinkLED_Idx = New System.Windows.Forms.Button()
        Me.lblLB_WillAddressConflict = New System.Windows.Forms.Label()
        Me.udLB_WillAddressConflict = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_WillAddressConflict = New System.Windows.Forms.Button()
        Me.lblLB_AddressConflictExists = New System.Windows.Forms.Label()
        Me.btnLB_AddressConflictExists = New System.Windows.Forms.Button()
        Me.udLB_ChangeAddress_NewAddress = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_ChangeAddress = New System.Windows.Forms.Button()
        Me.udLB_SetAddress_Idx_Address = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_SetAddress_Idx = New System.Windows.Forms.Button()
        Me.lblLB_GetAddress_Idx = New System.Windows.Forms.Label()
        Me.btnLB_GetAddress_Idx = New System.Windows.Forms.Button()
        Me.lblLB_GetAddress_SN = New System.Windows.Forms.Label()
        Me.btnLB_GetAddress_SN = New System.Windows.Forms.Button()
        Me.tabInitCW = New System.Windows.Forms.TabPage()
        Me.chkBurstTrigExt = New System.Windows.Forms.CheckBox()
        Me.lblBurstAvg = New System.Windows.Forms.Label()
        Me.udBurstTime = New System.Windows.Forms.NumericUpDown()
        Me.udBurstDelay = New System.Windows.Forms.NumericUpDown()
        Me.lblBurstPeak = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblLB_GetAverages = New System.Windows.Forms.Label()
        Me.lblLB_SetFrequency = New System.Windows.Forms.Label()
        Me.ckPulsePF = New System.Windows.Forms.CheckBox()
        Me.ckCWPF = New System.Windows.Forms.CheckBox()
        Me.cboLB_SetMeasurementPowerUnits = New System.Windows.Forms.ComboBox()
        Me.lblSetMeasPowerUnits_Parm = New System.Windows.Forms.Label()
        Me.lblLB_GetMeasurementPowerUnits = New System.Windows.Forms.Label()
        Me.btnLB_GetMeasurementPowerUnits = New System.Windows.Forms.Button()
        Me.lblLB_SetMeasurementPowerUnits = New System.Windows.Forms.Label()
        Me.btnLB_SetMeasurementPowerUnits = New System.Windows.Forms.Button()
        Me.lblLB_GetAverages_Parm = New System.Windows.Forms.Label()
        Me.lblLB_SetAverages_Parm = New System.Windows.Forms.Label()
        Me.txtLB_GetAverages = New System.Windows.Forms.TextBox()
        Me.txtLB_SetAverages = New System.Windows.Forms.TextBox()
        Me.btnLB_GetAverages = New System.Windows.Forms.Button()
        Me.lblLB_SetAverages = New System.Windows.Forms.Label()
        Me.btnLB_SetAverages = New System.Windows.Forms.Button()
        Me.lblLB_GetFrequency_Parm = New System.Windows.Forms.Label()
        Me.lblLB_SetFrequency_Parm = New System.Windows.Forms.Label()
        Me.txtLB_GetFrequency = New System.Windows.Forms.TextBox()
        Me.txtLB_SetFrequency = New System.Windows.Forms.TextBox()
        Me.lblLB_GetFrequency = New System.Windows.Forms.Label()
        Me.btnLB_GetFrequency = New System.Windows.Forms.Button()
        Me.btnLB_SetFrequency = New System.Windows.Forms.Button()
        Me.cbLB_MeasurePulse = New System.Windows.Forms.CheckBox()
        Me.lblLB_MeasurePulse = New System.Windows.Forms.Label()
        Me.btnLB_MeasurePulse = New System.Windows.Forms.Button()
        Me.cbLB_MeasureCW = New System.Windows.Forms.CheckBox()
        Me.lblLB_MeasureCW = New System.Windows.Forms.Label()
        Me.btnLB_MeasureCW = New System.Windows.Forms.Button()
        Me.lblLB_InitializeSensor_SN = New System.Windows.Forms.Label()
        Me.lblLB_InitializeSensor_Addr = New System.Windows.Forms.Label()
        Me.lblLB_InitializeSensor_Idx = New System.Windows.Forms.Label()
        Me.btnLB_InitializeSensor_SN = New System.Windows.Forms.Button()
        Me.btnLB_InitializeSensor_Addr = New System.Windows.Forms.Button()
        Me.btnLB_InitializeSensor_Idx = New System.Windows.Forms.Button()
        Me.tabMeasSettings_1 = New System.Windows.Forms.TabPage()
        Me.lblLB_SetResponse = New System.Windows.Forms.Label()
        Me.lblLB_SetPulseReference = New System.Windows.Forms.Label()
        Me.cboLB_SetResponseEnabled = New System.Windows.Forms.ComboBox()
        Me.lblLB_SetResponseEnabled = New System.Windows.Forms.Label()
        Me.lblLB_GetResponseEnabled = New System.Windows.Forms.Label()
        Me.btnLB_GetResponseEnabled = New System.Windows.Forms.Button()
        Me.btnLB_SetResponseEnabled = New System.Windows.Forms.Button()
        Me.btnLB_SetResponse = New System.Windows.Forms.Button()
        Me.btnLB_SetPulseReference = New System.Windows.Forms.Button()
        Me.btnLB_GetCWReference = New System.Windows.Forms.Button()
        Me.lblLB_GetCWReference = New System.Windows.Forms.Label()
        Me.btnLB_SetCWReference = New System.Windows.Forms.Button()
        Me.lblLB_SetCWReference = New System.Windows.Forms.Label()
        Me.udLB_SetCWReference = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_GetOffset = New System.Windows.Forms.Button()
        Me.lblLB_GetOffset = New System.Windows.Forms.Label()
        Me.btnLB_SetOffset = New System.Windows.Forms.Button()
        Me.lblLB_SetOffset = New System.Windows.Forms.Label()
        Me.udLB_SetOffset = New System.Windows.Forms.NumericUpDown()
        Me.cboLB_SetOffsetEnabled = New System.Windows.Forms.ComboBox()
        Me.lblLB_SetOffsetEnabled = New System.Windows.Forms.Label()
        Me.lblLB_GetOffsetEnabled = New System.Windows.Forms.Label()
        Me.btnLB_GetOffsetEnabled = New System.Windows.Forms.Button()
        Me.btnLB_SetOffsetEnabled = New System.Windows.Forms.Button()
        Me.btnGetDutyCyclePerCent = New System.Windows.Forms.Button()
        Me.lblGetDutyCyclePerCent = New System.Windows.Forms.Label()
        Me.cboSetDutyCycleEnabled = New System.Windows.Forms.ComboBox()
        Me.lblSetDutyCycleEnabled = New System.Windows.Forms.Label()
        Me.lblGetDutyCycleEnabled = New System.Windows.Forms.Label()
        Me.btnGetDutyCycleEnabled = New System.Windows.Forms.Button()
        Me.btnSetDutyCycleEnabled = New System.Windows.Forms.Button()
        Me.btnSetDutyCyclePerCent = New System.Windows.Forms.Button()
        Me.lblSetDutyCyclePerCent = New System.Windows.Forms.Label()
        Me.udSetDutyCyclePerCent = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_GetPulseCriteria = New System.Windows.Forms.Button()
        Me.lblLB_GetPulseCriteria = New System.Windows.Forms.Label()
        Me.btnLB_SetPulseCriteria = New System.Windows.Forms.Button()
        Me.lblLB_SetPulseCriteria = New System.Windows.Forms.Label()
        Me.udLB_SetPulseCriteria = New System.Windows.Forms.NumericUpDown()
        Me.cboSetAutoPulseEnabled = New System.Windows.Forms.ComboBox()
        Me.lblSetAutoPulseEnabled = New System.Windows.Forms.Label()
        Me.lblGetAutoPulseEnabled = New System.Windows.Forms.Label()
        Me.btnGetAutoPulseEnabled = New System.Windows.Forms.Button()
        Me.btnSetAutoPulseEnabled = New System.Windows.Forms.Button()
        Me.cboLB_SetAntiAliasing = New System.Windows.Forms.ComboBox()
        Me.lblLB_SetAntiAliasing = New System.Windows.Forms.Label()
        Me.lblLB_GetAntiAliasing = New System.Windows.Forms.Label()
        Me.btnLB_GetAntiAliasing = New System.Windows.Forms.Button()
        Me.btnLB_SetAntiAliasing = New System.Windows.Forms.Button()
        Me.tabLimits = New System.Windows.Forms.TabPage()
        Me.lblGetDoubleSidedLimit_Rslt = New System.Windows.Forms.Label()
        Me.cboLB_SetDoubleSidedLimit_Rule = New System.Windows.Forms.ComboBox()
        Me.cboSetSingleSidedLimit_Rule = New System.Windows.Forms.ComboBox()
        Me.lblLB_GetLimitEnabled_State = New System.Windows.Forms.Label()
        Me.cboLB_SetLimitEnabled_State = New System.Windows.Forms.ComboBox()
        Me.lblLB_GetLimitEnabled_Rslt = New System.Windows.Forms.Label()
        Me.lblLB_SetLimitEnabled_Rslt = New System.Windows.Forms.Label()
        Me.btnLB_GetLimitEnabled = New System.Windows.Forms.Button()
        Me.btnLB_SetLimitEnabled = New System.Windows.Forms.Button()
        Me.lblLB_SetDoubleSidedLimit = New System.Windows.Forms.Label()
        Me.lblGetDoubleSidedLimit = New System.Windows.Forms.Label()
        Me.btnSetDoubleSidedLimit = New System.Windows.Forms.Button()
        Me.btnGetDoubleSidedLimit = New System.Windows.Forms.Button()
        Me.btnSetSingleSidedLimit = New System.Windows.Forms.Button()
        Me.lblSetSingleSidedLimit = New System.Windows.Forms.Label()
        Me.udSetSingleSidedLimit = New System.Windows.Forms.NumericUpDown()
        Me.udLB_SetDoubleSidedLimit_Lower = New System.Windows.Forms.NumericUpDown()
        Me.udLB_SetDoubleSidedLimit_Upper = New System.Windows.Forms.NumericUpDown()
        Me.btnLB_GetSingleSidedLimit = New System.Windows.Forms.Button()
        Me.lblGetSingleSidedLimit = New System.Windows.Forms.Label()
        Me.tabTriggering = New System.Windows.Forms.TabPage()
        Me.btnGetTTLTriggerInTimeOut = New System.Windows.Forms.Button()
        Me.lblGetTTLTriggerInTimeOut = New System.Windows.Forms.Label()
        Me.btnSetTTLTriggerInTimeOut = New System.Windows.Forms.Button()
        Me.lblSetTTLTriggerInTimeOut = New System.Windows.Forms.Label()
        Me.udSetTTLTriggerInTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.cboSetTTLTriggerOutInverted = New System.Windows.Forms.ComboBox()
        Me.lblSetTTLTriggerOutInverted = New System.Windows.Forms.Label()
        Me.lblGetTTLTriggerOutInverted = New System.Windows.Forms.Label()
        Me.btnGetTTLTriggerOutInverted = New System.Windows.Forms.Button()
        Me.btnSetTTLTriggerOutInverted = New System.Windows.Forms.Button()
        Me.cboSetTTLTriggerOutEnabled = New System.Windows.Forms.ComboBox()
        Me.lblSetTTLTriggerOutEnabled = New System.Windows.Forms.Label()
        Me.lblGetTTLTriggerOutEnabled = New System.Windows.Forms.Label()
        Me.btnGetTTLTriggerOutEnabled = New System.Windows.Forms.Button()
        Me.btnSetTTLTriggerOutEnabled = New System.Windows.Forms.Button()
        Me.cboSetTTLTriggerInInverted = New System.Windows.Forms.ComboBox()
        Me.lblSetTTLTriggerInInverted = New System.Windows.Forms.Label()
        Me.lblGetTTLTriggerInInverted = New System.Windows.Forms.Label()
        Me.btnGetTTLTriggerInInverted = New System.Windows.Forms.Button()
        Me.btnSetTTLTriggerInInverted = New System.Windows.Forms.Button()
        Me.cboSetTTLTriggerInEnabled = New System.Windows.Forms.ComboBox()
        Me.lblSetTTLTriggerInEnabled = New System.Windows.Forms.Label()
        Me.lblGetTTLTriggerInEnabled = New System.Windows.Forms.Label()
        Me.btnGetTTLTriggerInEnabled = New System.Windows.Forms.Button()
        Me.btnSetTTLTriggerInEnabled = New System.Windows.Forms.Button()
        Me.tabRecorderOut = New System.Windows.Forms.TabPage()
        Me.lblSetRecorderOutSetup_Parm2 = New System.Windows.Forms.Label()
        Me.lblSetRecorderOutSetup_Parm1 = New System.Windows.Forms.Label()
        Me.cboSetRecorderOutEnabled = New System.Windows.Forms.ComboBox()
        Me.lblSetRecorderOutEnabled = New System.Windows.Forms.Label()
        Me.lblGetRecorderOutEnabled = New System.Windows.Forms.Label()
        Me.btnGetRecorderOutEnabled = New System.Windows.Forms.Button()
        Me.btnSetRecorderOutEnabled = New System.Windows.Forms.Button()
        Me.udSetRecorderOutSetup_One = New System.Windows.Forms.NumericUpDown()
        Me.btnGetRecorderOutSetup = New System.Windows.Forms.Button()
        Me.lblGetRecorderOutSetup = New System.Windows.Forms.Label()
        Me.btnSetRecorderOutSetup = New System.Windows.Forms.Button()
        Me.lblSetRecorderOutSetup = New System.Windows.Forms.Label()
        Me.udSetRecorderOutSetup_Zero = New System.Windows.Forms.NumericUpDown()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdContinuousSweep = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.tmrCW = New System.Windows.Forms.Timer(Me.components)
        Me.tmrPulse = New System.Windows.Forms.Timer(Me.components)
        Me.lblBurstMin = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpCurrentDevice.SuspendLayout()
        CType(Me.udAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tabIndexAddress.SuspendLayout()
        CType(Me.udLB_IsSensorConnected_Addr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_SetAddress_SN_Addr, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_WillAddressConflict, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_ChangeAddress_NewAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_SetAddress_Idx_Address, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabInitCW.SuspendLayout()
        CType(Me.udBurstTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udBurstDelay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMeasSettings_1.SuspendLayout()
        CType(Me.udLB_SetCWReference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_SetOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udSetDutyCyclePerCent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_SetPulseCriteria, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLimits.SuspendLayout()
        CType(Me.udSetSingleSidedLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_SetDoubleSidedLimit_Lower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udLB_SetDoubleSidedLimit_Upper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTriggering.SuspendLayout()
        CType(Me.udSetTTLTriggerInTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabRecorderOut.SuspendLayout()
        CType(Me.udSetRecorderOutSetup_One, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.udSetRecorderOutSetup_Zero, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCurrentDevice
        '
        Me.grpCurrentDevice.Controls.Add(Me.btnClear)
        Me.grpCurrentDevice.Controls.Add(Me.lblModelNum)
        Me.grpCurrentDevice.Controls.Add(Me.lstOptions)
        Me.grpCurrentDevice.Controls.Add(Me.lblCurrMN)
        Me.grpCurrentDevice.Controls.Add(Me.lblAddr)
        Me.grpCurrentDevice.Controls.Add(Me.udAddress)
        Me.grpCurrentDevice.Controls.Add(Me.lblIdx)
        Me.grpCurrentDevice.Controls.Add(Me.udIndex)
        Me.grpCurrentDevice.Controls.Add(Me.lblSerNo)
        Me.grpCurrentDevice.Controls.Add(Me.txtSerNo)
        Me.grpCurrentDevice.Location = New System.Drawing.Point(361, 12)
        Me.grpCurrentDevice.Name = "grpCurrentDevice"
        Me.grpCurrentDevice.Size = New System.Drawing.Size(444, 176)
        Me.grpCurrentDevice.TabIndex = 104
        Me.grpCurrentDevice.TabStop = False
        Me.grpCurrentDevice.Text = "Current Device"
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(94, 137)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 104
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblModelNum
        '
        Me.lblModelNum.Location = New System.Drawing.Point(14, 29)
        Me.lblModelNum.Name = "lblModelNum"
        Me.lblModelNum.Size = New System.Drawing.Size(66, 13)
        Me.lblModelNum.TabIndex = 103
        Me.lblModelNum.Text = "Model No."
        Me.lblModelNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstOptions
        '
        Me.lstOptions.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstOptions.FormattingEnabled = True
        Me.lstOptions.ItemHeight = 14
        Me.lstOptions.Location = New System.Drawing.Point(175, 24)
        Me.lstOptions.Name = "lstOptions"
        Me.lstOptions.Size = New System.Drawing.Size(253, 130)
        Me.lstOptions.TabIndex = 102
        '
        'lblCurrMN
        '
        Me.lblCurrMN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCurrMN.Location = New System.Drawing.Point(89, 24)
        Me.lblCurrMN.Name = "lblCurrMN"
        Me.lblCurrMN.Size = New System.Drawing.Size(80, 23)
        Me.lblCurrMN.TabIndex = 101
        Me.lblCurrMN.Text = "-"
        Me.lblCurrMN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAddr
        '
        Me.lblAddr.Location = New System.Drawing.Point(14, 113)
        Me.lblAddr.Name = "lblAddr"
        Me.lblAddr.Size = New System.Drawing.Size(66, 13)
        Me.lblAddr.TabIndex = 100
        Me.lblAddr.Text = "Address"
        Me.lblAddr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'udAddress
        '
        Me.udAddress.Location = New System.Drawing.Point(89, 111)
        Me.udAddress.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.udAddress.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.udAddress.Name = "udAddress"
        Me.udAddress.Size = New System.Drawing.Size(80, 20)
        Me.udAddress.TabIndex = 99
        Me.udAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udAddress.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblIdx
        '
        Me.lblIdx.Location = New System.Drawing.Point(14, 87)
        Me.lblIdx.Name = "lblIdx"
        Me.lblIdx.Size = New System.Drawing.Size(66, 13)
        Me.lblIdx.TabIndex = 98
        Me.lblIdx.Text = "Index"
        Me.lblIdx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'udIndex
        '
        Me.udIndex.Location = New System.Drawing.Point(89, 82)
        Me.udIndex.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.udIndex.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.udIndex.Name = "udIndex"
        Me.udIndex.Size = New System.Drawing.Size(80, 20)
        Me.udIndex.TabIndex = 97
        Me.udIndex.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udIndex.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblSerNo
        '
        Me.lblSerNo.Location = New System.Drawing.Point(14, 58)
        Me.lblSerNo.Name = "lblSerNo"
        Me.lblSerNo.Size = New System.Drawing.Size(66, 13)
        Me.lblSerNo.TabIndex = 96
        Me.lblSerNo.Text = "Ser No."
        Me.lblSerNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSerNo
        '
        Me.txtSerNo.Location = New System.Drawing.Point(89, 54)
        Me.txtSerNo.Name = "txtSerNo"
        Me.txtSerNo.Size = New System.Drawing.Size(80, 20)
        Me.txtSerNo.TabIndex = 95
        Me.txtSerNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAutoFill
        '
        Me.chkAutoFill.AutoSize = True
        Me.chkAutoFill.Checked = True
        Me.chkAutoFill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoFill.Location = New System.Drawing.Point(16, 106)
        Me.chkAutoFill.Name = "chkAutoFill"
        Me.chkAutoFill.Size = New System.Drawing.Size(106, 17)
        Me.chkAutoFill.TabIndex = 103
        Me.chkAutoFill.Text = "Auto fill on select"
        Me.chkAutoFill.UseVisualStyleBackColor = True
        '
        'lblSensorList
        '
        Me.lblSensorList.AutoSize = True
        Me.lblSensorList.Font = New System.Drawing.Font("Courier New", 10.0!)
        Me.lblSensorList.Location = New System.Drawing.Point(159, 56)
        Me.lblSensorList.Name = "lblSensorList"
        Me.lblSensorList.Size = New System.Drawing.Size(152, 17)
        Me.lblSensorList.TabIndex = 102
        Me.lblSensorList.Text = "Idx    Adr      SN"
        '
        'lstLB_SensorList
        '
        Me.lstLB_SensorList.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstLB_SensorList.FormattingEnabled = True
        Me.lstLB_SensorList.IntegralHeight = False
        Me.lstLB_SensorList.ItemHeight = 14
        Me.lstLB_SensorList.Location = New System.Drawing.Point(159, 76)
        Me.lstLB_SensorList.Name = "lstLB_SensorList"
        Me.lstLB_SensorList.Size = New System.Drawing.Size(190, 112)
        Me.lstLB_SensorList.TabIndex = 101
        '
        'btnLB_SensorList
        '
        Me.btnLB_SensorList.Location = New System.Drawing.Point(12, 77)
        Me.btnLB_SensorList.Name = "btnLB_SensorList"
        Me.btnLB_SensorList.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SensorList.TabIndex = 100
        Me.btnLB_SensorList.Text = "LB_SensorList( )"
        Me.btnLB_SensorList.UseVisualStyleBackColor = True
        '
        'lblLB_SensorCount
        '
        Me.lblLB_SensorCount.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SensorCount.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLB_SensorCount.Location = New System.Drawing.Point(159, 22)
        Me.lblLB_SensorCount.Name = "lblLB_SensorCount"
        Me.lblLB_SensorCount.Size = New System.Drawing.Size(72, 23)
        Me.lblLB_SensorCount.TabIndex = 99
        Me.lblLB_SensorCount.Text = "-"
        Me.lblLB_SensorCount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnLB_SensorCount
        '
        Me.btnLB_SensorCount.Location = New System.Drawing.Point(12, 22)
        Me.btnLB_SensorCount.Name = "btnLB_SensorCount"
        Me.btnLB_SensorCount.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SensorCount.TabIndex = 98
        Me.btnLB_SensorCount.Text = "LB_SensorCnt( )"
        Me.btnLB_SensorCount.UseVisualStyleBackColor = True
        '
        'btnCloseAll
        '
        Me.btnCloseAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseAll.Location = New System.Drawing.Point(999, 750)
        Me.btnCloseAll.Name = "btnCloseAll"
        Me.btnCloseAll.Size = New System.Drawing.Size(75, 23)
        Me.btnCloseAll.TabIndex = 97
        Me.btnCloseAll.Text = "Close"
        Me.btnCloseAll.UseVisualStyleBackColor = True
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabIndexAddress)
        Me.tabMain.Controls.Add(Me.tabInitCW)
        Me.tabMain.Controls.Add(Me.tabMeasSettings_1)
        Me.tabMain.Controls.Add(Me.tabLimits)
        Me.tabMain.Controls.Add(Me.tabTriggering)
        Me.tabMain.Controls.Add(Me.tabRecorderOut)
        Me.tabMain.Controls.Add(Me.TabPage1)
        Me.tabMain.Location = New System.Drawing.Point(16, 194)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(943, 470)
        Me.tabMain.TabIndex = 96
        '
        'tabIndexAddress
        '
        Me.tabIndexAddress.Controls.Add(Me.lblLB_DriverVersion)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_DriverVersion)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetSerNo_Addr)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetSerNo_Addr)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetSerNo_Idx)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetSerNo_Idx)
        Me.tabIndexAddress.Controls.Add(Me.lblIsSensorConnected_Addr_Rstl)
        Me.tabIndexAddress.Controls.Add(Me.lblIsSensorConnected_Addr_Parm)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_IsSensorConnected_Addr)
        Me.tabIndexAddress.Controls.Add(Me.udLB_IsSensorConnected_Addr)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_IsSensorConnected_Addr)
        Me.tabIndexAddress.Controls.Add(Me.lblIsSensorConnected_SN_Rslt)
        Me.tabIndexAddress.Controls.Add(Me.lblIsSensorConnected_SN_Parm)
        Me.tabIndexAddress.Controls.Add(Me.txtLB_IsSensorConnected_SN)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_IsSensorConnected_SN)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_IsSensorConnected_SN)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetModelNumber_Addr)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetModelNumber_Addr)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetModelNumber_Idx)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetModelNumber_Idx)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetModelNumber_SN)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetModelNumber_SN)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_SetCalDueDate)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetCalDueDate)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetCalDueDate)
        Me.tabIndexAddress.Controls.Add(Me.dtLB_SetCalDueDate)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_SetCalDueDate)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_BlinkLED_SN)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_BlinkLED_Addr)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_BlinkLED_Idx)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_ChangeAddress)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_SetAddress_SN)
        Me.tabIndexAddress.Controls.Add(Me.udLB_SetAddress_SN_Addr)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_SetAddress_SN)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_SetAddress_Idx)
        Me.tabIndexAddress.Controls.Add(Me.lblVersion)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetFirmwareVersion)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetIndex_SN)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetIndex_SN)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetIndex_Addr)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetIndex_Addr)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_BlinkLED_SN)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_BlinkLED_Addr)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_BlinkLED_Idx)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_WillAddressConflict)
        Me.tabIndexAddress.Controls.Add(Me.udLB_WillAddressConflict)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_WillAddressConflict)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_AddressConflictExists)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_AddressConflictExists)
        Me.tabIndexAddress.Controls.Add(Me.udLB_ChangeAddress_NewAddress)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_ChangeAddress)
        Me.tabIndexAddress.Controls.Add(Me.udLB_SetAddress_Idx_Address)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_SetAddress_Idx)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetAddress_Idx)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetAddress_Idx)
        Me.tabIndexAddress.Controls.Add(Me.lblLB_GetAddress_SN)
        Me.tabIndexAddress.Controls.Add(Me.btnLB_GetAddress_SN)
        Me.tabIndexAddress.Location = New System.Drawing.Point(4, 22)
        Me.tabIndexAddress.Name = "tabIndexAddress"
        Me.tabIndexAddress.Padding = New System.Windows.Forms.Padding(3)
        Me.tabIndexAddress.Size = New System.Drawing.Size(935, 444)
        Me.tabIndexAddress.TabIndex = 0
        Me.tabIndexAddress.Text = "Index && Address Functions"
        Me.tabIndexAddress.UseVisualStyleBackColor = True
        '
        'lblLB_DriverVersion
        '
        Me.lblLB_DriverVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_DriverVersion.Location = New System.Drawing.Point(153, 336)
        Me.lblLB_DriverVersion.Name = "lblLB_DriverVersion"
        Me.lblLB_DriverVersion.Size = New System.Drawing.Size(92, 20)
        Me.lblLB_DriverVersion.TabIndex = 149
        Me.lblLB_DriverVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_DriverVersion
        '
        Me.btnLB_DriverVersion.Location = New System.Drawing.Point(6, 335)
        Me.btnLB_DriverVersion.Name = "btnLB_DriverVersion"
        Me.btnLB_DriverVersion.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_DriverVersion.TabIndex = 148
        Me.btnLB_DriverVersion.Text = "LB_DriverVersion"
        Me.btnLB_DriverVersion.UseVisualStyleBackColor = True
        '
        'lblLB_GetSerNo_Addr
        '
        Me.lblLB_GetSerNo_Addr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetSerNo_Addr.Location = New System.Drawing.Point(153, 307)
        Me.lblLB_GetSerNo_Addr.Name = "lblLB_GetSerNo_Addr"
        Me.lblLB_GetSerNo_Addr.Size = New System.Drawing.Size(188, 20)
        Me.lblLB_GetSerNo_Addr.TabIndex = 147
        Me.lblLB_GetSerNo_Addr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetSerNo_Addr
        '
        Me.btnLB_GetSerNo_Addr.Location = New System.Drawing.Point(6, 306)
        Me.btnLB_GetSerNo_Addr.Name = "btnLB_GetSerNo_Addr"
        Me.btnLB_GetSerNo_Addr.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetSerNo_Addr.TabIndex = 145
        Me.btnLB_GetSerNo_Addr.Text = "LB_GetSerNo_Addr( )"
        Me.btnLB_GetSerNo_Addr.UseVisualStyleBackColor = True
        '
        'lblLB_GetSerNo_Idx
        '
        Me.lblLB_GetSerNo_Idx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetSerNo_Idx.Location = New System.Drawing.Point(153, 278)
        Me.lblLB_GetSerNo_Idx.Name = "lblLB_GetSerNo_Idx"
        Me.lblLB_GetSerNo_Idx.Size = New System.Drawing.Size(188, 20)
        Me.lblLB_GetSerNo_Idx.TabIndex = 142
        Me.lblLB_GetSerNo_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetSerNo_Idx
        '
        Me.btnLB_GetSerNo_Idx.Location = New System.Drawing.Point(6, 277)
        Me.btnLB_GetSerNo_Idx.Name = "btnLB_GetSerNo_Idx"
        Me.btnLB_GetSerNo_Idx.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetSerNo_Idx.TabIndex = 140
        Me.btnLB_GetSerNo_Idx.Text = "LB_GetSerNo_Idx( )"
        Me.btnLB_GetSerNo_Idx.UseVisualStyleBackColor = True
        '
        'lblIsSensorConnected_Addr_Rstl
        '
        Me.lblIsSensorConnected_Addr_Rstl.AutoSize = True
        Me.lblIsSensorConnected_Addr_Rstl.Location = New System.Drawing.Point(626, 320)
        Me.lblIsSensorConnected_Addr_Rstl.Name = "lblIsSensorConnected_Addr_Rstl"
        Me.lblIsSensorConnected_Addr_Rstl.Size = New System.Drawing.Size(44, 13)
        Me.lblIsSensorConnected_Addr_Rstl.TabIndex = 139
        Me.lblIsSensorConnected_Addr_Rstl.Text = "Yes/No"
        '
        'lblIsSensorConnected_Addr_Parm
        '
        Me.lblIsSensorConnected_Addr_Parm.AutoSize = True
        Me.lblIsSensorConnected_Addr_Parm.Location = New System.Drawing.Point(531, 320)
        Me.lblIsSensorConnected_Addr_Parm.Name = "lblIsSensorConnected_Addr_Parm"
        Me.lblIsSensorConnected_Addr_Parm.Size = New System.Drawing.Size(45, 13)
        Me.lblIsSensorConnected_Addr_Parm.TabIndex = 138
        Me.lblIsSensorConnected_Addr_Parm.Text = "Address"
        '
        'lblLB_IsSensorConnected_Addr
        '
        Me.lblLB_IsSensorConnected_Addr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_IsSensorConnected_Addr.Location = New System.Drawing.Point(603, 334)
        Me.lblLB_IsSensorConnected_Addr.Name = "lblLB_IsSensorConnected_Addr"
        Me.lblLB_IsSensorConnected_Addr.Size = New System.Drawing.Size(92, 20)
        Me.lblLB_IsSensorConnected_Addr.TabIndex = 137
        Me.lblLB_IsSensorConnected_Addr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udLB_IsSensorConnected_Addr
        '
        Me.udLB_IsSensorConnected_Addr.Location = New System.Drawing.Point(505, 334)
        Me.udLB_IsSensorConnected_Addr.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.udLB_IsSensorConnected_Addr.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.udLB_IsSensorConnected_Addr.Name = "udLB_IsSensorConnected_Addr"
        Me.udLB_IsSensorConnected_Addr.Size = New System.Drawing.Size(92, 20)
        Me.udLB_IsSensorConnected_Addr.TabIndex = 136
        Me.udLB_IsSensorConnected_Addr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udLB_IsSensorConnected_Addr.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnLB_IsSensorConnected_Addr
        '
        Me.btnLB_IsSensorConnected_Addr.Location = New System.Drawing.Point(358, 333)
        Me.btnLB_IsSensorConnected_Addr.Name = "btnLB_IsSensorConnected_Addr"
        Me.btnLB_IsSensorConnected_Addr.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_IsSensorConnected_Addr.TabIndex = 135
        Me.btnLB_IsSensorConnected_Addr.Text = "IsSensorConnected_Addr( )"
        Me.btnLB_IsSensorConnected_Addr.UseVisualStyleBackColor = True
        '
        'lblIsSensorConnected_SN_Rslt
        '
        Me.lblIsSensorConnected_SN_Rslt.AutoSize = True
        Me.lblIsSensorConnected_SN_Rslt.Location = New System.Drawing.Point(626, 276)
        Me.lblIsSensorConnected_SN_Rslt.Name = "lblIsSensorConnected_SN_Rslt"
        Me.lblIsSensorConnected_SN_Rslt.Size = New System.Drawing.Size(44, 13)
        Me.lblIsSensorConnected_SN_Rslt.TabIndex = 134
        Me.lblIsSensorConnected_SN_Rslt.Text = "Yes/No"
        '
        'lblIsSensorConnected_SN_Parm
        '
        Me.lblIsSensorConnected_SN_Parm.AutoSize = True
        Me.lblIsSensorConnected_SN_Parm.Location = New System.Drawing.Point(531, 276)
        Me.lblIsSensorConnected_SN_Parm.Name = "lblIsSensorConnected_SN_Parm"
        Me.lblIsSensorConnected_SN_Parm.Size = New System.Drawing.Size(43, 13)
        Me.lblIsSensorConnected_SN_Parm.TabIndex = 133
        Me.lblIsSensorConnected_SN_Parm.Text = "Ser No."
        '
        'txtLB_IsSensorConnected_SN
        '
        Me.txtLB_IsSensorConnected_SN.Location = New System.Drawing.Point(505, 292)
        Me.txtLB_IsSensorConnected_SN.Name = "txtLB_IsSensorConnected_SN"
        Me.txtLB_IsSensorConnected_SN.Size = New System.Drawing.Size(92, 20)
        Me.txtLB_IsSensorConnected_SN.TabIndex = 132
        Me.txtLB_IsSensorConnected_SN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblLB_IsSensorConnected_SN
        '
        Me.lblLB_IsSensorConnected_SN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_IsSensorConnected_SN.Location = New System.Drawing.Point(603, 292)
        Me.lblLB_IsSensorConnected_SN.Name = "lblLB_IsSensorConnected_SN"
        Me.lblLB_IsSensorConnected_SN.Size = New System.Drawing.Size(92, 20)
        Me.lblLB_IsSensorConnected_SN.TabIndex = 131
        Me.lblLB_IsSensorConnected_SN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_IsSensorConnected_SN
        '
        Me.btnLB_IsSensorConnected_SN.AutoSize = True
        Me.btnLB_IsSensorConnected_SN.Location = New System.Drawing.Point(358, 291)
        Me.btnLB_IsSensorConnected_SN.Name = "btnLB_IsSensorConnected_SN"
        Me.btnLB_IsSensorConnected_SN.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_IsSensorConnected_SN.TabIndex = 130
        Me.btnLB_IsSensorConnected_SN.Text = "IsSensorConnected_SN( )"
        Me.btnLB_IsSensorConnected_SN.UseVisualStyleBackColor = True
        '
        'lblLB_GetModelNumber_Addr
        '
        Me.lblLB_GetModelNumber_Addr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetModelNumber_Addr.Location = New System.Drawing.Point(505, 250)
        Me.lblLB_GetModelNumber_Addr.Name = "lblLB_GetModelNumber_Addr"
        Me.lblLB_GetModelNumber_Addr.Size = New System.Drawing.Size(190, 20)
        Me.lblLB_GetModelNumber_Addr.TabIndex = 127
        Me.lblLB_GetModelNumber_Addr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetModelNumber_Addr
        '
        Me.btnLB_GetModelNumber_Addr.Location = New System.Drawing.Point(358, 249)
        Me.btnLB_GetModelNumber_Addr.Name = "btnLB_GetModelNumber_Addr"
        Me.btnLB_GetModelNumber_Addr.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetModelNumber_Addr.TabIndex = 125
        Me.btnLB_GetModelNumber_Addr.Text = "GetModelNumber_Addr( )"
        Me.btnLB_GetModelNumber_Addr.UseVisualStyleBackColor = True
        '
        'lblLB_GetModelNumber_Idx
        '
        Me.lblLB_GetModelNumber_Idx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetModelNumber_Idx.Location = New System.Drawing.Point(505, 220)
        Me.lblLB_GetModelNumber_Idx.Name = "lblLB_GetModelNumber_Idx"
        Me.lblLB_GetModelNumber_Idx.Size = New System.Drawing.Size(190, 20)
        Me.lblLB_GetModelNumber_Idx.TabIndex = 122
        Me.lblLB_GetModelNumber_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetModelNumber_Idx
        '
        Me.btnLB_GetModelNumber_Idx.Location = New System.Drawing.Point(358, 219)
        Me.btnLB_GetModelNumber_Idx.Name = "btnLB_GetModelNumber_Idx"
        Me.btnLB_GetModelNumber_Idx.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetModelNumber_Idx.TabIndex = 120
        Me.btnLB_GetModelNumber_Idx.Text = "GetModelNumber_Idx( )"
        Me.btnLB_GetModelNumber_Idx.UseVisualStyleBackColor = True
        '
        'lblLB_GetModelNumber_SN
        '
        Me.lblLB_GetModelNumber_SN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetModelNumber_SN.Location = New System.Drawing.Point(505, 189)
        Me.lblLB_GetModelNumber_SN.Name = "lblLB_GetModelNumber_SN"
        Me.lblLB_GetModelNumber_SN.Size = New System.Drawing.Size(190, 20)
        Me.lblLB_GetModelNumber_SN.TabIndex = 116
        Me.lblLB_GetModelNumber_SN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetModelNumber_SN
        '
        Me.btnLB_GetModelNumber_SN.AutoSize = True
        Me.btnLB_GetModelNumber_SN.Location = New System.Drawing.Point(358, 188)
        Me.btnLB_GetModelNumber_SN.Name = "btnLB_GetModelNumber_SN"
        Me.btnLB_GetModelNumber_SN.Size = New System.Drawing.Size(141, 27)
        Me.btnLB_GetModelNumber_SN.TabIndex = 115
        Me.btnLB_GetModelNumber_SN.Text = "GetModelNumber_SN( )"
        Me.btnLB_GetModelNumber_SN.UseVisualStyleBackColor = True
        '
        'lblLB_SetCalDueDate
        '
        Me.lblLB_SetCalDueDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetCalDueDate.Location = New System.Drawing.Point(603, 159)
        Me.lblLB_SetCalDueDate.Name = "lblLB_SetCalDueDate"
        Me.lblLB_SetCalDueDate.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetCalDueDate.TabIndex = 114
        Me.lblLB_SetCalDueDate.Text = "-"
        Me.lblLB_SetCalDueDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_GetCalDueDate
        '
        Me.lblLB_GetCalDueDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetCalDueDate.Location = New System.Drawing.Point(505, 130)
        Me.lblLB_GetCalDueDate.Name = "lblLB_GetCalDueDate"
        Me.lblLB_GetCalDueDate.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_GetCalDueDate.TabIndex = 113
        Me.lblLB_GetCalDueDate.Text = "-"
        Me.lblLB_GetCalDueDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetCalDueDate
        '
        Me.btnLB_GetCalDueDate.Location = New System.Drawing.Point(358, 130)
        Me.btnLB_GetCalDueDate.Name = "btnLB_GetCalDueDate"
        Me.btnLB_GetCalDueDate.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetCalDueDate.TabIndex = 112
        Me.btnLB_GetCalDueDate.Text = "LB_GetCalDueDate()"
        Me.btnLB_GetCalDueDate.UseVisualStyleBackColor = True
        '
        'dtLB_SetCalDueDate
        '
        Me.dtLB_SetCalDueDate.CustomFormat = "MM/dd/yy"
        Me.dtLB_SetCalDueDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtLB_SetCalDueDate.Location = New System.Drawing.Point(505, 160)
        Me.dtLB_SetCalDueDate.Name = "dtLB_SetCalDueDate"
        Me.dtLB_SetCalDueDate.Size = New System.Drawing.Size(92, 20)
        Me.dtLB_SetCalDueDate.TabIndex = 111
        '
        'btnLB_SetCalDueDate
        '
        Me.btnLB_SetCalDueDate.Location = New System.Drawing.Point(358, 159)
        Me.btnLB_SetCalDueDate.Name = "btnLB_SetCalDueDate"
        Me.btnLB_SetCalDueDate.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetCalDueDate.TabIndex = 110
        Me.btnLB_SetCalDueDate.Text = "LB_SetCalDueDate()"
        Me.btnLB_SetCalDueDate.UseVisualStyleBackColor = True
        '
        'lblLB_BlinkLED_SN
        '
        Me.lblLB_BlinkLED_SN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_BlinkLED_SN.Location = New System.Drawing.Point(505, 72)
        Me.lblLB_BlinkLED_SN.Name = "lblLB_BlinkLED_SN"
        Me.lblLB_BlinkLED_SN.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_BlinkLED_SN.TabIndex = 109
        Me.lblLB_BlinkLED_SN.Text = "-"
        Me.lblLB_BlinkLED_SN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_BlinkLED_Addr
        '
        Me.lblLB_BlinkLED_Addr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_BlinkLED_Addr.Location = New System.Drawing.Point(505, 42)
        Me.lblLB_BlinkLED_Addr.Name = "lblLB_BlinkLED_Addr"
        Me.lblLB_BlinkLED_Addr.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_BlinkLED_Addr.TabIndex = 108
        Me.lblLB_BlinkLED_Addr.Text = "-"
        Me.lblLB_BlinkLED_Addr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_BlinkLED_Idx
        '
        Me.lblLB_BlinkLED_Idx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_BlinkLED_Idx.Location = New System.Drawing.Point(505, 13)
        Me.lblLB_BlinkLED_Idx.Name = "lblLB_BlinkLED_Idx"
        Me.lblLB_BlinkLED_Idx.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_BlinkLED_Idx.TabIndex = 107
        Me.lblLB_BlinkLED_Idx.Text = "-"
        Me.lblLB_BlinkLED_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_ChangeAddress
        '
        Me.lblLB_ChangeAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_ChangeAddress.Location = New System.Drawing.Point(249, 129)
        Me.lblLB_ChangeAddress.Name = "lblLB_ChangeAddress"
        Me.lblLB_ChangeAddress.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_ChangeAddress.TabIndex = 106
        Me.lblLB_ChangeAddress.Text = "-"
        Me.lblLB_ChangeAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_SetAddress_SN
        '
        Me.lblLB_SetAddress_SN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetAddress_SN.Location = New System.Drawing.Point(249, 100)
        Me.lblLB_SetAddress_SN.Name = "lblLB_SetAddress_SN"
        Me.lblLB_SetAddress_SN.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetAddress_SN.TabIndex = 105
        Me.lblLB_SetAddress_SN.Text = "-"
        Me.lblLB_SetAddress_SN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udLB_SetAddress_SN_Addr
        '
        Me.udLB_SetAddress_SN_Addr.Location = New System.Drawing.Point(153, 101)
        Me.udLB_SetAddress_SN_Addr.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.udLB_SetAddress_SN_Addr.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.udLB_SetAddress_SN_Addr.Name = "udLB_SetAddress_SN_Addr"
        Me.udLB_SetAddress_SN_Addr.Size = New System.Drawing.Size(92, 20)
        Me.udLB_SetAddress_SN_Addr.TabIndex = 103
        Me.udLB_SetAddress_SN_Addr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udLB_SetAddress_SN_Addr.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnLB_SetAddress_SN
        '
        Me.btnLB_SetAddress_SN.Location = New System.Drawing.Point(6, 100)
        Me.btnLB_SetAddress_SN.Name = "btnLB_SetAddress_SN"
        Me.btnLB_SetAddress_SN.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetAddress_SN.TabIndex = 102
        Me.btnLB_SetAddress_SN.Text = "LB_SetAddress_SN( )"
        Me.btnLB_SetAddress_SN.UseVisualStyleBackColor = True
        '
        'lblLB_SetAddress_Idx
        '
        Me.lblLB_SetAddress_Idx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetAddress_Idx.Location = New System.Drawing.Point(249, 71)
        Me.lblLB_SetAddress_Idx.Name = "lblLB_SetAddress_Idx"
        Me.lblLB_SetAddress_Idx.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetAddress_Idx.TabIndex = 101
        Me.lblLB_SetAddress_Idx.Text = "-"
        Me.lblLB_SetAddress_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVersion
        '
        Me.lblVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVersion.Location = New System.Drawing.Point(505, 101)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(92, 23)
        Me.lblVersion.TabIndex = 97
        Me.lblVersion.Text = "-"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetFirmwareVersion
        '
        Me.btnLB_GetFirmwareVersion.Location = New System.Drawing.Point(358, 101)
        Me.btnLB_GetFirmwareVersion.Name = "btnLB_GetFirmwareVersion"
        Me.btnLB_GetFirmwareVersion.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetFirmwareVersion.TabIndex = 96
        Me.btnLB_GetFirmwareVersion.Text = "LB_GetFirmwareVersion()"
        Me.btnLB_GetFirmwareVersion.UseVisualStyleBackColor = True
        '
        'lblLB_GetIndex_SN
        '
        Me.lblLB_GetIndex_SN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetIndex_SN.Location = New System.Drawing.Point(153, 187)
        Me.lblLB_GetIndex_SN.Name = "lblLB_GetIndex_SN"
        Me.lblLB_GetIndex_SN.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_GetIndex_SN.TabIndex = 93
        Me.lblLB_GetIndex_SN.Text = "-"
        Me.lblLB_GetIndex_SN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetIndex_SN
        '
        Me.btnLB_GetIndex_SN.Location = New System.Drawing.Point(6, 187)
        Me.btnLB_GetIndex_SN.Name = "btnLB_GetIndex_SN"
        Me.btnLB_GetIndex_SN.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetIndex_SN.TabIndex = 91
        Me.btnLB_GetIndex_SN.Text = "LB_GetIndex_SN( )"
        Me.btnLB_GetIndex_SN.UseVisualStyleBackColor = True
        '
        'lblLB_GetIndex_Addr
        '
        Me.lblLB_GetIndex_Addr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetIndex_Addr.Location = New System.Drawing.Point(153, 158)
        Me.lblLB_GetIndex_Addr.Name = "lblLB_GetIndex_Addr"
        Me.lblLB_GetIndex_Addr.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_GetIndex_Addr.TabIndex = 90
        Me.lblLB_GetIndex_Addr.Text = "-"
        Me.lblLB_GetIndex_Addr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetIndex_Addr
        '
        Me.btnLB_GetIndex_Addr.Location = New System.Drawing.Point(6, 158)
        Me.btnLB_GetIndex_Addr.Name = "btnLB_GetIndex_Addr"
        Me.btnLB_GetIndex_Addr.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetIndex_Addr.TabIndex = 86
        Me.btnLB_GetIndex_Addr.Text = "LB_GetIndex_Addr( )"
        Me.btnLB_GetIndex_Addr.UseVisualStyleBackColor = True
        '
        'btnLB_BlinkLED_SN
        '
        Me.btnLB_BlinkLED_SN.Location = New System.Drawing.Point(358, 72)
        Me.btnLB_BlinkLED_SN.Name = "btnLB_BlinkLED_SN"
        Me.btnLB_BlinkLED_SN.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_BlinkLED_SN.TabIndex = 81
        Me.btnLB_BlinkLED_SN.Text = "LB_BlinkLED_SN( )"
        Me.btnLB_BlinkLED_SN.UseVisualStyleBackColor = True
        '
        'btnLB_BlinkLED_Addr
        '
        Me.btnLB_BlinkLED_Addr.Location = New System.Drawing.Point(358, 42)
        Me.btnLB_BlinkLED_Addr.Name = "btnLB_BlinkLED_Addr"
        Me.btnLB_BlinkLED_Addr.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_BlinkLED_Addr.TabIndex = 79
        Me.btnLB_BlinkLED_Addr.Text = "LB_BlinkLED_Addr( )"
        Me.btnLB_BlinkLED_Addr.UseVisualStyleBackColor = True
        '
        'btnLB_BlinkLED_Idx
        '
        Me.btnLB_BlinkLED_Idx.Location = New System.Drawing.Point(358, 13)
        Me.btnLB_BlinkLED_Idx.Name = "btnLB_BlinkLED_Idx"
        Me.btnLB_BlinkLED_Idx.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_BlinkLED_Idx.TabIndex = 77
        Me.btnLB_BlinkLED_Idx.Text = "LB_BlinkLED_Idx( )"
        Me.btnLB_BlinkLED_Idx.UseVisualStyleBackColor = True
        '
        'lblLB_WillAddressConflict
        '
        Me.lblLB_WillAddressConflict.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_WillAddressConflict.Location = New System.Drawing.Point(249, 248)
        Me.lblLB_WillAddressConflict.Name = "lblLB_WillAddressConflict"
        Me.lblLB_WillAddressConflict.Size = New System.Drawing.Size(94, 23)
        Me.lblLB_WillAddressConflict.TabIndex = 73
        Me.lblLB_WillAddressConflict.Text = "not tested"
        Me.lblLB_WillAddressConflict.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udLB_WillAddressConflict
        '
        Me.udLB_WillAddressConflict.Location = New System.Drawing.Point(153, 249)
        Me.udLB_WillAddressConflict.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.udLB_WillAddressConflict.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.udLB_WillAddressConflict.Name = "udLB_WillAddressConflict"
        Me.udLB_WillAddressConflict.Size = New System.Drawing.Size(92, 20)
        Me.udLB_WillAddressConflict.TabIndex = 72
        Me.udLB_WillAddressConflict.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udLB_WillAddressConflict.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnLB_WillAddressConflict
        '
        Me.btnLB_WillAddressConflict.Location = New System.Drawing.Point(6, 248)
        Me.btnLB_WillAddressConflict.Name = "btnLB_WillAddressConflict"
        Me.btnLB_WillAddressConflict.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_WillAddressConflict.TabIndex = 71
        Me.btnLB_WillAddressConflict.Text = "LB_WillAddressConflict( )"
        Me.btnLB_WillAddressConflict.UseVisualStyleBackColor = True
        '
        'lblLB_AddressConflictExists
        '
        Me.lblLB_AddressConflictExists.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_AddressConflictExists.Location = New System.Drawing.Point(153, 219)
        Me.lblLB_AddressConflictExists.Name = "lblLB_AddressConflictExists"
        Me.lblLB_AddressConflictExists.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_AddressConflictExists.TabIndex = 70
        Me.lblLB_AddressConflictExists.Text = "not tested"
        Me.lblLB_AddressConflictExists.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_AddressConflictExists
        '
        Me.btnLB_AddressConflictExists.Location = New System.Drawing.Point(6, 219)
        Me.btnLB_AddressConflictExists.Name = "btnLB_AddressConflictExists"
        Me.btnLB_AddressConflictExists.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_AddressConflictExists.TabIndex = 69
        Me.btnLB_AddressConflictExists.Text = "LB_AddressConflictExists( )"
        Me.btnLB_AddressConflictExists.UseVisualStyleBackColor = True
        '
        'udLB_ChangeAddress_NewAddress
        '
        Me.udLB_ChangeAddress_NewAddress.Location = New System.Drawing.Point(153, 130)
        Me.udLB_ChangeAddress_NewAddress.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.udLB_ChangeAddress_NewAddress.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.udLB_ChangeAddress_NewAddress.Name = "udLB_ChangeAddress_NewAddress"
        Me.udLB_ChangeAddress_NewAddress.Size = New System.Drawing.Size(92, 20)
        Me.udLB_ChangeAddress_NewAddress.TabIndex = 66
        Me.udLB_ChangeAddress_NewAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udLB_ChangeAddress_NewAddress.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnLB_ChangeAddress
        '
        Me.btnLB_ChangeAddress.Location = New System.Drawing.Point(6, 129)
        Me.btnLB_ChangeAddress.Name = "btnLB_ChangeAddress"
        Me.btnLB_ChangeAddress.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_ChangeAddress.TabIndex = 64
        Me.btnLB_ChangeAddress.Text = "LB_ChangeAddress"
        Me.btnLB_ChangeAddress.UseVisualStyleBackColor = True
        '
        'udLB_SetAddress_Idx_Address
        '
        Me.udLB_SetAddress_Idx_Address.Location = New System.Drawing.Point(153, 72)
        Me.udLB_SetAddress_Idx_Address.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.udLB_SetAddress_Idx_Address.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.udLB_SetAddress_Idx_Address.Name = "udLB_SetAddress_Idx_Address"
        Me.udLB_SetAddress_Idx_Address.Size = New System.Drawing.Size(92, 20)
        Me.udLB_SetAddress_Idx_Address.TabIndex = 61
        Me.udLB_SetAddress_Idx_Address.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udLB_SetAddress_Idx_Address.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnLB_SetAddress_Idx
        '
        Me.btnLB_SetAddress_Idx.Location = New System.Drawing.Point(6, 71)
        Me.btnLB_SetAddress_Idx.Name = "btnLB_SetAddress_Idx"
        Me.btnLB_SetAddress_Idx.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetAddress_Idx.TabIndex = 59
        Me.btnLB_SetAddress_Idx.Text = "LB_SetAddress_Idx( )"
        Me.btnLB_SetAddress_Idx.UseVisualStyleBackColor = True
        '
        'lblLB_GetAddress_Idx
        '
        Me.lblLB_GetAddress_Idx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetAddress_Idx.Location = New System.Drawing.Point(153, 13)
        Me.lblLB_GetAddress_Idx.Name = "lblLB_GetAddress_Idx"
        Me.lblLB_GetAddress_Idx.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_GetAddress_Idx.TabIndex = 58
        Me.lblLB_GetAddress_Idx.Text = "-"
        Me.lblLB_GetAddress_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetAddress_Idx
        '
        Me.btnLB_GetAddress_Idx.Location = New System.Drawing.Point(6, 13)
        Me.btnLB_GetAddress_Idx.Name = "btnLB_GetAddress_Idx"
        Me.btnLB_GetAddress_Idx.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetAddress_Idx.TabIndex = 56
        Me.btnLB_GetAddress_Idx.Text = "LB_GetAddress_Idx( )"
        Me.btnLB_GetAddress_Idx.UseVisualStyleBackColor = True
        '
        'lblLB_GetAddress_SN
        '
        Me.lblLB_GetAddress_SN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetAddress_SN.Location = New System.Drawing.Point(153, 42)
        Me.lblLB_GetAddress_SN.Name = "lblLB_GetAddress_SN"
        Me.lblLB_GetAddress_SN.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_GetAddress_SN.TabIndex = 55
        Me.lblLB_GetAddress_SN.Text = "-"
        Me.lblLB_GetAddress_SN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetAddress_SN
        '
        Me.btnLB_GetAddress_SN.Location = New System.Drawing.Point(6, 42)
        Me.btnLB_GetAddress_SN.Name = "btnLB_GetAddress_SN"
        Me.btnLB_GetAddress_SN.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetAddress_SN.TabIndex = 53
        Me.btnLB_GetAddress_SN.Text = "LB_GetAddress_SN( )"
        Me.btnLB_GetAddress_SN.UseVisualStyleBackColor = True
        '
        'tabInitCW
        '
        Me.tabInitCW.Controls.Add(Me.Label5)
        Me.tabInitCW.Controls.Add(Me.Label4)
        Me.tabInitCW.Controls.Add(Me.Label3)
        Me.tabInitCW.Controls.Add(Me.Label2)
        Me.tabInitCW.Controls.Add(Me.Label1)
        Me.tabInitCW.Controls.Add(Me.lblBurstMin)
        Me.tabInitCW.Controls.Add(Me.chkBurstTrigExt)
        Me.tabInitCW.Controls.Add(Me.lblBurstAvg)
        Me.tabInitCW.Controls.Add(Me.udBurstTime)
        Me.tabInitCW.Controls.Add(Me.udBurstDelay)
        Me.tabInitCW.Controls.Add(Me.lblBurstPeak)
        Me.tabInitCW.Controls.Add(Me.Button1)
        Me.tabInitCW.Controls.Add(Me.lblLB_GetAverages)
        Me.tabInitCW.Controls.Add(Me.lblLB_SetFrequency)
        Me.tabInitCW.Controls.Add(Me.ckPulsePF)
        Me.tabInitCW.Controls.Add(Me.ckCWPF)
        Me.tabInitCW.Controls.Add(Me.cboLB_SetMeasurementPowerUnits)
        Me.tabInitCW.Controls.Add(Me.lblSetMeasPowerUnits_Parm)
        Me.tabInitCW.Controls.Add(Me.lblLB_GetMeasurementPowerUnits)
        Me.tabInitCW.Controls.Add(Me.btnLB_GetMeasurementPowerUnits)
        Me.tabInitCW.Controls.Add(Me.lblLB_SetMeasurementPowerUnits)
        Me.tabInitCW.Controls.Add(Me.btnLB_SetMeasurementPowerUnits)
        Me.tabInitCW.Controls.Add(Me.lblLB_GetAverages_Parm)
        Me.tabInitCW.Controls.Add(Me.lblLB_SetAverages_Parm)
        Me.tabInitCW.Controls.Add(Me.txtLB_GetAverages)
        Me.tabInitCW.Controls.Add(Me.txtLB_SetAverages)
        Me.tabInitCW.Controls.Add(Me.btnLB_GetAverages)
        Me.tabInitCW.Controls.Add(Me.lblLB_SetAverages)
        Me.tabInitCW.Controls.Add(Me.btnLB_SetAverages)
        Me.tabInitCW.Controls.Add(Me.lblLB_GetFrequency_Parm)
        Me.tabInitCW.Controls.Add(Me.lblLB_SetFrequency_Parm)
        Me.tabInitCW.Controls.Add(Me.txtLB_GetFrequency)
        Me.tabInitCW.Controls.Add(Me.txtLB_SetFrequency)
        Me.tabInitCW.Controls.Add(Me.lblLB_GetFrequency)
        Me.tabInitCW.Controls.Add(Me.btnLB_GetFrequency)
        Me.tabInitCW.Controls.Add(Me.btnLB_SetFrequency)
        Me.tabInitCW.Controls.Add(Me.cbLB_MeasurePulse)
        Me.tabInitCW.Controls.Add(Me.lblLB_MeasurePulse)
        Me.tabInitCW.Controls.Add(Me.btnLB_MeasurePulse)
        Me.tabInitCW.Controls.Add(Me.cbLB_MeasureCW)
        Me.tabInitCW.Controls.Add(Me.lblLB_MeasureCW)
        Me.tabInitCW.Controls.Add(Me.btnLB_MeasureCW)
        Me.tabInitCW.Controls.Add(Me.lblLB_InitializeSensor_SN)
        Me.tabInitCW.Controls.Add(Me.lblLB_InitializeSensor_Addr)
        Me.tabInitCW.Controls.Add(Me.lblLB_InitializeSensor_Idx)
        Me.tabInitCW.Controls.Add(Me.btnLB_InitializeSensor_SN)
        Me.tabInitCW.Controls.Add(Me.btnLB_InitializeSensor_Addr)
        Me.tabInitCW.Controls.Add(Me.btnLB_InitializeSensor_Idx)
        Me.tabInitCW.Location = New System.Drawing.Point(4, 22)
        Me.tabInitCW.Name = "tabInitCW"
        Me.tabInitCW.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInitCW.Size = New System.Drawing.Size(935, 444)
        Me.tabInitCW.TabIndex = 1
        Me.tabInitCW.Text = "Init, CW && Pulse Mod"
        Me.tabInitCW.UseVisualStyleBackColor = True
        '
        'chkBurstTrigExt
        '
        Me.chkBurstTrigExt.AutoSize = True
        Me.chkBurstTrigExt.Location = New System.Drawing.Point(720, 209)
        Me.chkBurstTrigExt.Name = "chkBurstTrigExt"
        Me.chkBurstTrigExt.Size = New System.Drawing.Size(100, 17)
        Me.chkBurstTrigExt.TabIndex = 178
        Me.chkBurstTrigExt.Text = "External Trigger"
        Me.chkBurstTrigExt.UseVisualStyleBackColor = True
        '
        'lblBurstAvg
        '
        Me.lblBurstAvg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBurstAvg.Location = New System.Drawing.Point(648, 251)
        Me.lblBurstAvg.Name = "lblBurstAvg"
        Me.lblBurstAvg.Size = New System.Drawing.Size(83, 23)
        Me.lblBurstAvg.TabIndex = 177
        Me.lblBurstAvg.Text = "-"
        Me.lblBurstAvg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udBurstTime
        '
        Me.udBurstTime.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udBurstTime.Location = New System.Drawing.Point(633, 207)
        Me.udBurstTime.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.udBurstTime.Name = "udBurstTime"
        Me.udBurstTime.Size = New System.Drawing.Size(68, 20)
        Me.udBurstTime.TabIndex = 176
        Me.udBurstTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udBurstTime.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'udBurstDelay
        '
        Me.udBurstDelay.Increment = New Decimal(New Integer() {2, 0, 0, 0})
        Me.udBurstDelay.Location = New System.Drawing.Point(559, 207)
        Me.udBurstDelay.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.udBurstDelay.Name = "udBurstDelay"
        Me.udBurstDelay.Size = New System.Drawing.Size(68, 20)
        Me.udBurstDelay.TabIndex = 175
        Me.udBurstDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udBurstDelay.Value = New Decimal(New Integer() {500, 0, 0, 0})
        '
        'lblBurstPeak
        '
        Me.lblBurstPeak.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBurstPeak.Location = New System.Drawing.Point(559, 251)
        Me.lblBurstPeak.Name = "lblBurstPeak"
        Me.lblBurstPeak.Size = New System.Drawing.Size(83, 23)
        Me.lblBurstPeak.TabIndex = 137
        Me.lblBurstPeak.Text = "-"
        Me.lblBurstPeak.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(410, 206)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(141, 23)
        Me.Button1.TabIndex = 136
        Me.Button1.Text = "LB_MeasureBurst_DBM( )"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblLB_GetAverages
        '
        Me.lblLB_GetAverages.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetAverages.Location = New System.Drawing.Point(310, 304)
        Me.lblLB_GetAverages.Name = "lblLB_GetAverages"
        Me.lblLB_GetAverages.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_GetAverages.TabIndex = 135
        Me.lblLB_GetAverages.Text = "-"
        Me.lblLB_GetAverages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_SetFrequency
        '
        Me.lblLB_SetFrequency.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetFrequency.Location = New System.Drawing.Point(310, 111)
        Me.lblLB_SetFrequency.Name = "lblLB_SetFrequency"
        Me.lblLB_SetFrequency.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetFrequency.TabIndex = 134
        Me.lblLB_SetFrequency.Text = "-"
        Me.lblLB_SetFrequency.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckPulsePF
        '
        Me.ckPulsePF.AutoSize = True
        Me.ckPulsePF.Location = New System.Drawing.Point(557, 75)
        Me.ckPulsePF.Name = "ckPulsePF"
        Me.ckPulsePF.Size = New System.Drawing.Size(68, 17)
        Me.ckPulsePF.TabIndex = 133
        Me.ckPulsePF.Text = "Pass Fail"
        Me.ckPulsePF.UseVisualStyleBackColor = True
        '
        'ckCWPF
        '
        Me.ckCWPF.AutoSize = True
        Me.ckCWPF.Location = New System.Drawing.Point(557, 19)
        Me.ckCWPF.Name = "ckCWPF"
        Me.ckCWPF.Size = New System.Drawing.Size(68, 17)
        Me.ckCWPF.TabIndex = 132
        Me.ckCWPF.Text = "Pass Fail"
        Me.ckCWPF.UseVisualStyleBackColor = True
        '
        'cboLB_SetMeasurementPowerUnits
        '
        Me.cboLB_SetMeasurementPowerUnits.FormattingEnabled = True
        Me.cboLB_SetMeasurementPowerUnits.Items.AddRange(New Object() {"DBM = 0", "DBW = 1", "DBKW = 2", "DBUV = 3", "DBmV =4", "DBV = 5", "W = 6", "V = 7", "DBREL = 8"})
        Me.cboLB_SetMeasurementPowerUnits.Location = New System.Drawing.Point(153, 190)
        Me.cboLB_SetMeasurementPowerUnits.Name = "cboLB_SetMeasurementPowerUnits"
        Me.cboLB_SetMeasurementPowerUnits.Size = New System.Drawing.Size(151, 21)
        Me.cboLB_SetMeasurementPowerUnits.TabIndex = 131
        '
        'lblSetMeasPowerUnits_Parm
        '
        Me.lblSetMeasPowerUnits_Parm.AutoSize = True
        Me.lblSetMeasPowerUnits_Parm.Location = New System.Drawing.Point(190, 174)
        Me.lblSetMeasPowerUnits_Parm.Name = "lblSetMeasPowerUnits_Parm"
        Me.lblSetMeasPowerUnits_Parm.Size = New System.Drawing.Size(64, 13)
        Me.lblSetMeasPowerUnits_Parm.TabIndex = 130
        Me.lblSetMeasPowerUnits_Parm.Text = "Power Units"
        '
        'lblLB_GetMeasurementPowerUnits
        '
        Me.lblLB_GetMeasurementPowerUnits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetMeasurementPowerUnits.Location = New System.Drawing.Point(153, 228)
        Me.lblLB_GetMeasurementPowerUnits.Name = "lblLB_GetMeasurementPowerUnits"
        Me.lblLB_GetMeasurementPowerUnits.Size = New System.Drawing.Size(151, 23)
        Me.lblLB_GetMeasurementPowerUnits.TabIndex = 129
        Me.lblLB_GetMeasurementPowerUnits.Text = "-"
        Me.lblLB_GetMeasurementPowerUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetMeasurementPowerUnits
        '
        Me.btnLB_GetMeasurementPowerUnits.Location = New System.Drawing.Point(6, 228)
        Me.btnLB_GetMeasurementPowerUnits.Name = "btnLB_GetMeasurementPowerUnits"
        Me.btnLB_GetMeasurementPowerUnits.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetMeasurementPowerUnits.TabIndex = 128
        Me.btnLB_GetMeasurementPowerUnits.Text = "GetMeasPowerUnits"
        Me.btnLB_GetMeasurementPowerUnits.UseVisualStyleBackColor = True
        '
        'lblLB_SetMeasurementPowerUnits
        '
        Me.lblLB_SetMeasurementPowerUnits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetMeasurementPowerUnits.Location = New System.Drawing.Point(310, 189)
        Me.lblLB_SetMeasurementPowerUnits.Name = "lblLB_SetMeasurementPowerUnits"
        Me.lblLB_SetMeasurementPowerUnits.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetMeasurementPowerUnits.TabIndex = 127
        Me.lblLB_SetMeasurementPowerUnits.Text = "-"
        Me.lblLB_SetMeasurementPowerUnits.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_SetMeasurementPowerUnits
        '
        Me.btnLB_SetMeasurementPowerUnits.Location = New System.Drawing.Point(6, 189)
        Me.btnLB_SetMeasurementPowerUnits.Name = "btnLB_SetMeasurementPowerUnits"
        Me.btnLB_SetMeasurementPowerUnits.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetMeasurementPowerUnits.TabIndex = 126
        Me.btnLB_SetMeasurementPowerUnits.Text = "SetMeasPowerUnits"
        Me.btnLB_SetMeasurementPowerUnits.UseVisualStyleBackColor = True
        '
        'lblLB_GetAverages_Parm
        '
        Me.lblLB_GetAverages_Parm.AutoSize = True
        Me.lblLB_GetAverages_Parm.Location = New System.Drawing.Point(202, 290)
        Me.lblLB_GetAverages_Parm.Name = "lblLB_GetAverages_Parm"
        Me.lblLB_GetAverages_Parm.Size = New System.Drawing.Size(52, 13)
        Me.lblLB_GetAverages_Parm.TabIndex = 125
        Me.lblLB_GetAverages_Parm.Text = "Averages"
        '
        'lblLB_SetAverages_Parm
        '
        Me.lblLB_SetAverages_Parm.AutoSize = True
        Me.lblLB_SetAverages_Parm.Location = New System.Drawing.Point(202, 251)
        Me.lblLB_SetAverages_Parm.Name = "lblLB_SetAverages_Parm"
        Me.lblLB_SetAverages_Parm.Size = New System.Drawing.Size(52, 13)
        Me.lblLB_SetAverages_Parm.TabIndex = 124
        Me.lblLB_SetAverages_Parm.Text = "Averages"
        '
        'txtLB_GetAverages
        '
        Me.txtLB_GetAverages.Location = New System.Drawing.Point(153, 306)
        Me.txtLB_GetAverages.Name = "txtLB_GetAverages"
        Me.txtLB_GetAverages.Size = New System.Drawing.Size(151, 20)
        Me.txtLB_GetAverages.TabIndex = 123
        Me.txtLB_GetAverages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLB_SetAverages
        '
        Me.txtLB_SetAverages.Location = New System.Drawing.Point(153, 267)
        Me.txtLB_SetAverages.Name = "txtLB_SetAverages"
        Me.txtLB_SetAverages.Size = New System.Drawing.Size(151, 20)
        Me.txtLB_SetAverages.TabIndex = 122
        Me.txtLB_SetAverages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnLB_GetAverages
        '
        Me.btnLB_GetAverages.Location = New System.Drawing.Point(6, 304)
        Me.btnLB_GetAverages.Name = "btnLB_GetAverages"
        Me.btnLB_GetAverages.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetAverages.TabIndex = 121
        Me.btnLB_GetAverages.Text = "LB_GetAverages( )"
        Me.btnLB_GetAverages.UseVisualStyleBackColor = True
        '
        'lblLB_SetAverages
        '
        Me.lblLB_SetAverages.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetAverages.Location = New System.Drawing.Point(310, 265)
        Me.lblLB_SetAverages.Name = "lblLB_SetAverages"
        Me.lblLB_SetAverages.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetAverages.TabIndex = 120
        Me.lblLB_SetAverages.Text = "-"
        Me.lblLB_SetAverages.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_SetAverages
        '
        Me.btnLB_SetAverages.Location = New System.Drawing.Point(6, 267)
        Me.btnLB_SetAverages.Name = "btnLB_SetAverages"
        Me.btnLB_SetAverages.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetAverages.TabIndex = 119
        Me.btnLB_SetAverages.Text = "LB_SetAverages( )"
        Me.btnLB_SetAverages.UseVisualStyleBackColor = True
        '
        'lblLB_GetFrequency_Parm
        '
        Me.lblLB_GetFrequency_Parm.AutoSize = True
        Me.lblLB_GetFrequency_Parm.Location = New System.Drawing.Point(188, 137)
        Me.lblLB_GetFrequency_Parm.Name = "lblLB_GetFrequency_Parm"
        Me.lblLB_GetFrequency_Parm.Size = New System.Drawing.Size(79, 13)
        Me.lblLB_GetFrequency_Parm.TabIndex = 118
        Me.lblLB_GetFrequency_Parm.Text = "Frequency (Hz)"
        '
        'lblLB_SetFrequency_Parm
        '
        Me.lblLB_SetFrequency_Parm.AutoSize = True
        Me.lblLB_SetFrequency_Parm.Location = New System.Drawing.Point(188, 94)
        Me.lblLB_SetFrequency_Parm.Name = "lblLB_SetFrequency_Parm"
        Me.lblLB_SetFrequency_Parm.Size = New System.Drawing.Size(79, 13)
        Me.lblLB_SetFrequency_Parm.TabIndex = 117
        Me.lblLB_SetFrequency_Parm.Text = "Frequency (Hz)"
        '
        'txtLB_GetFrequency
        '
        Me.txtLB_GetFrequency.Location = New System.Drawing.Point(153, 151)
        Me.txtLB_GetFrequency.Name = "txtLB_GetFrequency"
        Me.txtLB_GetFrequency.Size = New System.Drawing.Size(151, 20)
        Me.txtLB_GetFrequency.TabIndex = 116
        Me.txtLB_GetFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtLB_SetFrequency
        '
        Me.txtLB_SetFrequency.Location = New System.Drawing.Point(153, 113)
        Me.txtLB_SetFrequency.Name = "txtLB_SetFrequency"
        Me.txtLB_SetFrequency.Size = New System.Drawing.Size(151, 20)
        Me.txtLB_SetFrequency.TabIndex = 115
        Me.txtLB_SetFrequency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLB_GetFrequency
        '
        Me.lblLB_GetFrequency.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetFrequency.Location = New System.Drawing.Point(310, 150)
        Me.lblLB_GetFrequency.Name = "lblLB_GetFrequency"
        Me.lblLB_GetFrequency.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_GetFrequency.TabIndex = 114
        Me.lblLB_GetFrequency.Text = "-"
        Me.lblLB_GetFrequency.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetFrequency
        '
        Me.btnLB_GetFrequency.Location = New System.Drawing.Point(6, 150)
        Me.btnLB_GetFrequency.Name = "btnLB_GetFrequency"
        Me.btnLB_GetFrequency.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetFrequency.TabIndex = 113
        Me.btnLB_GetFrequency.Text = "LB_GetFrequency( )"
        Me.btnLB_GetFrequency.UseVisualStyleBackColor = True
        '
        'btnLB_SetFrequency
        '
        Me.btnLB_SetFrequency.Location = New System.Drawing.Point(6, 110)
        Me.btnLB_SetFrequency.Name = "btnLB_SetFrequency"
        Me.btnLB_SetFrequency.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetFrequency.TabIndex = 112
        Me.btnLB_SetFrequency.Text = "LB_SetFrequency( )"
        Me.btnLB_SetFrequency.UseVisualStyleBackColor = True
        '
        'cbLB_MeasurePulse
        '
        Me.cbLB_MeasurePulse.AutoSize = True
        Me.cbLB_MeasurePulse.Location = New System.Drawing.Point(631, 77)
        Me.cbLB_MeasurePulse.Name = "cbLB_MeasurePulse"
        Me.cbLB_MeasurePulse.Size = New System.Drawing.Size(48, 17)
        Me.cbLB_MeasurePulse.TabIndex = 111
        Me.cbLB_MeasurePulse.Text = "Cont"
        Me.cbLB_MeasurePulse.UseVisualStyleBackColor = True
        '
        'lblLB_MeasurePulse
        '
        Me.lblLB_MeasurePulse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_MeasurePulse.Location = New System.Drawing.Point(410, 102)
        Me.lblLB_MeasurePulse.Name = "lblLB_MeasurePulse"
        Me.lblLB_MeasurePulse.Size = New System.Drawing.Size(468, 58)
        Me.lblLB_MeasurePulse.TabIndex = 110
        Me.lblLB_MeasurePulse.Text = "-"
        Me.lblLB_MeasurePulse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_MeasurePulse
        '
        Me.btnLB_MeasurePulse.Location = New System.Drawing.Point(410, 71)
        Me.btnLB_MeasurePulse.Name = "btnLB_MeasurePulse"
        Me.btnLB_MeasurePulse.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_MeasurePulse.TabIndex = 109
        Me.btnLB_MeasurePulse.Text = "LB_MeasurePulse( )"
        Me.btnLB_MeasurePulse.UseVisualStyleBackColor = True
        '
        'cbLB_MeasureCW
        '
        Me.cbLB_MeasureCW.AutoSize = True
        Me.cbLB_MeasureCW.Location = New System.Drawing.Point(631, 19)
        Me.cbLB_MeasureCW.Name = "cbLB_MeasureCW"
        Me.cbLB_MeasureCW.Size = New System.Drawing.Size(48, 17)
        Me.cbLB_MeasureCW.TabIndex = 108
        Me.cbLB_MeasureCW.Text = "Cont"
        Me.cbLB_MeasureCW.UseVisualStyleBackColor = True
        '
        'lblLB_MeasureCW
        '
        Me.lblLB_MeasureCW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_MeasureCW.Location = New System.Drawing.Point(410, 42)
        Me.lblLB_MeasureCW.Name = "lblLB_MeasureCW"
        Me.lblLB_MeasureCW.Size = New System.Drawing.Size(468, 23)
        Me.lblLB_MeasureCW.TabIndex = 107
        Me.lblLB_MeasureCW.Text = "-"
        Me.lblLB_MeasureCW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_MeasureCW
        '
        Me.btnLB_MeasureCW.Location = New System.Drawing.Point(410, 13)
        Me.btnLB_MeasureCW.Name = "btnLB_MeasureCW"
        Me.btnLB_MeasureCW.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_MeasureCW.TabIndex = 106
        Me.btnLB_MeasureCW.Text = "LB_MeasureCW( )"
        Me.btnLB_MeasureCW.UseVisualStyleBackColor = True
        '
        'lblLB_InitializeSensor_SN
        '
        Me.lblLB_InitializeSensor_SN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_InitializeSensor_SN.Location = New System.Drawing.Point(153, 71)
        Me.lblLB_InitializeSensor_SN.Name = "lblLB_InitializeSensor_SN"
        Me.lblLB_InitializeSensor_SN.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_InitializeSensor_SN.TabIndex = 61
        Me.lblLB_InitializeSensor_SN.Text = "-"
        Me.lblLB_InitializeSensor_SN.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_InitializeSensor_Addr
        '
        Me.lblLB_InitializeSensor_Addr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_InitializeSensor_Addr.Location = New System.Drawing.Point(153, 42)
        Me.lblLB_InitializeSensor_Addr.Name = "lblLB_InitializeSensor_Addr"
        Me.lblLB_InitializeSensor_Addr.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_InitializeSensor_Addr.TabIndex = 60
        Me.lblLB_InitializeSensor_Addr.Text = "-"
        Me.lblLB_InitializeSensor_Addr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_InitializeSensor_Idx
        '
        Me.lblLB_InitializeSensor_Idx.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_InitializeSensor_Idx.Location = New System.Drawing.Point(153, 13)
        Me.lblLB_InitializeSensor_Idx.Name = "lblLB_InitializeSensor_Idx"
        Me.lblLB_InitializeSensor_Idx.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_InitializeSensor_Idx.TabIndex = 59
        Me.lblLB_InitializeSensor_Idx.Text = "-"
        Me.lblLB_InitializeSensor_Idx.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_InitializeSensor_SN
        '
        Me.btnLB_InitializeSensor_SN.Location = New System.Drawing.Point(6, 71)
        Me.btnLB_InitializeSensor_SN.Name = "btnLB_InitializeSensor_SN"
        Me.btnLB_InitializeSensor_SN.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_InitializeSensor_SN.TabIndex = 57
        Me.btnLB_InitializeSensor_SN.Text = "LB_InitializeSensor_SN( )"
        Me.btnLB_InitializeSensor_SN.UseVisualStyleBackColor = True
        '
        'btnLB_InitializeSensor_Addr
        '
        Me.btnLB_InitializeSensor_Addr.Location = New System.Drawing.Point(6, 42)
        Me.btnLB_InitializeSensor_Addr.Name = "btnLB_InitializeSensor_Addr"
        Me.btnLB_InitializeSensor_Addr.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_InitializeSensor_Addr.TabIndex = 55
        Me.btnLB_InitializeSensor_Addr.Text = "LB_InitializeSensor_Addr( )"
        Me.btnLB_InitializeSensor_Addr.UseVisualStyleBackColor = True
        '
        'btnLB_InitializeSensor_Idx
        '
        Me.btnLB_InitializeSensor_Idx.Location = New System.Drawing.Point(6, 13)
        Me.btnLB_InitializeSensor_Idx.Name = "btnLB_InitializeSensor_Idx"
        Me.btnLB_InitializeSensor_Idx.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_InitializeSensor_Idx.TabIndex = 53
        Me.btnLB_InitializeSensor_Idx.Text = "LB_InitializeSensor_Idx( )"
        Me.btnLB_InitializeSensor_Idx.UseVisualStyleBackColor = True
        '
        'tabMeasSettings_1
        '
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetResponse)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetPulseReference)
        Me.tabMeasSettings_1.Controls.Add(Me.cboLB_SetResponseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetResponseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_GetResponseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_GetResponseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetResponseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetResponse)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetPulseReference)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_GetCWReference)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_GetCWReference)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetCWReference)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetCWReference)
        Me.tabMeasSettings_1.Controls.Add(Me.udLB_SetCWReference)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_GetOffset)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_GetOffset)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetOffset)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetOffset)
        Me.tabMeasSettings_1.Controls.Add(Me.udLB_SetOffset)
        Me.tabMeasSettings_1.Controls.Add(Me.cboLB_SetOffsetEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetOffsetEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_GetOffsetEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_GetOffsetEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetOffsetEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnGetDutyCyclePerCent)
        Me.tabMeasSettings_1.Controls.Add(Me.lblGetDutyCyclePerCent)
        Me.tabMeasSettings_1.Controls.Add(Me.cboSetDutyCycleEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblSetDutyCycleEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblGetDutyCycleEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnGetDutyCycleEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnSetDutyCycleEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnSetDutyCyclePerCent)
        Me.tabMeasSettings_1.Controls.Add(Me.lblSetDutyCyclePerCent)
        Me.tabMeasSettings_1.Controls.Add(Me.udSetDutyCyclePerCent)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_GetPulseCriteria)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_GetPulseCriteria)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetPulseCriteria)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetPulseCriteria)
        Me.tabMeasSettings_1.Controls.Add(Me.udLB_SetPulseCriteria)
        Me.tabMeasSettings_1.Controls.Add(Me.cboSetAutoPulseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblSetAutoPulseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.lblGetAutoPulseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnGetAutoPulseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.btnSetAutoPulseEnabled)
        Me.tabMeasSettings_1.Controls.Add(Me.cboLB_SetAntiAliasing)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_SetAntiAliasing)
        Me.tabMeasSettings_1.Controls.Add(Me.lblLB_GetAntiAliasing)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_GetAntiAliasing)
        Me.tabMeasSettings_1.Controls.Add(Me.btnLB_SetAntiAliasing)
        Me.tabMeasSettings_1.Location = New System.Drawing.Point(4, 22)
        Me.tabMeasSettings_1.Name = "tabMeasSettings_1"
        Me.tabMeasSettings_1.Size = New System.Drawing.Size(935, 444)
        Me.tabMeasSettings_1.TabIndex = 3
        Me.tabMeasSettings_1.Text = "Meas Criteria & Offsets"
        Me.tabMeasSettings_1.UseVisualStyleBackColor = True
        '
        'lblLB_SetResponse
        '
        Me.lblLB_SetResponse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetResponse.Location = New System.Drawing.Point(559, 273)
        Me.lblLB_SetResponse.Name = "lblLB_SetResponse"
        Me.lblLB_SetResponse.Size = New System.Drawing.Size(161, 23)
        Me.lblLB_SetResponse.TabIndex = 222
        Me.lblLB_SetResponse.Text = "-"
        Me.lblLB_SetResponse.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_SetPulseReference
        '
        Me.lblLB_SetPulseReference.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetPulseReference.Location = New System.Drawing.Point(559, 190)
        Me.lblLB_SetPulseReference.Name = "lblLB_SetPulseReference"
        Me.lblLB_SetPulseReference.Size = New System.Drawing.Size(161, 23)
        Me.lblLB_SetPulseReference.TabIndex = 221
        Me.lblLB_SetPulseReference.Text = "-"
        Me.lblLB_SetPulseReference.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboLB_SetResponseEnabled
        '
        Me.cboLB_SetResponseEnabled.FormattingEnabled = True
        Me.cboLB_SetResponseEnabled.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboLB_SetResponseEnabled.Location = New System.Drawing.Point(532, 220)
        Me.cboLB_SetResponseEnabled.Name = "cboLB_SetResponseEnabled"
        Me.cboLB_SetResponseEnabled.Size = New System.Drawing.Size(92, 21)
        Me.cboLB_SetResponseEnabled.TabIndex = 220
        '
        'lblLB_SetResponseEnabled
        '
        Me.lblLB_SetResponseEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetResponseEnabled.Location = New System.Drawing.Point(630, 219)
        Me.lblLB_SetResponseEnabled.Name = "lblLB_SetResponseEnabled"
        Me.lblLB_SetResponseEnabled.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetResponseEnabled.TabIndex = 219
        Me.lblLB_SetResponseEnabled.Text = "-"
        Me.lblLB_SetResponseEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_GetResponseEnabled
        '
        Me.lblLB_GetResponseEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetResponseEnabled.Location = New System.Drawing.Point(532, 247)
        Me.lblLB_GetResponseEnabled.Name = "lblLB_GetResponseEnabled"
        Me.lblLB_GetResponseEnabled.Size = New System.Drawing.Size(190, 23)
        Me.lblLB_GetResponseEnabled.TabIndex = 218
        Me.lblLB_GetResponseEnabled.Text = "-"
        Me.lblLB_GetResponseEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetResponseEnabled
        '
        Me.btnLB_GetResponseEnabled.Location = New System.Drawing.Point(385, 245)
        Me.btnLB_GetResponseEnabled.Name = "btnLB_GetResponseEnabled"
        Me.btnLB_GetResponseEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetResponseEnabled.TabIndex = 217
        Me.btnLB_GetResponseEnabled.Text = "LB_GetResponseEnabled"
        Me.btnLB_GetResponseEnabled.UseVisualStyleBackColor = True
        '
        'btnLB_SetResponseEnabled
        '
        Me.btnLB_SetResponseEnabled.Location = New System.Drawing.Point(385, 219)
        Me.btnLB_SetResponseEnabled.Name = "btnLB_SetResponseEnabled"
        Me.btnLB_SetResponseEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetResponseEnabled.TabIndex = 216
        Me.btnLB_SetResponseEnabled.Text = "LB_SetResponseEnabled"
        Me.btnLB_SetResponseEnabled.UseVisualStyleBackColor = True
        '
        'btnLB_SetResponse
        '
        Me.btnLB_SetResponse.Location = New System.Drawing.Point(385, 273)
        Me.btnLB_SetResponse.Name = "btnLB_SetResponse"
        Me.btnLB_SetResponse.Size = New System.Drawing.Size(168, 23)
        Me.btnLB_SetResponse.TabIndex = 215
        Me.btnLB_SetResponse.Text = "LB_Get(Set)Response..."
        Me.btnLB_SetResponse.UseVisualStyleBackColor = True
        '
        'btnLB_SetPulseReference
        '
        Me.btnLB_SetPulseReference.Location = New System.Drawing.Point(385, 190)
        Me.btnLB_SetPulseReference.Name = "btnLB_SetPulseReference"
        Me.btnLB_SetPulseReference.Size = New System.Drawing.Size(168, 23)
        Me.btnLB_SetPulseReference.TabIndex = 214
        Me.btnLB_SetPulseReference.Text = "LB_Get(Set)PulseReference..."
        Me.btnLB_SetPulseReference.UseVisualStyleBackColor = True
        '
        'btnLB_GetCWReference
        '
        Me.btnLB_GetCWReference.Location = New System.Drawing.Point(385, 160)
        Me.btnLB_GetCWReference.Name = "btnLB_GetCWReference"
        Me.btnLB_GetCWReference.Size = New System.Drawing.Size(141, 24)
        Me.btnLB_GetCWReference.TabIndex = 213
        Me.btnLB_GetCWReference.Text = "LB_GetCWReference"
        Me.btnLB_GetCWReference.UseVisualStyleBackColor = True
        '
        'lblLB_GetCWReference
        '
        Me.lblLB_GetCWReference.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetCWReference.Location = New System.Drawing.Point(532, 160)
        Me.lblLB_GetCWReference.Name = "lblLB_GetCWReference"
        Me.lblLB_GetCWReference.Size = New System.Drawing.Size(188, 24)
        Me.lblLB_GetCWReference.TabIndex = 212
        Me.lblLB_GetCWReference.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_SetCWReference
        '
        Me.btnLB_SetCWReference.Location = New System.Drawing.Point(385, 130)
        Me.btnLB_SetCWReference.Name = "btnLB_SetCWReference"
        Me.btnLB_SetCWReference.Size = New System.Drawing.Size(141, 24)
        Me.btnLB_SetCWReference.TabIndex = 211
        Me.btnLB_SetCWReference.Text = "LB_SetCWReference"
        Me.btnLB_SetCWReference.UseVisualStyleBackColor = True
        '
        'lblLB_SetCWReference
        '
        Me.lblLB_SetCWReference.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetCWReference.Location = New System.Drawing.Point(617, 130)
        Me.lblLB_SetCWReference.Name = "lblLB_SetCWReference"
        Me.lblLB_SetCWReference.Size = New System.Drawing.Size(103, 24)
        Me.lblLB_SetCWReference.TabIndex = 210
        Me.lblLB_SetCWReference.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udLB_SetCWReference
        '
        Me.udLB_SetCWReference.DecimalPlaces = 1
        Me.udLB_SetCWReference.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.udLB_SetCWReference.Location = New System.Drawing.Point(532, 132)
        Me.udLB_SetCWReference.Maximum = New Decimal(New Integer() {210, 0, 0, 0})
        Me.udLB_SetCWReference.Minimum = New Decimal(New Integer() {210, 0, 0, -2147483648})
        Me.udLB_SetCWReference.Name = "udLB_SetCWReference"
        Me.udLB_SetCWReference.Size = New System.Drawing.Size(79, 20)
        Me.udLB_SetCWReference.TabIndex = 209
        Me.udLB_SetCWReference.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnLB_GetOffset
        '
        Me.btnLB_GetOffset.Location = New System.Drawing.Point(385, 100)
        Me.btnLB_GetOffset.Name = "btnLB_GetOffset"
        Me.btnLB_GetOffset.Size = New System.Drawing.Size(141, 24)
        Me.btnLB_GetOffset.TabIndex = 208
        Me.btnLB_GetOffset.Text = "LB_GetOffset"
        Me.btnLB_GetOffset.UseVisualStyleBackColor = True
        '
        'lblLB_GetOffset
        '
        Me.lblLB_GetOffset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetOffset.Location = New System.Drawing.Point(532, 100)
        Me.lblLB_GetOffset.Name = "lblLB_GetOffset"
        Me.lblLB_GetOffset.Size = New System.Drawing.Size(188, 24)
        Me.lblLB_GetOffset.TabIndex = 207
        Me.lblLB_GetOffset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_SetOffset
        '
        Me.btnLB_SetOffset.Location = New System.Drawing.Point(385, 70)
        Me.btnLB_SetOffset.Name = "btnLB_SetOffset"
        Me.btnLB_SetOffset.Size = New System.Drawing.Size(141, 24)
        Me.btnLB_SetOffset.TabIndex = 206
        Me.btnLB_SetOffset.Text = "LB_SetOffset"
        Me.btnLB_SetOffset.UseVisualStyleBackColor = True
        '
        'lblLB_SetOffset
        '
        Me.lblLB_SetOffset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetOffset.Location = New System.Drawing.Point(617, 70)
        Me.lblLB_SetOffset.Name = "lblLB_SetOffset"
        Me.lblLB_SetOffset.Size = New System.Drawing.Size(103, 24)
        Me.lblLB_SetOffset.TabIndex = 205
        Me.lblLB_SetOffset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udLB_SetOffset
        '
        Me.udLB_SetOffset.DecimalPlaces = 1
        Me.udLB_SetOffset.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.udLB_SetOffset.Location = New System.Drawing.Point(532, 72)
        Me.udLB_SetOffset.Maximum = New Decimal(New Integer() {210, 0, 0, 0})
        Me.udLB_SetOffset.Minimum = New Decimal(New Integer() {210, 0, 0, -2147483648})
        Me.udLB_SetOffset.Name = "udLB_SetOffset"
        Me.udLB_SetOffset.Size = New System.Drawing.Size(79, 20)
        Me.udLB_SetOffset.TabIndex = 204
        Me.udLB_SetOffset.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboLB_SetOffsetEnabled
        '
        Me.cboLB_SetOffsetEnabled.FormattingEnabled = True
        Me.cboLB_SetOffsetEnabled.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboLB_SetOffsetEnabled.Location = New System.Drawing.Point(532, 15)
        Me.cboLB_SetOffsetEnabled.Name = "cboLB_SetOffsetEnabled"
        Me.cboLB_SetOffsetEnabled.Size = New System.Drawing.Size(92, 21)
        Me.cboLB_SetOffsetEnabled.TabIndex = 203
        '
        'lblLB_SetOffsetEnabled
        '
        Me.lblLB_SetOffsetEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetOffsetEnabled.Location = New System.Drawing.Point(630, 14)
        Me.lblLB_SetOffsetEnabled.Name = "lblLB_SetOffsetEnabled"
        Me.lblLB_SetOffsetEnabled.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetOffsetEnabled.TabIndex = 202
        Me.lblLB_SetOffsetEnabled.Text = "-"
        Me.lblLB_SetOffsetEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_GetOffsetEnabled
        '
        Me.lblLB_GetOffsetEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetOffsetEnabled.Location = New System.Drawing.Point(532, 42)
        Me.lblLB_GetOffsetEnabled.Name = "lblLB_GetOffsetEnabled"
        Me.lblLB_GetOffsetEnabled.Size = New System.Drawing.Size(190, 23)
        Me.lblLB_GetOffsetEnabled.TabIndex = 201
        Me.lblLB_GetOffsetEnabled.Text = "-"
        Me.lblLB_GetOffsetEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetOffsetEnabled
        '
        Me.btnLB_GetOffsetEnabled.Location = New System.Drawing.Point(385, 40)
        Me.btnLB_GetOffsetEnabled.Name = "btnLB_GetOffsetEnabled"
        Me.btnLB_GetOffsetEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetOffsetEnabled.TabIndex = 200
        Me.btnLB_GetOffsetEnabled.Text = "LB_GetOffsetEnabled"
        Me.btnLB_GetOffsetEnabled.UseVisualStyleBackColor = True
        '
        'btnLB_SetOffsetEnabled
        '
        Me.btnLB_SetOffsetEnabled.Location = New System.Drawing.Point(385, 14)
        Me.btnLB_SetOffsetEnabled.Name = "btnLB_SetOffsetEnabled"
        Me.btnLB_SetOffsetEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetOffsetEnabled.TabIndex = 199
        Me.btnLB_SetOffsetEnabled.Text = "LB_SetOffsetEnabled"
        Me.btnLB_SetOffsetEnabled.UseVisualStyleBackColor = True
        '
        'btnGetDutyCyclePerCent
        '
        Me.btnGetDutyCyclePerCent.Location = New System.Drawing.Point(6, 270)
        Me.btnGetDutyCyclePerCent.Name = "btnGetDutyCyclePerCent"
        Me.btnGetDutyCyclePerCent.Size = New System.Drawing.Size(141, 24)
        Me.btnGetDutyCyclePerCent.TabIndex = 198
        Me.btnGetDutyCyclePerCent.Text = "GetDutyCyclePerCent"
        Me.btnGetDutyCyclePerCent.UseVisualStyleBackColor = True
        '
        'lblGetDutyCyclePerCent
        '
        Me.lblGetDutyCyclePerCent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetDutyCyclePerCent.Location = New System.Drawing.Point(153, 270)
        Me.lblGetDutyCyclePerCent.Name = "lblGetDutyCyclePerCent"
        Me.lblGetDutyCyclePerCent.Size = New System.Drawing.Size(188, 24)
        Me.lblGetDutyCyclePerCent.TabIndex = 197
        Me.lblGetDutyCyclePerCent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboSetDutyCycleEnabled
        '
        Me.cboSetDutyCycleEnabled.FormattingEnabled = True
        Me.cboSetDutyCycleEnabled.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboSetDutyCycleEnabled.Location = New System.Drawing.Point(153, 185)
        Me.cboSetDutyCycleEnabled.Name = "cboSetDutyCycleEnabled"
        Me.cboSetDutyCycleEnabled.Size = New System.Drawing.Size(92, 21)
        Me.cboSetDutyCycleEnabled.TabIndex = 196
        '
        'lblSetDutyCycleEnabled
        '
        Me.lblSetDutyCycleEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetDutyCycleEnabled.Location = New System.Drawing.Point(251, 184)
        Me.lblSetDutyCycleEnabled.Name = "lblSetDutyCycleEnabled"
        Me.lblSetDutyCycleEnabled.Size = New System.Drawing.Size(92, 23)
        Me.lblSetDutyCycleEnabled.TabIndex = 195
        Me.lblSetDutyCycleEnabled.Text = "-"
        Me.lblSetDutyCycleEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetDutyCycleEnabled
        '
        Me.lblGetDutyCycleEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetDutyCycleEnabled.Location = New System.Drawing.Point(153, 212)
        Me.lblGetDutyCycleEnabled.Name = "lblGetDutyCycleEnabled"
        Me.lblGetDutyCycleEnabled.Size = New System.Drawing.Size(190, 23)
        Me.lblGetDutyCycleEnabled.TabIndex = 194
        Me.lblGetDutyCycleEnabled.Text = "-"
        Me.lblGetDutyCycleEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetDutyCycleEnabled
        '
        Me.btnGetDutyCycleEnabled.Location = New System.Drawing.Point(6, 212)
        Me.btnGetDutyCycleEnabled.Name = "btnGetDutyCycleEnabled"
        Me.btnGetDutyCycleEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnGetDutyCycleEnabled.TabIndex = 193
        Me.btnGetDutyCycleEnabled.Text = "GetAutoPulseEnabled"
        Me.btnGetDutyCycleEnabled.UseVisualStyleBackColor = True
        '
        'btnSetDutyCycleEnabled
        '
        Me.btnSetDutyCycleEnabled.Location = New System.Drawing.Point(6, 184)
        Me.btnSetDutyCycleEnabled.Name = "btnSetDutyCycleEnabled"
        Me.btnSetDutyCycleEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnSetDutyCycleEnabled.TabIndex = 192
        Me.btnSetDutyCycleEnabled.Text = "SetDutyCycleEnabled"
        Me.btnSetDutyCycleEnabled.UseVisualStyleBackColor = True
        '
        'btnSetDutyCyclePerCent
        '
        Me.btnSetDutyCyclePerCent.Location = New System.Drawing.Point(6, 241)
        Me.btnSetDutyCyclePerCent.Name = "btnSetDutyCyclePerCent"
        Me.btnSetDutyCyclePerCent.Size = New System.Drawing.Size(141, 23)
        Me.btnSetDutyCyclePerCent.TabIndex = 188
        Me.btnSetDutyCyclePerCent.Text = "SetDutyCyclePerCent"
        Me.btnSetDutyCyclePerCent.UseVisualStyleBackColor = True
        '
        'lblSetDutyCyclePerCent
        '
        Me.lblSetDutyCyclePerCent.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetDutyCyclePerCent.Location = New System.Drawing.Point(251, 241)
        Me.lblSetDutyCyclePerCent.Name = "lblSetDutyCyclePerCent"
        Me.lblSetDutyCyclePerCent.Size = New System.Drawing.Size(92, 23)
        Me.lblSetDutyCyclePerCent.TabIndex = 187
        Me.lblSetDutyCyclePerCent.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udSetDutyCyclePerCent
        '
        Me.udSetDutyCyclePerCent.DecimalPlaces = 2
        Me.udSetDutyCyclePerCent.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.udSetDutyCyclePerCent.Location = New System.Drawing.Point(153, 242)
        Me.udSetDutyCyclePerCent.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udSetDutyCyclePerCent.Name = "udSetDutyCyclePerCent"
        Me.udSetDutyCyclePerCent.Size = New System.Drawing.Size(92, 20)
        Me.udSetDutyCyclePerCent.TabIndex = 186
        Me.udSetDutyCyclePerCent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udSetDutyCyclePerCent.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'btnLB_GetPulseCriteria
        '
        Me.btnLB_GetPulseCriteria.Location = New System.Drawing.Point(6, 154)
        Me.btnLB_GetPulseCriteria.Name = "btnLB_GetPulseCriteria"
        Me.btnLB_GetPulseCriteria.Size = New System.Drawing.Size(141, 24)
        Me.btnLB_GetPulseCriteria.TabIndex = 179
        Me.btnLB_GetPulseCriteria.Text = "LB_GetPulseCriteria"
        Me.btnLB_GetPulseCriteria.UseVisualStyleBackColor = True
        '
        'lblLB_GetPulseCriteria
        '
        Me.lblLB_GetPulseCriteria.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetPulseCriteria.Location = New System.Drawing.Point(153, 154)
        Me.lblLB_GetPulseCriteria.Name = "lblLB_GetPulseCriteria"
        Me.lblLB_GetPulseCriteria.Size = New System.Drawing.Size(188, 24)
        Me.lblLB_GetPulseCriteria.TabIndex = 178
        Me.lblLB_GetPulseCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_SetPulseCriteria
        '
        Me.btnLB_SetPulseCriteria.Location = New System.Drawing.Point(6, 124)
        Me.btnLB_SetPulseCriteria.Name = "btnLB_SetPulseCriteria"
        Me.btnLB_SetPulseCriteria.Size = New System.Drawing.Size(141, 24)
        Me.btnLB_SetPulseCriteria.TabIndex = 176
        Me.btnLB_SetPulseCriteria.Text = "LB_SetPulseCriteria"
        Me.btnLB_SetPulseCriteria.UseVisualStyleBackColor = True
        '
        'lblLB_SetPulseCriteria
        '
        Me.lblLB_SetPulseCriteria.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetPulseCriteria.Location = New System.Drawing.Point(238, 124)
        Me.lblLB_SetPulseCriteria.Name = "lblLB_SetPulseCriteria"
        Me.lblLB_SetPulseCriteria.Size = New System.Drawing.Size(103, 24)
        Me.lblLB_SetPulseCriteria.TabIndex = 175
        Me.lblLB_SetPulseCriteria.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udLB_SetPulseCriteria
        '
        Me.udLB_SetPulseCriteria.DecimalPlaces = 1
        Me.udLB_SetPulseCriteria.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udLB_SetPulseCriteria.Location = New System.Drawing.Point(153, 126)
        Me.udLB_SetPulseCriteria.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.udLB_SetPulseCriteria.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udLB_SetPulseCriteria.Name = "udLB_SetPulseCriteria"
        Me.udLB_SetPulseCriteria.Size = New System.Drawing.Size(79, 20)
        Me.udLB_SetPulseCriteria.TabIndex = 174
        Me.udLB_SetPulseCriteria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.udLB_SetPulseCriteria.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'cboSetAutoPulseEnabled
        '
        Me.cboSetAutoPulseEnabled.FormattingEnabled = True
        Me.cboSetAutoPulseEnabled.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboSetAutoPulseEnabled.Location = New System.Drawing.Point(153, 69)
        Me.cboSetAutoPulseEnabled.Name = "cboSetAutoPulseEnabled"
        Me.cboSetAutoPulseEnabled.Size = New System.Drawing.Size(92, 21)
        Me.cboSetAutoPulseEnabled.TabIndex = 173
        '
        'lblSetAutoPulseEnabled
        '
        Me.lblSetAutoPulseEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetAutoPulseEnabled.Location = New System.Drawing.Point(251, 68)
        Me.lblSetAutoPulseEnabled.Name = "lblSetAutoPulseEnabled"
        Me.lblSetAutoPulseEnabled.Size = New System.Drawing.Size(92, 23)
        Me.lblSetAutoPulseEnabled.TabIndex = 172
        Me.lblSetAutoPulseEnabled.Text = "-"
        Me.lblSetAutoPulseEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetAutoPulseEnabled
        '
        Me.lblGetAutoPulseEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetAutoPulseEnabled.Location = New System.Drawing.Point(153, 96)
        Me.lblGetAutoPulseEnabled.Name = "lblGetAutoPulseEnabled"
        Me.lblGetAutoPulseEnabled.Size = New System.Drawing.Size(190, 23)
        Me.lblGetAutoPulseEnabled.TabIndex = 171
        Me.lblGetAutoPulseEnabled.Text = "-"
        Me.lblGetAutoPulseEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetAutoPulseEnabled
        '
        Me.btnGetAutoPulseEnabled.Location = New System.Drawing.Point(6, 96)
        Me.btnGetAutoPulseEnabled.Name = "btnGetAutoPulseEnabled"
        Me.btnGetAutoPulseEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnGetAutoPulseEnabled.TabIndex = 170
        Me.btnGetAutoPulseEnabled.Text = "GetAutoPulseEnabled"
        Me.btnGetAutoPulseEnabled.UseVisualStyleBackColor = True
        '
        'btnSetAutoPulseEnabled
        '
        Me.btnSetAutoPulseEnabled.Location = New System.Drawing.Point(6, 68)
        Me.btnSetAutoPulseEnabled.Name = "btnSetAutoPulseEnabled"
        Me.btnSetAutoPulseEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnSetAutoPulseEnabled.TabIndex = 169
        Me.btnSetAutoPulseEnabled.Text = "SetAutoPulseEnabled"
        Me.btnSetAutoPulseEnabled.UseVisualStyleBackColor = True
        '
        'cboLB_SetAntiAliasing
        '
        Me.cboLB_SetAntiAliasing.FormattingEnabled = True
        Me.cboLB_SetAntiAliasing.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboLB_SetAntiAliasing.Location = New System.Drawing.Point(153, 14)
        Me.cboLB_SetAntiAliasing.Name = "cboLB_SetAntiAliasing"
        Me.cboLB_SetAntiAliasing.Size = New System.Drawing.Size(92, 21)
        Me.cboLB_SetAntiAliasing.TabIndex = 168
        '
        'lblLB_SetAntiAliasing
        '
        Me.lblLB_SetAntiAliasing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetAntiAliasing.Location = New System.Drawing.Point(251, 13)
        Me.lblLB_SetAntiAliasing.Name = "lblLB_SetAntiAliasing"
        Me.lblLB_SetAntiAliasing.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetAntiAliasing.TabIndex = 115
        Me.lblLB_SetAntiAliasing.Text = "-"
        Me.lblLB_SetAntiAliasing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_GetAntiAliasing
        '
        Me.lblLB_GetAntiAliasing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetAntiAliasing.Location = New System.Drawing.Point(153, 41)
        Me.lblLB_GetAntiAliasing.Name = "lblLB_GetAntiAliasing"
        Me.lblLB_GetAntiAliasing.Size = New System.Drawing.Size(190, 22)
        Me.lblLB_GetAntiAliasing.TabIndex = 114
        Me.lblLB_GetAntiAliasing.Text = "-"
        Me.lblLB_GetAntiAliasing.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetAntiAliasing
        '
        Me.btnLB_GetAntiAliasing.Location = New System.Drawing.Point(6, 41)
        Me.btnLB_GetAntiAliasing.Name = "btnLB_GetAntiAliasing"
        Me.btnLB_GetAntiAliasing.Size = New System.Drawing.Size(141, 22)
        Me.btnLB_GetAntiAliasing.TabIndex = 112
        Me.btnLB_GetAntiAliasing.Text = "LB_GetAntiAliasing"
        Me.btnLB_GetAntiAliasing.UseVisualStyleBackColor = True
        '
        'btnLB_SetAntiAliasing
        '
        Me.btnLB_SetAntiAliasing.Location = New System.Drawing.Point(6, 13)
        Me.btnLB_SetAntiAliasing.Name = "btnLB_SetAntiAliasing"
        Me.btnLB_SetAntiAliasing.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetAntiAliasing.TabIndex = 111
        Me.btnLB_SetAntiAliasing.Text = "LB_SetAntiAliasing"
        Me.btnLB_SetAntiAliasing.UseVisualStyleBackColor = True
        '
        'tabLimits
        '
        Me.tabLimits.Controls.Add(Me.lblGetDoubleSidedLimit_Rslt)
        Me.tabLimits.Controls.Add(Me.cboLB_SetDoubleSidedLimit_Rule)
        Me.tabLimits.Controls.Add(Me.cboSetSingleSidedLimit_Rule)
        Me.tabLimits.Controls.Add(Me.lblLB_GetLimitEnabled_State)
        Me.tabLimits.Controls.Add(Me.cboLB_SetLimitEnabled_State)
        Me.tabLimits.Controls.Add(Me.lblLB_GetLimitEnabled_Rslt)
        Me.tabLimits.Controls.Add(Me.lblLB_SetLimitEnabled_Rslt)
        Me.tabLimits.Controls.Add(Me.btnLB_GetLimitEnabled)
        Me.tabLimits.Controls.Add(Me.btnLB_SetLimitEnabled)
        Me.tabLimits.Controls.Add(Me.lblLB_SetDoubleSidedLimit)
        Me.tabLimits.Controls.Add(Me.lblGetDoubleSidedLimit)
        Me.tabLimits.Controls.Add(Me.btnSetDoubleSidedLimit)
        Me.tabLimits.Controls.Add(Me.btnGetDoubleSidedLimit)
        Me.tabLimits.Controls.Add(Me.btnSetSingleSidedLimit)
        Me.tabLimits.Controls.Add(Me.lblSetSingleSidedLimit)
        Me.tabLimits.Controls.Add(Me.udSetSingleSidedLimit)
        Me.tabLimits.Controls.Add(Me.udLB_SetDoubleSidedLimit_Lower)
        Me.tabLimits.Controls.Add(Me.udLB_SetDoubleSidedLimit_Upper)
        Me.tabLimits.Controls.Add(Me.btnLB_GetSingleSidedLimit)
        Me.tabLimits.Controls.Add(Me.lblGetSingleSidedLimit)
        Me.tabLimits.Location = New System.Drawing.Point(4, 22)
        Me.tabLimits.Name = "tabLimits"
        Me.tabLimits.Size = New System.Drawing.Size(935, 444)
        Me.tabLimits.TabIndex = 2
        Me.tabLimits.Text = "Limits"
        Me.tabLimits.UseVisualStyleBackColor = True
        '
        'lblGetDoubleSidedLimit_Rslt
        '
        Me.lblGetDoubleSidedLimit_Rslt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetDoubleSidedLimit_Rslt.Location = New System.Drawing.Point(356, 186)
        Me.lblGetDoubleSidedLimit_Rslt.Name = "lblGetDoubleSidedLimit_Rslt"
        Me.lblGetDoubleSidedLimit_Rslt.Size = New System.Drawing.Size(92, 23)
        Me.lblGetDoubleSidedLimit_Rslt.TabIndex = 171
        Me.lblGetDoubleSidedLimit_Rslt.Text = "-"
        Me.lblGetDoubleSidedLimit_Rslt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboLB_SetDoubleSidedLimit_Rule
        '
        Me.cboLB_SetDoubleSidedLimit_Rule.FormattingEnabled = True
        Me.cboLB_SetDoubleSidedLimit_Rule.Items.AddRange(New Object() {"BETWEEN_EXC", "BETWEEN_INC", "OUTSIDE_EXC", "OUTSIDE_INC"})
        Me.cboLB_SetDoubleSidedLimit_Rule.Location = New System.Drawing.Point(261, 130)
        Me.cboLB_SetDoubleSidedLimit_Rule.Name = "cboLB_SetDoubleSidedLimit_Rule"
        Me.cboLB_SetDoubleSidedLimit_Rule.Size = New System.Drawing.Size(92, 21)
        Me.cboLB_SetDoubleSidedLimit_Rule.TabIndex = 170
        '
        'cboSetSingleSidedLimit_Rule
        '
        Me.cboSetSingleSidedLimit_Rule.FormattingEnabled = True
        Me.cboSetSingleSidedLimit_Rule.Items.AddRange(New Object() {"PASS_LT", "PASS_LTE", "PASS_GT", "PASS_GTE"})
        Me.cboSetSingleSidedLimit_Rule.Location = New System.Drawing.Point(261, 101)
        Me.cboSetSingleSidedLimit_Rule.Name = "cboSetSingleSidedLimit_Rule"
        Me.cboSetSingleSidedLimit_Rule.Size = New System.Drawing.Size(92, 21)
        Me.cboSetSingleSidedLimit_Rule.TabIndex = 169
        '
        'lblLB_GetLimitEnabled_State
        '
        Me.lblLB_GetLimitEnabled_State.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetLimitEnabled_State.Location = New System.Drawing.Point(163, 42)
        Me.lblLB_GetLimitEnabled_State.Name = "lblLB_GetLimitEnabled_State"
        Me.lblLB_GetLimitEnabled_State.Size = New System.Drawing.Size(92, 24)
        Me.lblLB_GetLimitEnabled_State.TabIndex = 168
        Me.lblLB_GetLimitEnabled_State.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboLB_SetLimitEnabled_State
        '
        Me.cboLB_SetLimitEnabled_State.FormattingEnabled = True
        Me.cboLB_SetLimitEnabled_State.Items.AddRange(New Object() {"LIMITS_OFF", "SINGLE_SIDED", "DOUBLE_SIDED"})
        Me.cboLB_SetLimitEnabled_State.Location = New System.Drawing.Point(163, 13)
        Me.cboLB_SetLimitEnabled_State.Name = "cboLB_SetLimitEnabled_State"
        Me.cboLB_SetLimitEnabled_State.Size = New System.Drawing.Size(92, 21)
        Me.cboLB_SetLimitEnabled_State.TabIndex = 167
        '
        'lblLB_GetLimitEnabled_Rslt
        '
        Me.lblLB_GetLimitEnabled_Rslt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_GetLimitEnabled_Rslt.Location = New System.Drawing.Point(259, 42)
        Me.lblLB_GetLimitEnabled_Rslt.Name = "lblLB_GetLimitEnabled_Rslt"
        Me.lblLB_GetLimitEnabled_Rslt.Size = New System.Drawing.Size(92, 24)
        Me.lblLB_GetLimitEnabled_Rslt.TabIndex = 166
        Me.lblLB_GetLimitEnabled_Rslt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLB_SetLimitEnabled_Rslt
        '
        Me.lblLB_SetLimitEnabled_Rslt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetLimitEnabled_Rslt.Location = New System.Drawing.Point(259, 13)
        Me.lblLB_SetLimitEnabled_Rslt.Name = "lblLB_SetLimitEnabled_Rslt"
        Me.lblLB_SetLimitEnabled_Rslt.Size = New System.Drawing.Size(92, 24)
        Me.lblLB_SetLimitEnabled_Rslt.TabIndex = 165
        Me.lblLB_SetLimitEnabled_Rslt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnLB_GetLimitEnabled
        '
        Me.btnLB_GetLimitEnabled.Location = New System.Drawing.Point(16, 42)
        Me.btnLB_GetLimitEnabled.Name = "btnLB_GetLimitEnabled"
        Me.btnLB_GetLimitEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetLimitEnabled.TabIndex = 164
        Me.btnLB_GetLimitEnabled.Text = "LB_GetLimitEnabled"
        Me.btnLB_GetLimitEnabled.UseVisualStyleBackColor = True
        '
        'btnLB_SetLimitEnabled
        '
        Me.btnLB_SetLimitEnabled.Location = New System.Drawing.Point(16, 13)
        Me.btnLB_SetLimitEnabled.Name = "btnLB_SetLimitEnabled"
        Me.btnLB_SetLimitEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_SetLimitEnabled.TabIndex = 163
        Me.btnLB_SetLimitEnabled.Text = "LB_SetLimitEnabled"
        Me.btnLB_SetLimitEnabled.UseVisualStyleBackColor = True
        '
        'lblLB_SetDoubleSidedLimit
        '
        Me.lblLB_SetDoubleSidedLimit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLB_SetDoubleSidedLimit.Location = New System.Drawing.Point(356, 129)
        Me.lblLB_SetDoubleSidedLimit.Name = "lblLB_SetDoubleSidedLimit"
        Me.lblLB_SetDoubleSidedLimit.Size = New System.Drawing.Size(92, 23)
        Me.lblLB_SetDoubleSidedLimit.TabIndex = 162
        Me.lblLB_SetDoubleSidedLimit.Text = "-"
        Me.lblLB_SetDoubleSidedLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetDoubleSidedLimit
        '
        Me.lblGetDoubleSidedLimit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetDoubleSidedLimit.Location = New System.Drawing.Point(163, 186)
        Me.lblGetDoubleSidedLimit.Name = "lblGetDoubleSidedLimit"
        Me.lblGetDoubleSidedLimit.Size = New System.Drawing.Size(190, 47)
        Me.lblGetDoubleSidedLimit.TabIndex = 159
        Me.lblGetDoubleSidedLimit.Text = "-"
        Me.lblGetDoubleSidedLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSetDoubleSidedLimit
        '
        Me.btnSetDoubleSidedLimit.Location = New System.Drawing.Point(16, 129)
        Me.btnSetDoubleSidedLimit.Name = "btnSetDoubleSidedLimit"
        Me.btnSetDoubleSidedLimit.Size = New System.Drawing.Size(141, 23)
        Me.btnSetDoubleSidedLimit.TabIndex = 155
        Me.btnSetDoubleSidedLimit.Text = "SetDoubleSidedLimit"
        Me.btnSetDoubleSidedLimit.UseVisualStyleBackColor = True
        '
        'btnGetDoubleSidedLimit
        '
        Me.btnGetDoubleSidedLimit.Location = New System.Drawing.Point(16, 186)
        Me.btnGetDoubleSidedLimit.Name = "btnGetDoubleSidedLimit"
        Me.btnGetDoubleSidedLimit.Size = New System.Drawing.Size(141, 23)
        Me.btnGetDoubleSidedLimit.TabIndex = 152
        Me.btnGetDoubleSidedLimit.Text = "GetDoubleSidedLimit"
        Me.btnGetDoubleSidedLimit.UseVisualStyleBackColor = True
        '
        'btnSetSingleSidedLimit
        '
        Me.btnSetSingleSidedLimit.Location = New System.Drawing.Point(16, 100)
        Me.btnSetSingleSidedLimit.Name = "btnSetSingleSidedLimit"
        Me.btnSetSingleSidedLimit.Size = New System.Drawing.Size(141, 23)
        Me.btnSetSingleSidedLimit.TabIndex = 149
        Me.btnSetSingleSidedLimit.Text = "SetSingleSidedLimit"
        Me.btnSetSingleSidedLimit.UseVisualStyleBackColor = True
        '
        'lblSetSingleSidedLimit
        '
        Me.lblSetSingleSidedLimit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetSingleSidedLimit.Location = New System.Drawing.Point(358, 99)
        Me.lblSetSingleSidedLimit.Name = "lblSetSingleSidedLimit"
        Me.lblSetSingleSidedLimit.Size = New System.Drawing.Size(90, 24)
        Me.lblSetSingleSidedLimit.TabIndex = 148
        Me.lblSetSingleSidedLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udSetSingleSidedLimit
        '
        Me.udSetSingleSidedLimit.DecimalPlaces = 2
        Me.udSetSingleSidedLimit.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udSetSingleSidedLimit.Location = New System.Drawing.Point(163, 101)
        Me.udSetSingleSidedLimit.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udSetSingleSidedLimit.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.udSetSingleSidedLimit.Name = "udSetSingleSidedLimit"
        Me.udSetSingleSidedLimit.Size = New System.Drawing.Size(92, 20)
        Me.udSetSingleSidedLimit.TabIndex = 147
        Me.udSetSingleSidedLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'udLB_SetDoubleSidedLimit_Lower
        '
        Me.udLB_SetDoubleSidedLimit_Lower.DecimalPlaces = 2
        Me.udLB_SetDoubleSidedLimit_Lower.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udLB_SetDoubleSidedLimit_Lower.Location = New System.Drawing.Point(163, 158)
        Me.udLB_SetDoubleSidedLimit_Lower.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udLB_SetDoubleSidedLimit_Lower.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.udLB_SetDoubleSidedLimit_Lower.Name = "udLB_SetDoubleSidedLimit_Lower"
        Me.udLB_SetDoubleSidedLimit_Lower.Size = New System.Drawing.Size(92, 20)
        Me.udLB_SetDoubleSidedLimit_Lower.TabIndex = 146
        Me.udLB_SetDoubleSidedLimit_Lower.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'udLB_SetDoubleSidedLimit_Upper
        '
        Me.udLB_SetDoubleSidedLimit_Upper.DecimalPlaces = 2
        Me.udLB_SetDoubleSidedLimit_Upper.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.udLB_SetDoubleSidedLimit_Upper.Location = New System.Drawing.Point(163, 130)
        Me.udLB_SetDoubleSidedLimit_Upper.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udLB_SetDoubleSidedLimit_Upper.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.udLB_SetDoubleSidedLimit_Upper.Name = "udLB_SetDoubleSidedLimit_Upper"
        Me.udLB_SetDoubleSidedLimit_Upper.Size = New System.Drawing.Size(92, 20)
        Me.udLB_SetDoubleSidedLimit_Upper.TabIndex = 143
        Me.udLB_SetDoubleSidedLimit_Upper.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnLB_GetSingleSidedLimit
        '
        Me.btnLB_GetSingleSidedLimit.Location = New System.Drawing.Point(16, 71)
        Me.btnLB_GetSingleSidedLimit.Name = "btnLB_GetSingleSidedLimit"
        Me.btnLB_GetSingleSidedLimit.Size = New System.Drawing.Size(141, 23)
        Me.btnLB_GetSingleSidedLimit.TabIndex = 142
        Me.btnLB_GetSingleSidedLimit.Text = "GetSingleSidedLimit"
        Me.btnLB_GetSingleSidedLimit.UseVisualStyleBackColor = True
        '
        'lblGetSingleSidedLimit
        '
        Me.lblGetSingleSidedLimit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetSingleSidedLimit.Location = New System.Drawing.Point(164, 70)
        Me.lblGetSingleSidedLimit.Name = "lblGetSingleSidedLimit"
        Me.lblGetSingleSidedLimit.Size = New System.Drawing.Size(189, 24)
        Me.lblGetSingleSidedLimit.TabIndex = 141
        Me.lblGetSingleSidedLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabTriggering
        '
        Me.tabTriggering.Controls.Add(Me.btnGetTTLTriggerInTimeOut)
        Me.tabTriggering.Controls.Add(Me.lblGetTTLTriggerInTimeOut)
        Me.tabTriggering.Controls.Add(Me.btnSetTTLTriggerInTimeOut)
        Me.tabTriggering.Controls.Add(Me.lblSetTTLTriggerInTimeOut)
        Me.tabTriggering.Controls.Add(Me.udSetTTLTriggerInTimeOut)
        Me.tabTriggering.Controls.Add(Me.cboSetTTLTriggerOutInverted)
        Me.tabTriggering.Controls.Add(Me.lblSetTTLTriggerOutInverted)
        Me.tabTriggering.Controls.Add(Me.lblGetTTLTriggerOutInverted)
        Me.tabTriggering.Controls.Add(Me.btnGetTTLTriggerOutInverted)
        Me.tabTriggering.Controls.Add(Me.btnSetTTLTriggerOutInverted)
        Me.tabTriggering.Controls.Add(Me.cboSetTTLTriggerOutEnabled)
        Me.tabTriggering.Controls.Add(Me.lblSetTTLTriggerOutEnabled)
        Me.tabTriggering.Controls.Add(Me.lblGetTTLTriggerOutEnabled)
        Me.tabTriggering.Controls.Add(Me.btnGetTTLTriggerOutEnabled)
        Me.tabTriggering.Controls.Add(Me.btnSetTTLTriggerOutEnabled)
        Me.tabTriggering.Controls.Add(Me.cboSetTTLTriggerInInverted)
        Me.tabTriggering.Controls.Add(Me.lblSetTTLTriggerInInverted)
        Me.tabTriggering.Controls.Add(Me.lblGetTTLTriggerInInverted)
        Me.tabTriggering.Controls.Add(Me.btnGetTTLTriggerInInverted)
        Me.tabTriggering.Controls.Add(Me.btnSetTTLTriggerInInverted)
        Me.tabTriggering.Controls.Add(Me.cboSetTTLTriggerInEnabled)
        Me.tabTriggering.Controls.Add(Me.lblSetTTLTriggerInEnabled)
        Me.tabTriggering.Controls.Add(Me.lblGetTTLTriggerInEnabled)
        Me.tabTriggering.Controls.Add(Me.btnGetTTLTriggerInEnabled)
        Me.tabTriggering.Controls.Add(Me.btnSetTTLTriggerInEnabled)
        Me.tabTriggering.Location = New System.Drawing.Point(4, 22)
        Me.tabTriggering.Name = "tabTriggering"
        Me.tabTriggering.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTriggering.Size = New System.Drawing.Size(935, 444)
        Me.tabTriggering.TabIndex = 4
        Me.tabTriggering.Text = "Triggering"
        Me.tabTriggering.UseVisualStyleBackColor = True
        '
        'btnGetTTLTriggerInTimeOut
        '
        Me.btnGetTTLTriggerInTimeOut.Location = New System.Drawing.Point(6, 101)
        Me.btnGetTTLTriggerInTimeOut.Name = "btnGetTTLTriggerInTimeOut"
        Me.btnGetTTLTriggerInTimeOut.Size = New System.Drawing.Size(141, 24)
        Me.btnGetTTLTriggerInTimeOut.TabIndex = 233
        Me.btnGetTTLTriggerInTimeOut.Text = "GetTTLTriggerInTimeOut"
        Me.btnGetTTLTriggerInTimeOut.UseVisualStyleBackColor = True
        '
        'lblGetTTLTriggerInTimeOut
        '
        Me.lblGetTTLTriggerInTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetTTLTriggerInTimeOut.Location = New System.Drawing.Point(153, 101)
        Me.lblGetTTLTriggerInTimeOut.Name = "lblGetTTLTriggerInTimeOut"
        Me.lblGetTTLTriggerInTimeOut.Size = New System.Drawing.Size(188, 24)
        Me.lblGetTTLTriggerInTimeOut.TabIndex = 232
        Me.lblGetTTLTriggerInTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSetTTLTriggerInTimeOut
        '
        Me.btnSetTTLTriggerInTimeOut.Location = New System.Drawing.Point(6, 71)
        Me.btnSetTTLTriggerInTimeOut.Name = "btnSetTTLTriggerInTimeOut"
        Me.btnSetTTLTriggerInTimeOut.Size = New System.Drawing.Size(141, 24)
        Me.btnSetTTLTriggerInTimeOut.TabIndex = 231
        Me.btnSetTTLTriggerInTimeOut.Text = "SetTTLTriggerInTimeOut"
        Me.btnSetTTLTriggerInTimeOut.UseVisualStyleBackColor = True
        '
        'lblSetTTLTriggerInTimeOut
        '
        Me.lblSetTTLTriggerInTimeOut.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetTTLTriggerInTimeOut.Location = New System.Drawing.Point(251, 72)
        Me.lblSetTTLTriggerInTimeOut.Name = "lblSetTTLTriggerInTimeOut"
        Me.lblSetTTLTriggerInTimeOut.Size = New System.Drawing.Size(92, 23)
        Me.lblSetTTLTriggerInTimeOut.TabIndex = 230
        Me.lblSetTTLTriggerInTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udSetTTLTriggerInTimeOut
        '
        Me.udSetTTLTriggerInTimeOut.Location = New System.Drawing.Point(153, 73)
        Me.udSetTTLTriggerInTimeOut.Maximum = New Decimal(New Integer() {30000, 0, 0, 0})
        Me.udSetTTLTriggerInTimeOut.Name = "udSetTTLTriggerInTimeOut"
        Me.udSetTTLTriggerInTimeOut.Size = New System.Drawing.Size(92, 20)
        Me.udSetTTLTriggerInTimeOut.TabIndex = 229
        Me.udSetTTLTriggerInTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboSetTTLTriggerOutInverted
        '
        Me.cboSetTTLTriggerOutInverted.FormattingEnabled = True
        Me.cboSetTTLTriggerOutInverted.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboSetTTLTriggerOutInverted.Location = New System.Drawing.Point(516, 73)
        Me.cboSetTTLTriggerOutInverted.Name = "cboSetTTLTriggerOutInverted"
        Me.cboSetTTLTriggerOutInverted.Size = New System.Drawing.Size(92, 21)
        Me.cboSetTTLTriggerOutInverted.TabIndex = 228
        '
        'lblSetTTLTriggerOutInverted
        '
        Me.lblSetTTLTriggerOutInverted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetTTLTriggerOutInverted.Location = New System.Drawing.Point(614, 72)
        Me.lblSetTTLTriggerOutInverted.Name = "lblSetTTLTriggerOutInverted"
        Me.lblSetTTLTriggerOutInverted.Size = New System.Drawing.Size(92, 23)
        Me.lblSetTTLTriggerOutInverted.TabIndex = 227
        Me.lblSetTTLTriggerOutInverted.Text = "-"
        Me.lblSetTTLTriggerOutInverted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetTTLTriggerOutInverted
        '
        Me.lblGetTTLTriggerOutInverted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetTTLTriggerOutInverted.Location = New System.Drawing.Point(516, 102)
        Me.lblGetTTLTriggerOutInverted.Name = "lblGetTTLTriggerOutInverted"
        Me.lblGetTTLTriggerOutInverted.Size = New System.Drawing.Size(190, 23)
        Me.lblGetTTLTriggerOutInverted.TabIndex = 226
        Me.lblGetTTLTriggerOutInverted.Text = "-"
        Me.lblGetTTLTriggerOutInverted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetTTLTriggerOutInverted
        '
        Me.btnGetTTLTriggerOutInverted.Location = New System.Drawing.Point(369, 102)
        Me.btnGetTTLTriggerOutInverted.Name = "btnGetTTLTriggerOutInverted"
        Me.btnGetTTLTriggerOutInverted.Size = New System.Drawing.Size(141, 23)
        Me.btnGetTTLTriggerOutInverted.TabIndex = 225
        Me.btnGetTTLTriggerOutInverted.Text = "GetTTLTriggerOutInverted"
        Me.btnGetTTLTriggerOutInverted.UseVisualStyleBackColor = True
        '
        'btnSetTTLTriggerOutInverted
        '
        Me.btnSetTTLTriggerOutInverted.Location = New System.Drawing.Point(369, 72)
        Me.btnSetTTLTriggerOutInverted.Name = "btnSetTTLTriggerOutInverted"
        Me.btnSetTTLTriggerOutInverted.Size = New System.Drawing.Size(141, 23)
        Me.btnSetTTLTriggerOutInverted.TabIndex = 224
        Me.btnSetTTLTriggerOutInverted.Text = "SetTTLTriggerOutInverted"
        Me.btnSetTTLTriggerOutInverted.UseVisualStyleBackColor = True
        '
        'cboSetTTLTriggerOutEnabled
        '
        Me.cboSetTTLTriggerOutEnabled.FormattingEnabled = True
        Me.cboSetTTLTriggerOutEnabled.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboSetTTLTriggerOutEnabled.Location = New System.Drawing.Point(516, 14)
        Me.cboSetTTLTriggerOutEnabled.Name = "cboSetTTLTriggerOutEnabled"
        Me.cboSetTTLTriggerOutEnabled.Size = New System.Drawing.Size(92, 21)
        Me.cboSetTTLTriggerOutEnabled.TabIndex = 223
        '
        'lblSetTTLTriggerOutEnabled
        '
        Me.lblSetTTLTriggerOutEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetTTLTriggerOutEnabled.Location = New System.Drawing.Point(614, 13)
        Me.lblSetTTLTriggerOutEnabled.Name = "lblSetTTLTriggerOutEnabled"
        Me.lblSetTTLTriggerOutEnabled.Size = New System.Drawing.Size(92, 23)
        Me.lblSetTTLTriggerOutEnabled.TabIndex = 222
        Me.lblSetTTLTriggerOutEnabled.Text = "-"
        Me.lblSetTTLTriggerOutEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetTTLTriggerOutEnabled
        '
        Me.lblGetTTLTriggerOutEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetTTLTriggerOutEnabled.Location = New System.Drawing.Point(516, 42)
        Me.lblGetTTLTriggerOutEnabled.Name = "lblGetTTLTriggerOutEnabled"
        Me.lblGetTTLTriggerOutEnabled.Size = New System.Drawing.Size(190, 23)
        Me.lblGetTTLTriggerOutEnabled.TabIndex = 221
        Me.lblGetTTLTriggerOutEnabled.Text = "-"
        Me.lblGetTTLTriggerOutEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetTTLTriggerOutEnabled
        '
        Me.btnGetTTLTriggerOutEnabled.Location = New System.Drawing.Point(369, 42)
        Me.btnGetTTLTriggerOutEnabled.Name = "btnGetTTLTriggerOutEnabled"
        Me.btnGetTTLTriggerOutEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnGetTTLTriggerOutEnabled.TabIndex = 220
        Me.btnGetTTLTriggerOutEnabled.Text = "GetTTLTriggerOutEnabled"
        Me.btnGetTTLTriggerOutEnabled.UseVisualStyleBackColor = True
        '
        'btnSetTTLTriggerOutEnabled
        '
        Me.btnSetTTLTriggerOutEnabled.Location = New System.Drawing.Point(369, 13)
        Me.btnSetTTLTriggerOutEnabled.Name = "btnSetTTLTriggerOutEnabled"
        Me.btnSetTTLTriggerOutEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnSetTTLTriggerOutEnabled.TabIndex = 219
        Me.btnSetTTLTriggerOutEnabled.Text = "SetTTLTriggerOutEnabled"
        Me.btnSetTTLTriggerOutEnabled.UseVisualStyleBackColor = True
        '
        'cboSetTTLTriggerInInverted
        '
        Me.cboSetTTLTriggerInInverted.FormattingEnabled = True
        Me.cboSetTTLTriggerInInverted.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboSetTTLTriggerInInverted.Location = New System.Drawing.Point(153, 130)
        Me.cboSetTTLTriggerInInverted.Name = "cboSetTTLTriggerInInverted"
        Me.cboSetTTLTriggerInInverted.Size = New System.Drawing.Size(92, 21)
        Me.cboSetTTLTriggerInInverted.TabIndex = 213
        '
        'lblSetTTLTriggerInInverted
        '
        Me.lblSetTTLTriggerInInverted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetTTLTriggerInInverted.Location = New System.Drawing.Point(251, 129)
        Me.lblSetTTLTriggerInInverted.Name = "lblSetTTLTriggerInInverted"
        Me.lblSetTTLTriggerInInverted.Size = New System.Drawing.Size(92, 23)
        Me.lblSetTTLTriggerInInverted.TabIndex = 212
        Me.lblSetTTLTriggerInInverted.Text = "-"
        Me.lblSetTTLTriggerInInverted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetTTLTriggerInInverted
        '
        Me.lblGetTTLTriggerInInverted.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetTTLTriggerInInverted.Location = New System.Drawing.Point(153, 158)
        Me.lblGetTTLTriggerInInverted.Name = "lblGetTTLTriggerInInverted"
        Me.lblGetTTLTriggerInInverted.Size = New System.Drawing.Size(190, 23)
        Me.lblGetTTLTriggerInInverted.TabIndex = 211
        Me.lblGetTTLTriggerInInverted.Text = "-"
        Me.lblGetTTLTriggerInInverted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetTTLTriggerInInverted
        '
        Me.btnGetTTLTriggerInInverted.Location = New System.Drawing.Point(6, 158)
        Me.btnGetTTLTriggerInInverted.Name = "btnGetTTLTriggerInInverted"
        Me.btnGetTTLTriggerInInverted.Size = New System.Drawing.Size(141, 23)
        Me.btnGetTTLTriggerInInverted.TabIndex = 210
        Me.btnGetTTLTriggerInInverted.Text = "GetTTLTriggerInInverted"
        Me.btnGetTTLTriggerInInverted.UseVisualStyleBackColor = True
        '
        'btnSetTTLTriggerInInverted
        '
        Me.btnSetTTLTriggerInInverted.Location = New System.Drawing.Point(6, 129)
        Me.btnSetTTLTriggerInInverted.Name = "btnSetTTLTriggerInInverted"
        Me.btnSetTTLTriggerInInverted.Size = New System.Drawing.Size(141, 23)
        Me.btnSetTTLTriggerInInverted.TabIndex = 209
        Me.btnSetTTLTriggerInInverted.Text = "SetTTLTriggerInInverted"
        Me.btnSetTTLTriggerInInverted.UseVisualStyleBackColor = True
        '
        'cboSetTTLTriggerInEnabled
        '
        Me.cboSetTTLTriggerInEnabled.FormattingEnabled = True
        Me.cboSetTTLTriggerInEnabled.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboSetTTLTriggerInEnabled.Location = New System.Drawing.Point(153, 14)
        Me.cboSetTTLTriggerInEnabled.Name = "cboSetTTLTriggerInEnabled"
        Me.cboSetTTLTriggerInEnabled.Size = New System.Drawing.Size(92, 21)
        Me.cboSetTTLTriggerInEnabled.TabIndex = 208
        '
        'lblSetTTLTriggerInEnabled
        '
        Me.lblSetTTLTriggerInEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetTTLTriggerInEnabled.Location = New System.Drawing.Point(251, 13)
        Me.lblSetTTLTriggerInEnabled.Name = "lblSetTTLTriggerInEnabled"
        Me.lblSetTTLTriggerInEnabled.Size = New System.Drawing.Size(92, 23)
        Me.lblSetTTLTriggerInEnabled.TabIndex = 207
        Me.lblSetTTLTriggerInEnabled.Text = "-"
        Me.lblSetTTLTriggerInEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetTTLTriggerInEnabled
        '
        Me.lblGetTTLTriggerInEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetTTLTriggerInEnabled.Location = New System.Drawing.Point(153, 42)
        Me.lblGetTTLTriggerInEnabled.Name = "lblGetTTLTriggerInEnabled"
        Me.lblGetTTLTriggerInEnabled.Size = New System.Drawing.Size(190, 23)
        Me.lblGetTTLTriggerInEnabled.TabIndex = 206
        Me.lblGetTTLTriggerInEnabled.Text = "-"
        Me.lblGetTTLTriggerInEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetTTLTriggerInEnabled
        '
        Me.btnGetTTLTriggerInEnabled.Location = New System.Drawing.Point(6, 42)
        Me.btnGetTTLTriggerInEnabled.Name = "btnGetTTLTriggerInEnabled"
        Me.btnGetTTLTriggerInEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnGetTTLTriggerInEnabled.TabIndex = 205
        Me.btnGetTTLTriggerInEnabled.Text = "GetTTLTriggerInEnabled"
        Me.btnGetTTLTriggerInEnabled.UseVisualStyleBackColor = True
        '
        'btnSetTTLTriggerInEnabled
        '
        Me.btnSetTTLTriggerInEnabled.Location = New System.Drawing.Point(6, 13)
        Me.btnSetTTLTriggerInEnabled.Name = "btnSetTTLTriggerInEnabled"
        Me.btnSetTTLTriggerInEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnSetTTLTriggerInEnabled.TabIndex = 204
        Me.btnSetTTLTriggerInEnabled.Text = "SetTTLTriggerInEnabled"
        Me.btnSetTTLTriggerInEnabled.UseVisualStyleBackColor = True
        '
        'tabRecorderOut
        '
        Me.tabRecorderOut.Controls.Add(Me.lblSetRecorderOutSetup_Parm2)
        Me.tabRecorderOut.Controls.Add(Me.lblSetRecorderOutSetup_Parm1)
        Me.tabRecorderOut.Controls.Add(Me.cboSetRecorderOutEnabled)
        Me.tabRecorderOut.Controls.Add(Me.lblSetRecorderOutEnabled)
        Me.tabRecorderOut.Controls.Add(Me.lblGetRecorderOutEnabled)
        Me.tabRecorderOut.Controls.Add(Me.btnGetRecorderOutEnabled)
        Me.tabRecorderOut.Controls.Add(Me.btnSetRecorderOutEnabled)
        Me.tabRecorderOut.Controls.Add(Me.udSetRecorderOutSetup_One)
        Me.tabRecorderOut.Controls.Add(Me.btnGetRecorderOutSetup)
        Me.tabRecorderOut.Controls.Add(Me.lblGetRecorderOutSetup)
        Me.tabRecorderOut.Controls.Add(Me.btnSetRecorderOutSetup)
        Me.tabRecorderOut.Controls.Add(Me.lblSetRecorderOutSetup)
        Me.tabRecorderOut.Controls.Add(Me.udSetRecorderOutSetup_Zero)
        Me.tabRecorderOut.Location = New System.Drawing.Point(4, 22)
        Me.tabRecorderOut.Name = "tabRecorderOut"
        Me.tabRecorderOut.Padding = New System.Windows.Forms.Padding(3)
        Me.tabRecorderOut.Size = New System.Drawing.Size(935, 444)
        Me.tabRecorderOut.TabIndex = 5
        Me.tabRecorderOut.Text = "Recorder Out"
        Me.tabRecorderOut.UseVisualStyleBackColor = True
        '
        'lblSetRecorderOutSetup_Parm2
        '
        Me.lblSetRecorderOutSetup_Parm2.AutoSize = True
        Me.lblSetRecorderOutSetup_Parm2.Location = New System.Drawing.Point(248, 6)
        Me.lblSetRecorderOutSetup_Parm2.Name = "lblSetRecorderOutSetup_Parm2"
        Me.lblSetRecorderOutSetup_Parm2.Size = New System.Drawing.Size(61, 13)
        Me.lblSetRecorderOutSetup_Parm2.TabIndex = 210
        Me.lblSetRecorderOutSetup_Parm2.Text = "1.0 V Level"
        '
        'lblSetRecorderOutSetup_Parm1
        '
        Me.lblSetRecorderOutSetup_Parm1.AutoSize = True
        Me.lblSetRecorderOutSetup_Parm1.Location = New System.Drawing.Point(160, 6)
        Me.lblSetRecorderOutSetup_Parm1.Name = "lblSetRecorderOutSetup_Parm1"
        Me.lblSetRecorderOutSetup_Parm1.Size = New System.Drawing.Size(63, 13)
        Me.lblSetRecorderOutSetup_Parm1.TabIndex = 209
        Me.lblSetRecorderOutSetup_Parm1.Text = "O.0 V Level"
        '
        'cboSetRecorderOutEnabled
        '
        Me.cboSetRecorderOutEnabled.FormattingEnabled = True
        Me.cboSetRecorderOutEnabled.Items.AddRange(New Object() {"ST_OFF", "ST_ON"})
        Me.cboSetRecorderOutEnabled.Location = New System.Drawing.Point(153, 81)
        Me.cboSetRecorderOutEnabled.Name = "cboSetRecorderOutEnabled"
        Me.cboSetRecorderOutEnabled.Size = New System.Drawing.Size(92, 21)
        Me.cboSetRecorderOutEnabled.TabIndex = 208
        '
        'lblSetRecorderOutEnabled
        '
        Me.lblSetRecorderOutEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetRecorderOutEnabled.Location = New System.Drawing.Point(251, 80)
        Me.lblSetRecorderOutEnabled.Name = "lblSetRecorderOutEnabled"
        Me.lblSetRecorderOutEnabled.Size = New System.Drawing.Size(92, 23)
        Me.lblSetRecorderOutEnabled.TabIndex = 207
        Me.lblSetRecorderOutEnabled.Text = "-"
        Me.lblSetRecorderOutEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGetRecorderOutEnabled
        '
        Me.lblGetRecorderOutEnabled.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetRecorderOutEnabled.Location = New System.Drawing.Point(153, 108)
        Me.lblGetRecorderOutEnabled.Name = "lblGetRecorderOutEnabled"
        Me.lblGetRecorderOutEnabled.Size = New System.Drawing.Size(190, 23)
        Me.lblGetRecorderOutEnabled.TabIndex = 206
        Me.lblGetRecorderOutEnabled.Text = "-"
        Me.lblGetRecorderOutEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnGetRecorderOutEnabled
        '
        Me.btnGetRecorderOutEnabled.Location = New System.Drawing.Point(6, 106)
        Me.btnGetRecorderOutEnabled.Name = "btnGetRecorderOutEnabled"
        Me.btnGetRecorderOutEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnGetRecorderOutEnabled.TabIndex = 205
        Me.btnGetRecorderOutEnabled.Text = "GetRecorderOutEnabled"
        Me.btnGetRecorderOutEnabled.UseVisualStyleBackColor = True
        '
        'btnSetRecorderOutEnabled
        '
        Me.btnSetRecorderOutEnabled.Location = New System.Drawing.Point(6, 80)
        Me.btnSetRecorderOutEnabled.Name = "btnSetRecorderOutEnabled"
        Me.btnSetRecorderOutEnabled.Size = New System.Drawing.Size(141, 23)
        Me.btnSetRecorderOutEnabled.TabIndex = 204
        Me.btnSetRecorderOutEnabled.Text = "SetRecorderOutEnabled"
        Me.btnSetRecorderOutEnabled.UseVisualStyleBackColor = True
        '
        'udSetRecorderOutSetup_One
        '
        Me.udSetRecorderOutSetup_One.DecimalPlaces = 1
        Me.udSetRecorderOutSetup_One.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.udSetRecorderOutSetup_One.Location = New System.Drawing.Point(238, 22)
        Me.udSetRecorderOutSetup_One.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udSetRecorderOutSetup_One.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.udSetRecorderOutSetup_One.Name = "udSetRecorderOutSetup_One"
        Me.udSetRecorderOutSetup_One.Size = New System.Drawing.Size(79, 20)
        Me.udSetRecorderOutSetup_One.TabIndex = 185
        Me.udSetRecorderOutSetup_One.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnGetRecorderOutSetup
        '
        Me.btnGetRecorderOutSetup.Location = New System.Drawing.Point(6, 50)
        Me.btnGetRecorderOutSetup.Name = "btnGetRecorderOutSetup"
        Me.btnGetRecorderOutSetup.Size = New System.Drawing.Size(141, 24)
        Me.btnGetRecorderOutSetup.TabIndex = 184
        Me.btnGetRecorderOutSetup.Text = "GetRecorderOutSetup"
        Me.btnGetRecorderOutSetup.UseVisualStyleBackColor = True
        '
        'lblGetRecorderOutSetup
        '
        Me.lblGetRecorderOutSetup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblGetRecorderOutSetup.Location = New System.Drawing.Point(153, 50)
        Me.lblGetRecorderOutSetup.Name = "lblGetRecorderOutSetup"
        Me.lblGetRecorderOutSetup.Size = New System.Drawing.Size(273, 24)
        Me.lblGetRecorderOutSetup.TabIndex = 183
        Me.lblGetRecorderOutSetup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSetRecorderOutSetup
        '
        Me.btnSetRecorderOutSetup.Location = New System.Drawing.Point(6, 20)
        Me.btnSetRecorderOutSetup.Name = "btnSetRecorderOutSetup"
        Me.btnSetRecorderOutSetup.Size = New System.Drawing.Size(141, 24)
        Me.btnSetRecorderOutSetup.TabIndex = 182
        Me.btnSetRecorderOutSetup.Text = "SetRecorderOutSetup"
        Me.btnSetRecorderOutSetup.UseVisualStyleBackColor = True
        '
        'lblSetRecorderOutSetup
        '
        Me.lblSetRecorderOutSetup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSetRecorderOutSetup.Location = New System.Drawing.Point(323, 20)
        Me.lblSetRecorderOutSetup.Name = "lblSetRecorderOutSetup"
        Me.lblSetRecorderOutSetup.Size = New System.Drawing.Size(103, 24)
        Me.lblSetRecorderOutSetup.TabIndex = 181
        Me.lblSetRecorderOutSetup.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'udSetRecorderOutSetup_Zero
        '
        Me.udSetRecorderOutSetup_Zero.DecimalPlaces = 1
        Me.udSetRecorderOutSetup_Zero.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.udSetRecorderOutSetup_Zero.Location = New System.Drawing.Point(153, 22)
        Me.udSetRecorderOutSetup_Zero.Maximum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.udSetRecorderOutSetup_Zero.Minimum = New Decimal(New Integer() {200, 0, 0, -2147483648})
        Me.udSetRecorderOutSetup_Zero.Name = "udSetRecorderOutSetup_Zero"
        Me.udSetRecorderOutSetup_Zero.Size = New System.Drawing.Size(79, 20)
        Me.udSetRecorderOutSetup_Zero.TabIndex = 180
        Me.udSetRecorderOutSetup_Zero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmdContinuousSweep)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(935, 444)
        Me.TabPage1.TabIndex = 6
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cmdContinuousSweep
        '
        Me.cmdContinuousSweep.Location = New System.Drawing.Point(27, 15)
        Me.cmdContinuousSweep.Name = "cmdContinuousSweep"
        Me.cmdContinuousSweep.Size = New System.Drawing.Size(75, 23)
        Me.cmdContinuousSweep.TabIndex = 0
        Me.cmdContinuousSweep.Text = "Button1"
        Me.cmdContinuousSweep.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(884, 670)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 105
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'tmrCW
        '
        Me.tmrCW.Interval = 250
        '
        'tmrPulse
        '
        Me.tmrPulse.Interval = 250
        '
        'lblBurstMin
        '
        Me.lblBurstMin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblBurstMin.Location = New System.Drawing.Point(737, 251)
        Me.lblBurstMin.Name = "lblBurstMin"
        Me.lblBurstMin.Size = New System.Drawing.Size(83, 23)
        Me.lblBurstMin.TabIndex = 179
        Me.lblBurstMin.Text = "-"
        Me.lblBurstMin.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(556, 189)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 180
        Me.Label1.Text = "Delay (usec)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(635, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 181
        Me.Label2.Text = "Time (usec)"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(569, 235)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 182
        Me.Label3.Text = "Peak (dBm)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(661, 235)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 183
        Me.Label4.Text = "Avg (dBm)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(751, 235)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 184
        Me.Label5.Text = "Min (dBm)"
        '
        'RgrTest_Tabbed
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 703)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.grpCurrentDevice)
        Me.Controls.Add(Me.chkAutoFill)
        Me.Controls.Add(Me.lblSensorList)
        Me.Controls.Add(Me.lstLB_SensorList)
        Me.Controls.Add(Me.btnLB_SensorList)
        Me.Controls.Add(Me.lblLB_SensorCount)
        Me.Controls.Add(Me.btnLB_SensorCount)
        Me.Controls.Add(Me.btnCloseAll)
        Me.Controls.Add(Me.tabMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "RgrTest_Tabbed"
        Me.Text = "Power Meter Test Harness VB.NET"
        Me.grpCurrentDevice.ResumeLayout(False)
        Me.grpCurrentDevice.PerformLayout()
        CType(Me.udAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udIndex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tabIndexAddress.ResumeLayout(False)
        Me.tabIndexAddress.PerformLayout()
        CType(Me.udLB_IsSensorConnected_Addr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_SetAddress_SN_Addr, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_WillAddressConflict, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_ChangeAddress_NewAddress, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_SetAddress_Idx_Address, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabInitCW.ResumeLayout(False)
        Me.tabInitCW.PerformLayout()
        CType(Me.udBurstTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udBurstDelay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMeasSettings_1.ResumeLayout(False)
        CType(Me.udLB_SetCWReference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_SetOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udSetDutyCyclePerCent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_SetPulseCriteria, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLimits.ResumeLayout(False)
        CType(Me.udSetSingleSidedLimit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_SetDoubleSidedLimit_Lower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udLB_SetDoubleSidedLimit_Upper, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTriggering.ResumeLayout(False)
        CType(Me.udSetTTLTriggerInTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabRecorderOut.ResumeLayout(False)
        Me.tabRecorderOut.PerformLayout()
        CType(Me.udSetRecorderOutSetup_One, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.udSetRecorderOutSetup_Zero, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
