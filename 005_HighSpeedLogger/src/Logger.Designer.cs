namespace High_Speed_Logger
{
    partial class Logger
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Logger));
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.cmdClose = new System.Windows.Forms.Button();
            this.cmdStart = new System.Windows.Forms.Button();
            this.lstLB_SensorList = new System.Windows.Forms.ListBox();
            this.btnLB_SensorList = new System.Windows.Forms.Button();
            this.btnLB_BlinkLED_Addr = new System.Windows.Forms.Button();
            this.btnLB_InitializeSensor_Addr = new System.Windows.Forms.Button();
            this.cmdStop = new System.Windows.Forms.Button();
            this.button1 = new System.Windows.Forms.Button();
            this.rbComma = new System.Windows.Forms.RadioButton();
            this.btnBrowse = new System.Windows.Forms.Button();
            this.txtModifiedFile = new System.Windows.Forms.TextBox();
            this.rbTab = new System.Windows.Forms.RadioButton();
            this.chkAppendTimeStamp = new System.Windows.Forms.CheckBox();
            this.chkViewData = new System.Windows.Forms.CheckBox();
            this.txtFile = new System.Windows.Forms.TextBox();
            this.txtPath = new System.Windows.Forms.TextBox();
            this.udFreq = new System.Windows.Forms.NumericUpDown();
            this.cboUnits = new System.Windows.Forms.ComboBox();
            this.rbPulse = new System.Windows.Forms.RadioButton();
            this.rbCW = new System.Windows.Forms.RadioButton();
            this.rbStartOnClick = new System.Windows.Forms.RadioButton();
            this.rbStartWhenThresholdExceeded = new System.Windows.Forms.RadioButton();
            this.rbStartOnTTLTrigger = new System.Windows.Forms.RadioButton();
            this.udThreshold = new System.Windows.Forms.NumericUpDown();
            this.chkEnableDelay = new System.Windows.Forms.CheckBox();
            this.udDelay = new System.Windows.Forms.NumericUpDown();
            this.rbNoPt2PtDelay = new System.Windows.Forms.RadioButton();
            this.rbPt2PtDelay = new System.Windows.Forms.RadioButton();
            this.udPt2PtDelay = new System.Windows.Forms.NumericUpDown();
            this.udTriggerTimeOut = new System.Windows.Forms.NumericUpDown();
            this.rbStartOnTimeOfDay = new System.Windows.Forms.RadioButton();
            this.udStartTOD_Sec = new System.Windows.Forms.NumericUpDown();
            this.udStartTOD_Min = new System.Windows.Forms.NumericUpDown();
            this.udStartTOD_Hr = new System.Windows.Forms.NumericUpDown();
            this.udStopTOD_Sec = new System.Windows.Forms.NumericUpDown();
            this.udStopTOD_Min = new System.Windows.Forms.NumericUpDown();
            this.udStopTOD_Hr = new System.Windows.Forms.NumericUpDown();
            this.rbStopOnTimeOfDay = new System.Windows.Forms.RadioButton();
            this.rbStopOnClick = new System.Windows.Forms.RadioButton();
            this.udTime_mSec = new System.Windows.Forms.NumericUpDown();
            this.udPoints = new System.Windows.Forms.NumericUpDown();
            this.rbStopOnPoints = new System.Windows.Forms.RadioButton();
            this.rbStopOnTime = new System.Windows.Forms.RadioButton();
            this.udAverages = new System.Windows.Forms.NumericUpDown();
            this.udExtendedAverages = new System.Windows.Forms.NumericUpDown();
            this.btnHelp = new System.Windows.Forms.Button();
            this.label1 = new System.Windows.Forms.Label();
            this.tmrStartup = new System.Windows.Forms.Timer(this.components);
            this.folderBrowser = new System.Windows.Forms.FolderBrowserDialog();
            this.tabControl1 = new System.Windows.Forms.TabControl();
            this.tabDataStorage = new System.Windows.Forms.TabPage();
            this.lblModifedFileName = new System.Windows.Forms.Label();
            this.grpDelimiter = new System.Windows.Forms.GroupBox();
            this.lblFileName = new System.Windows.Forms.Label();
            this.lblPath = new System.Windows.Forms.Label();
            this.tabMeasurement = new System.Windows.Forms.TabPage();
            this.grpAveraging = new System.Windows.Forms.GroupBox();
            this.btnResetAveraging = new System.Windows.Forms.Button();
            this.lblExtendedAverages = new System.Windows.Forms.Label();
            this.chkExtendedAvg = new System.Windows.Forms.CheckBox();
            this.lblAverages = new System.Windows.Forms.Label();
            this.lblFreqSuffix = new System.Windows.Forms.Label();
            this.lblFreq = new System.Windows.Forms.Label();
            this.lblUnits = new System.Windows.Forms.Label();
            this.tabMeasStart = new System.Windows.Forms.TabPage();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.lblTimeOutUnits = new System.Windows.Forms.Label();
            this.lblTimeOut = new System.Windows.Forms.Label();
            this.lblDelayUnits = new System.Windows.Forms.Label();
            this.lblDelay = new System.Windows.Forms.Label();
            this.lblThresholdUnits = new System.Windows.Forms.Label();
            this.lblThreshold = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.tabMeasStop = new System.Windows.Forms.TabPage();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.lblFileSizeWarning = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.lblTime = new System.Windows.Forms.Label();
            this.tabMeasSpacing = new System.Windows.Forms.TabPage();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.lblPt2PtDelayUnits = new System.Windows.Forms.Label();
            this.lblPt2PtDelay = new System.Windows.Forms.Label();
            this.tmrStop = new System.Windows.Forms.Timer(this.components);
            this.statusStrip = new System.Windows.Forms.StatusStrip();
            this.tsslStatus = new System.Windows.Forms.ToolStripStatusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.udFreq)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udThreshold)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udDelay)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udPt2PtDelay)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udTriggerTimeOut)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStartTOD_Sec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStartTOD_Min)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStartTOD_Hr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStopTOD_Sec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStopTOD_Min)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStopTOD_Hr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udTime_mSec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udPoints)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udAverages)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.udExtendedAverages)).BeginInit();
            this.tabControl1.SuspendLayout();
            this.tabDataStorage.SuspendLayout();
            this.grpDelimiter.SuspendLayout();
            this.tabMeasurement.SuspendLayout();
            this.grpAveraging.SuspendLayout();
            this.tabMeasStart.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.tabMeasStop.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.tabMeasSpacing.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.statusStrip.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.Location = new System.Drawing.Point(347, 474);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 23);
            this.cmdClose.TabIndex = 22;
            this.cmdClose.Text = "Close";
            this.toolTip1.SetToolTip(this.cmdClose, "Close the application");
            this.cmdClose.UseVisualStyleBackColor = true;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdStart
            // 
            this.cmdStart.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdStart.Enabled = false;
            this.cmdStart.Location = new System.Drawing.Point(185, 474);
            this.cmdStart.Name = "cmdStart";
            this.cmdStart.Size = new System.Drawing.Size(75, 23);
            this.cmdStart.TabIndex = 20;
            this.cmdStart.Text = "Start";
            this.toolTip1.SetToolTip(this.cmdStart, "Start logging data.");
            this.cmdStart.UseVisualStyleBackColor = true;
            this.cmdStart.Click += new System.EventHandler(this.cmdStart_Click);
            // 
            // lstLB_SensorList
            // 
            this.lstLB_SensorList.Font = new System.Drawing.Font("Courier New", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lstLB_SensorList.FormattingEnabled = true;
            this.lstLB_SensorList.IntegralHeight = false;
            this.lstLB_SensorList.ItemHeight = 14;
            this.lstLB_SensorList.Location = new System.Drawing.Point(126, 30);
            this.lstLB_SensorList.Name = "lstLB_SensorList";
            this.lstLB_SensorList.Size = new System.Drawing.Size(190, 112);
            this.lstLB_SensorList.TabIndex = 1;
            this.toolTip1.SetToolTip(this.lstLB_SensorList, "List of sensors connected to this system. Click the \"Find Sensors\" button to fill this list.");
            this.lstLB_SensorList.SelectedIndexChanged += new System.EventHandler(this.lstLB_SensorList_SelectedIndexChanged);
            // 
            // btnLB_SensorList
            // 
            this.btnLB_SensorList.Location = new System.Drawing.Point(23, 30);
            this.btnLB_SensorList.Name = "btnLB_SensorList";
            this.btnLB_SensorList.Size = new System.Drawing.Size(97, 23);
            this.btnLB_SensorList.TabIndex = 0;
            this.btnLB_SensorList.Text = "&Find Sensors";
            this.toolTip1.SetToolTip(this.btnLB_SensorList, "Find the sensors connected to the sytem");
            this.btnLB_SensorList.UseVisualStyleBackColor = true;
            this.btnLB_SensorList.Click += new System.EventHandler(this.btnLB_SensorList_Click);
            // 
            // btnLB_BlinkLED_Addr
            // 
            this.btnLB_BlinkLED_Addr.Location = new System.Drawing.Point(322, 30);
            this.btnLB_BlinkLED_Addr.Name = "btnLB_BlinkLED_Addr";
            this.btnLB_BlinkLED_Addr.Size = new System.Drawing.Size(97, 23);
            this.btnLB_BlinkLED_Addr.TabIndex = 2;
            this.btnLB_BlinkLED_Addr.Text = "&Blink LED";
            this.toolTip1.SetToolTip(this.btnLB_BlinkLED_Addr, "Blink the LED of the selected sensor. Used to identify the sensor.");
            this.btnLB_BlinkLED_Addr.UseVisualStyleBackColor = true;
            this.btnLB_BlinkLED_Addr.Click += new System.EventHandler(this.btnLB_BlinkLED_Addr_Click);
            // 
            // btnLB_InitializeSensor_Addr
            // 
            this.btnLB_InitializeSensor_Addr.Location = new System.Drawing.Point(322, 59);
            this.btnLB_InitializeSensor_Addr.Name = "btnLB_InitializeSensor_Addr";
            this.btnLB_InitializeSensor_Addr.Size = new System.Drawing.Size(97, 23);
            this.btnLB_InitializeSensor_Addr.TabIndex = 3;
            this.btnLB_InitializeSensor_Addr.Text = "&Initialize Sensor";
            this.toolTip1.SetToolTip(this.btnLB_InitializeSensor_Addr, "Initialize the selected sensor. Sensors must be initialized before making measurements.");
            this.btnLB_InitializeSensor_Addr.UseVisualStyleBackColor = true;
            this.btnLB_InitializeSensor_Addr.Click += new System.EventHandler(this.btnLB_InitializeSensor_Addr_Click);
            // 
            // cmdStop
            // 
            this.cmdStop.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdStop.Enabled = false;
            this.cmdStop.Location = new System.Drawing.Point(266, 474);
            this.cmdStop.Name = "cmdStop";
            this.cmdStop.Size = new System.Drawing.Size(75, 23);
            this.cmdStop.TabIndex = 91;
            this.cmdStop.Text = "Stop";
            this.toolTip1.SetToolTip(this.cmdStop, "Stop measurement...functional only during threshold searches.");
            this.cmdStop.UseVisualStyleBackColor = true;
            this.cmdStop.Click += new System.EventHandler(this.cmdStop_Click);
            // 
            // button1
            // 
            this.button1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.button1.Location = new System.Drawing.Point(23, -103);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(97, 23);
            this.button1.TabIndex = 94;
            this.button1.Text = "Help";
            this.toolTip1.SetToolTip(this.button1, "Click to show help file");
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            // 
            // rbComma
            // 
            this.rbComma.Location = new System.Drawing.Point(22, 19);
            this.rbComma.Name = "rbComma";
            this.rbComma.Size = new System.Drawing.Size(150, 24);
            this.rbComma.TabIndex = 0;
            this.rbComma.Text = "&Comma Separated Data";
            this.toolTip1.SetToolTip(this.rbComma, "Insert commans (\",\") as delimiters between data elements on the same line. A new line is added for each new point.");
            this.rbComma.UseVisualStyleBackColor = true;
            // 
            // btnBrowse
            // 
            this.btnBrowse.Location = new System.Drawing.Point(312, 21);
            this.btnBrowse.Name = "btnBrowse";
            this.btnBrowse.Size = new System.Drawing.Size(68, 23);
            this.btnBrowse.TabIndex = 103;
            this.btnBrowse.Text = "Browse...";
            this.toolTip1.SetToolTip(this.btnBrowse, "Click to browse for path");
            this.btnBrowse.UseVisualStyleBackColor = true;
            this.btnBrowse.Click += new System.EventHandler(this.btnBrowse_Click);
            // 
            // txtModifiedFile
            // 
            this.txtModifiedFile.Location = new System.Drawing.Point(90, 70);
            this.txtModifiedFile.Name = "txtModifiedFile";
            this.txtModifiedFile.ReadOnly = true;
            this.txtModifiedFile.Size = new System.Drawing.Size(216, 20);
            this.txtModifiedFile.TabIndex = 101;
            this.txtModifiedFile.TabStop = false;
            this.toolTip1.SetToolTip(this.txtModifiedFile, "Final file name to which data will be logged. The extension \".txt\" is appended automatically.");
            // 
            // rbTab
            // 
            this.rbTab.Checked = true;
            this.rbTab.Location = new System.Drawing.Point(22, 42);
            this.rbTab.Name = "rbTab";
            this.rbTab.Size = new System.Drawing.Size(150, 24);
            this.rbTab.TabIndex = 1;
            this.rbTab.TabStop = true;
            this.rbTab.Text = "&Tab Separated Data";
            this.toolTip1.SetToolTip(this.rbTab, "Insert tabs as delimiters between data elements on the same line. A new line is added for each new point.");
            this.rbTab.UseVisualStyleBackColor = true;
            // 
            // chkAppendTimeStamp
            // 
            this.chkAppendTimeStamp.AutoSize = true;
            this.chkAppendTimeStamp.Checked = true;
            this.chkAppendTimeStamp.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkAppendTimeStamp.Location = new System.Drawing.Point(90, 96);
            this.chkAppendTimeStamp.Name = "chkAppendTimeStamp";
            this.chkAppendTimeStamp.Size = new System.Drawing.Size(206, 17);
            this.chkAppendTimeStamp.TabIndex = 98;
            this.chkAppendTimeStamp.Text = "&Append date && time stamp to file name";
            this.toolTip1.SetToolTip(this.chkAppendTimeStamp, "If checked the date and time will be appended to the file name (e.g. file name MyData becomes MyData_2008_12_15.txt)");
            this.chkAppendTimeStamp.UseVisualStyleBackColor = true;
            // 
            // chkViewData
            // 
            this.chkViewData.AutoSize = true;
            this.chkViewData.Checked = true;
            this.chkViewData.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkViewData.Location = new System.Drawing.Point(90, 119);
            this.chkViewData.Name = "chkViewData";
            this.chkViewData.Size = new System.Drawing.Size(157, 17);
            this.chkViewData.TabIndex = 100;
            this.chkViewData.Text = "&View Data upon Completion";
            this.toolTip1.SetToolTip(this.chkViewData, "If checked the resultant file will be shown - assumes that the file name extension is associated with an appropriate application.");
            this.chkViewData.UseVisualStyleBackColor = true;
            // 
            // txtFile
            // 
            this.txtFile.Location = new System.Drawing.Point(90, 47);
            this.txtFile.Name = "txtFile";
            this.txtFile.Size = new System.Drawing.Size(216, 20);
            this.txtFile.TabIndex = 97;
            this.toolTip1.SetToolTip(this.txtFile, "File in which logged data will be stored. This name is used as a prototype if \"Append time stamp to file name\" is checked.");
            this.txtFile.Click += new System.EventHandler(this.txtFile_Click);
            // 
            // txtPath
            // 
            this.txtPath.Location = new System.Drawing.Point(90, 24);
            this.txtPath.Name = "txtPath";
            this.txtPath.Size = new System.Drawing.Size(216, 20);
            this.txtPath.TabIndex = 95;
            this.toolTip1.SetToolTip(this.txtPath, "Directory path where logged data is to be stored (e.g. c:\\MyDataPath)");
            this.txtPath.Click += new System.EventHandler(this.txtPath_Click);
            // 
            // udFreq
            // 
            this.udFreq.DecimalPlaces = 3;
            this.udFreq.Increment = new decimal(new int[] { 1, 0, 0, 196608 });
            this.udFreq.Location = new System.Drawing.Point(68, 101);
            this.udFreq.Maximum = new decimal(new int[] { 10, 0, 0, 0 });
            this.udFreq.Minimum = new decimal(new int[] { 1, 0, 0, 131072 });
            this.udFreq.Name = "udFreq";
            this.udFreq.Size = new System.Drawing.Size(74, 20);
            this.udFreq.TabIndex = 41;
            this.udFreq.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udFreq, "Frequency of measurement");
            this.udFreq.Value = new decimal(new int[] { 1, 0, 0, 0 });
            // 
            // cboUnits
            // 
            this.cboUnits.FormattingEnabled = true;
            this.cboUnits.Items.AddRange(new object[] {
            "dBm",
            "V",
            "W"});
            this.cboUnits.Location = new System.Drawing.Point(68, 74);
            this.cboUnits.Name = "cboUnits";
            this.cboUnits.Size = new System.Drawing.Size(75, 21);
            this.cboUnits.TabIndex = 39;
            this.cboUnits.Text = "dBm";
            this.toolTip1.SetToolTip(this.cboUnits, "Units to use in the measurment. Crest factor is always shown in dB. Duty Cycle is always shown in percent.");
            // 
            // rbPulse
            // 
            this.rbPulse.AutoSize = true;
            this.rbPulse.Location = new System.Drawing.Point(32, 47);
            this.rbPulse.Name = "rbPulse";
            this.rbPulse.Size = new System.Drawing.Size(277, 17);
            this.rbPulse.TabIndex = 37;
            this.rbPulse.Text = "&Peak, pulse, average power, duty cycle && crest factor";
            this.toolTip1.SetToolTip(this.rbPulse, "Measure peak, pulse, CW, duty cycle and crest factor");
            this.rbPulse.UseVisualStyleBackColor = true;
            // 
            // rbCW
            // 
            this.rbCW.Checked = true;
            this.rbCW.Location = new System.Drawing.Point(32, 24);
            this.rbCW.Name = "rbCW";
            this.rbCW.Size = new System.Drawing.Size(150, 24);
            this.rbCW.TabIndex = 36;
            this.rbCW.TabStop = true;
            this.rbCW.Text = "C&W (or average)";
            this.toolTip1.SetToolTip(this.rbCW, "Measure CW or average power only");
            this.rbCW.UseVisualStyleBackColor = true;
            // 
            // rbStartOnClick
            // 
            this.rbStartOnClick.AutoSize = true;
            this.rbStartOnClick.Checked = true;
            this.rbStartOnClick.Location = new System.Drawing.Point(11, 19);
            this.rbStartOnClick.Name = "rbStartOnClick";
            this.rbStartOnClick.Size = new System.Drawing.Size(134, 17);
            this.rbStartOnClick.TabIndex = 38;
            this.rbStartOnClick.TabStop = true;
            this.rbStartOnClick.Text = "...start button is clicked";
            this.toolTip1.SetToolTip(this.rbStartOnClick, "Start measurements when the start button is clicked");
            this.rbStartOnClick.UseVisualStyleBackColor = true;
            this.rbStartOnClick.CheckedChanged += new System.EventHandler(this.FileSizeWarning);
            // 
            // rbStartWhenThresholdExceeded
            // 
            this.rbStartWhenThresholdExceeded.AutoSize = true;
            this.rbStartWhenThresholdExceeded.Location = new System.Drawing.Point(11, 42);
            this.rbStartWhenThresholdExceeded.Name = "rbStartWhenThresholdExceeded";
            this.rbStartWhenThresholdExceeded.Size = new System.Drawing.Size(201, 17);
            this.rbStartWhenThresholdExceeded.TabIndex = 39;
            this.rbStartWhenThresholdExceeded.Text = "...measured power exceeds threshold";
            this.toolTip1.SetToolTip(this.rbStartWhenThresholdExceeded, "Start measurements when a value greater than the threshold is detected");
            this.rbStartWhenThresholdExceeded.UseVisualStyleBackColor = true;
            this.rbStartWhenThresholdExceeded.CheckedChanged += new System.EventHandler(this.chkEnableThreshold_CheckedChanged_1);
            // 
            // rbStartOnTTLTrigger
            // 
            this.rbStartOnTTLTrigger.AutoSize = true;
            this.rbStartOnTTLTrigger.Location = new System.Drawing.Point(11, 91);
            this.rbStartOnTTLTrigger.Name = "rbStartOnTTLTrigger";
            this.rbStartOnTTLTrigger.Size = new System.Drawing.Size(180, 17);
            this.rbStartOnTTLTrigger.TabIndex = 40;
            this.rbStartOnTTLTrigger.Text = "...external TTL trigger is recieved";
            this.toolTip1.SetToolTip(this.rbStartOnTTLTrigger, "Start measurements when a TTL trigger is detected");
            this.rbStartOnTTLTrigger.UseVisualStyleBackColor = true;
            this.rbStartOnTTLTrigger.CheckedChanged += new System.EventHandler(this.rbStartOnTTLTrigger_CheckedChanged);
            // 
            // udThreshold
            // 
            this.udThreshold.DecimalPlaces = 1;
            this.udThreshold.Enabled = false;
            this.udThreshold.Increment = new decimal(new int[] { 1, 0, 0, 65536 });
            this.udThreshold.Location = new System.Drawing.Point(138, 65);
            this.udThreshold.Maximum = new decimal(new int[] { 20, 0, 0, 0 });
            this.udThreshold.Minimum = new decimal(new int[] { 60, 0, 0, -2147483648 });
            this.udThreshold.Name = "udThreshold";
            this.udThreshold.Size = new System.Drawing.Size(77, 20);
            this.udThreshold.TabIndex = 43;
            this.udThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udThreshold, "Threshold level in dBm (-60dBm to +20dBm)");
            this.udThreshold.Value = new decimal(new int[] { 400, 0, 0, -2147418112 });
            // 
            // chkEnableDelay
            // 
            this.chkEnableDelay.AutoSize = true;
            this.chkEnableDelay.Location = new System.Drawing.Point(11, 192);
            this.chkEnableDelay.Name = "chkEnableDelay";
            this.chkEnableDelay.Size = new System.Drawing.Size(154, 17);
            this.chkEnableDelay.TabIndex = 44;
            this.chkEnableDelay.Text = "Delay start of measurement";
            this.toolTip1.SetToolTip(this.chkEnableDelay, "If checked the start of the measurement will be delayed by the time specified.");
            this.chkEnableDelay.UseVisualStyleBackColor = true;
            this.chkEnableDelay.CheckedChanged += new System.EventHandler(this.chkEnableDelay_CheckedChanged_2);
            // 
            // udDelay
            // 
            this.udDelay.Enabled = false;
            this.udDelay.Location = new System.Drawing.Point(138, 215);
            this.udDelay.Maximum = new decimal(new int[] { 30000, 0, 0, 0 });
            this.udDelay.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.udDelay.Name = "udDelay";
            this.udDelay.Size = new System.Drawing.Size(77, 20);
            this.udDelay.TabIndex = 47;
            this.udDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udDelay, "Delay in milliseconds (1 to 30,000)");
            this.udDelay.Value = new decimal(new int[] { 1000, 0, 0, 0 });
            // 
            // rbNoPt2PtDelay
            // 
            this.rbNoPt2PtDelay.AutoSize = true;
            this.rbNoPt2PtDelay.Checked = true;
            this.rbNoPt2PtDelay.Location = new System.Drawing.Point(16, 29);
            this.rbNoPt2PtDelay.Name = "rbNoPt2PtDelay";
            this.rbNoPt2PtDelay.Size = new System.Drawing.Size(155, 17);
            this.rbNoPt2PtDelay.TabIndex = 0;
            this.rbNoPt2PtDelay.TabStop = true;
            this.rbNoPt2PtDelay.Text = "Measure as fast as possible";
            this.toolTip1.SetToolTip(this.rbNoPt2PtDelay, "Measure without any delay between points.");
            this.rbNoPt2PtDelay.UseVisualStyleBackColor = true;
            // 
            // rbPt2PtDelay
            // 
            this.rbPt2PtDelay.AutoSize = true;
            this.rbPt2PtDelay.Location = new System.Drawing.Point(16, 52);
            this.rbPt2PtDelay.Name = "rbPt2PtDelay";
            this.rbPt2PtDelay.Size = new System.Drawing.Size(127, 17);
            this.rbPt2PtDelay.TabIndex = 1;
            this.rbPt2PtDelay.Text = "Delay between points";
            this.toolTip1.SetToolTip(this.rbPt2PtDelay, "Measure without any delay between points.");
            this.rbPt2PtDelay.UseVisualStyleBackColor = true;
            this.rbPt2PtDelay.CheckedChanged += new System.EventHandler(this.rbPt2PtDelay_CheckedChanged);
            // 
            // udPt2PtDelay
            // 
            this.udPt2PtDelay.Enabled = false;
            this.udPt2PtDelay.Location = new System.Drawing.Point(138, 75);
            this.udPt2PtDelay.Maximum = new decimal(new int[] { 30000, 0, 0, 0 });
            this.udPt2PtDelay.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.udPt2PtDelay.Name = "udPt2PtDelay";
            this.udPt2PtDelay.Size = new System.Drawing.Size(74, 20);
            this.udPt2PtDelay.TabIndex = 50;
            this.udPt2PtDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udPt2PtDelay, "Delay in milliseconds (1 to 30,000)");
            this.udPt2PtDelay.Value = new decimal(new int[] { 1000, 0, 0, 0 });
            // 
            // udTriggerTimeOut
            // 
            this.udTriggerTimeOut.Enabled = false;
            this.udTriggerTimeOut.Location = new System.Drawing.Point(138, 114);
            this.udTriggerTimeOut.Maximum = new decimal(new int[] { 30000, 0, 0, 0 });
            this.udTriggerTimeOut.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.udTriggerTimeOut.Name = "udTriggerTimeOut";
            this.udTriggerTimeOut.Size = new System.Drawing.Size(77, 20);
            this.udTriggerTimeOut.TabIndex = 50;
            this.udTriggerTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udTriggerTimeOut, "System timeout (0.001 to 30 seconds)");
            this.udTriggerTimeOut.Value = new decimal(new int[] { 1, 0, 0, 0 });
            // 
            // rbStartOnTimeOfDay
            // 
            this.rbStartOnTimeOfDay.AutoSize = true;
            this.rbStartOnTimeOfDay.Location = new System.Drawing.Point(11, 140);
            this.rbStartOnTimeOfDay.Name = "rbStartOnTimeOfDay";
            this.rbStartOnTimeOfDay.Size = new System.Drawing.Size(163, 17);
            this.rbStartOnTimeOfDay.TabIndex = 51;
            this.rbStartOnTimeOfDay.Text = "...time is equal to or later than";
            this.toolTip1.SetToolTip(this.rbStartOnTimeOfDay, "Start measurements when a TTL trigger is detected");
            this.rbStartOnTimeOfDay.UseVisualStyleBackColor = true;
            this.rbStartOnTimeOfDay.CheckedChanged += new System.EventHandler(this.rbStartOnTimeOfDay_CheckedChanged);
            // 
            // udStartTOD_Sec
            // 
            this.udStartTOD_Sec.Enabled = false;
            this.udStartTOD_Sec.Location = new System.Drawing.Point(244, 163);
            this.udStartTOD_Sec.Maximum = new decimal(new int[] { 60, 0, 0, 0 });
            this.udStartTOD_Sec.Name = "udStartTOD_Sec";
            this.udStartTOD_Sec.Size = new System.Drawing.Size(41, 20);
            this.udStartTOD_Sec.TabIndex = 54;
            this.udStartTOD_Sec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udStartTOD_Sec, "Start seconds");
            this.udStartTOD_Sec.ValueChanged += new System.EventHandler(this.FileSizeWarning);
            // 
            // udStartTOD_Min
            // 
            this.udStartTOD_Min.Enabled = false;
            this.udStartTOD_Min.Location = new System.Drawing.Point(190, 163);
            this.udStartTOD_Min.Maximum = new decimal(new int[] { 60, 0, 0, 0 });
            this.udStartTOD_Min.Name = "udStartTOD_Min";
            this.udStartTOD_Min.Size = new System.Drawing.Size(41, 20);
            this.udStartTOD_Min.TabIndex = 53;
            this.udStartTOD_Min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udStartTOD_Min, "Start minutes");
            this.udStartTOD_Min.ValueChanged += new System.EventHandler(this.FileSizeWarning);
            // 
            // udStartTOD_Hr
            // 
            this.udStartTOD_Hr.Enabled = false;
            this.udStartTOD_Hr.Location = new System.Drawing.Point(138, 163);
            this.udStartTOD_Hr.Maximum = new decimal(new int[] { 24, 0, 0, 0 });
            this.udStartTOD_Hr.Name = "udStartTOD_Hr";
            this.udStartTOD_Hr.Size = new System.Drawing.Size(39, 20);
            this.udStartTOD_Hr.TabIndex = 52;
            this.udStartTOD_Hr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udStartTOD_Hr, "Start hour (24 hour clock)");
            this.udStartTOD_Hr.Value = new decimal(new int[] { 12, 0, 0, 0 });
            this.udStartTOD_Hr.ValueChanged += new System.EventHandler(this.FileSizeWarning);
            // 
            // udStopTOD_Sec
            // 
            this.udStopTOD_Sec.Enabled = false;
            this.udStopTOD_Sec.Location = new System.Drawing.Point(245, 119);
            this.udStopTOD_Sec.Maximum = new decimal(new int[] { 60, 0, 0, 0 });
            this.udStopTOD_Sec.Name = "udStopTOD_Sec";
            this.udStopTOD_Sec.Size = new System.Drawing.Size(41, 20);
            this.udStopTOD_Sec.TabIndex = 61;
            this.udStopTOD_Sec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udStopTOD_Sec, "Stop or end seconds");
            // 
            // udStopTOD_Min
            // 
            this.udStopTOD_Min.Enabled = false;
            this.udStopTOD_Min.Location = new System.Drawing.Point(191, 119);
            this.udStopTOD_Min.Maximum = new decimal(new int[] { 60, 0, 0, 0 });
            this.udStopTOD_Min.Name = "udStopTOD_Min";
            this.udStopTOD_Min.Size = new System.Drawing.Size(41, 20);
            this.udStopTOD_Min.TabIndex = 60;
            this.udStopTOD_Min.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udStopTOD_Min, "Stop or end minutes");
            // 
            // udStopTOD_Hr
            // 
            this.udStopTOD_Hr.Enabled = false;
            this.udStopTOD_Hr.Location = new System.Drawing.Point(139, 119);
            this.udStopTOD_Hr.Maximum = new decimal(new int[] { 24, 0, 0, 0 });
            this.udStopTOD_Hr.Name = "udStopTOD_Hr";
            this.udStopTOD_Hr.Size = new System.Drawing.Size(39, 20);
            this.udStopTOD_Hr.TabIndex = 59;
            this.udStopTOD_Hr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udStopTOD_Hr, "Stop or end hour (24 hour clock)");
            this.udStopTOD_Hr.Value = new decimal(new int[] { 12, 0, 0, 0 });
            // 
            // rbStopOnTimeOfDay
            // 
            this.rbStopOnTimeOfDay.AutoSize = true;
            this.rbStopOnTimeOfDay.Location = new System.Drawing.Point(12, 96);
            this.rbStopOnTimeOfDay.Name = "rbStopOnTimeOfDay";
            this.rbStopOnTimeOfDay.Size = new System.Drawing.Size(163, 17);
            this.rbStopOnTimeOfDay.TabIndex = 58;
            this.rbStopOnTimeOfDay.Text = "...time is equal to or later than";
            this.toolTip1.SetToolTip(this.rbStopOnTimeOfDay, "Start measurements when a TTL trigger is detected");
            this.rbStopOnTimeOfDay.UseVisualStyleBackColor = true;
            this.rbStopOnTimeOfDay.CheckedChanged += new System.EventHandler(this.rbStopOnTimeOfDay_CheckedChanged);
            // 
            // rbStopOnClick
            // 
            this.rbStopOnClick.AutoSize = true;
            this.rbStopOnClick.Checked = true;
            this.rbStopOnClick.Location = new System.Drawing.Point(12, 25);
            this.rbStopOnClick.Name = "rbStopOnClick";
            this.rbStopOnClick.Size = new System.Drawing.Size(134, 17);
            this.rbStopOnClick.TabIndex = 37;
            this.rbStopOnClick.TabStop = true;
            this.rbStopOnClick.Text = "...stop button is clicked";
            this.toolTip1.SetToolTip(this.rbStopOnClick, "Stop measurements when the stop button is clicked");
            this.rbStopOnClick.UseVisualStyleBackColor = true;
            // 
            // udTime_mSec
            // 
            this.udTime_mSec.Enabled = false;
            this.udTime_mSec.Location = new System.Drawing.Point(138, 47);
            this.udTime_mSec.Maximum = new decimal(new int[] { 360000000, 0, 0, 0 });
            this.udTime_mSec.Minimum = new decimal(new int[] { 25, 0, 0, 0 });
            this.udTime_mSec.Name = "udTime_mSec";
            this.udTime_mSec.Size = new System.Drawing.Size(77, 20);
            this.udTime_mSec.TabIndex = 34;
            this.udTime_mSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udTime_mSec, "Specify measurement time in msec (25msec to 3,600,000msec or 1 hour) Note: This time starts after the delay.");
            this.udTime_mSec.Value = new decimal(new int[] { 250, 0, 0, 0 });
            // 
            // udPoints
            // 
            this.udPoints.Enabled = false;
            this.udPoints.Location = new System.Drawing.Point(138, 71);
            this.udPoints.Maximum = new decimal(new int[] { 15000000, 0, 0, 0 });
            this.udPoints.Minimum = new decimal(new int[] { 10, 0, 0, 0 });
            this.udPoints.Name = "udPoints";
            this.udPoints.Size = new System.Drawing.Size(77, 20);
            this.udPoints.TabIndex = 35;
            this.udPoints.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udPoints, "Number of measurements to make (10 to 15,000,000)");
            this.udPoints.Value = new decimal(new int[] { 1000, 0, 0, 0 });
            // 
            // rbStopOnPoints
            // 
            this.rbStopOnPoints.AutoSize = true;
            this.rbStopOnPoints.Location = new System.Drawing.Point(12, 73);
            this.rbStopOnPoints.Name = "rbStopOnPoints";
            this.rbStopOnPoints.Size = new System.Drawing.Size(111, 17);
            this.rbStopOnPoints.TabIndex = 33;
            this.rbStopOnPoints.Text = "...points measured";
            this.toolTip1.SetToolTip(this.rbStopOnPoints, "Measurements are stopped when the number of points specified are measured");
            this.rbStopOnPoints.UseVisualStyleBackColor = true;
            this.rbStopOnPoints.CheckedChanged += new System.EventHandler(this.rbStopOnPoints_CheckedChanged);
            // 
            // rbStopOnTime
            // 
            this.rbStopOnTime.AutoSize = true;
            this.rbStopOnTime.Location = new System.Drawing.Point(12, 49);
            this.rbStopOnTime.Name = "rbStopOnTime";
            this.rbStopOnTime.Size = new System.Drawing.Size(89, 17);
            this.rbStopOnTime.TabIndex = 32;
            this.rbStopOnTime.Text = "...time expires";
            this.toolTip1.SetToolTip(this.rbStopOnTime, "Stop making measurments when the time expires...this time starts after delay");
            this.rbStopOnTime.UseVisualStyleBackColor = true;
            this.rbStopOnTime.CheckedChanged += new System.EventHandler(this.rbStopOnTime_CheckedChanged);
            // 
            // udAverages
            // 
            this.udAverages.Location = new System.Drawing.Point(70, 24);
            this.udAverages.Maximum = new decimal(new int[] { 1000, 0, 0, 0 });
            this.udAverages.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.udAverages.Name = "udAverages";
            this.udAverages.Size = new System.Drawing.Size(80, 20);
            this.udAverages.TabIndex = 1;
            this.udAverages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udAverages, "Averages limited to 1...1000");
            this.udAverages.Value = new decimal(new int[] { 1, 0, 0, 0 });
            // 
            // udExtendedAverages
            // 
            this.udExtendedAverages.Enabled = false;
            this.udExtendedAverages.Location = new System.Drawing.Point(156, 77);
            this.udExtendedAverages.Maximum = new decimal(new int[] { 1000, 0, 0, 0 });
            this.udExtendedAverages.Minimum = new decimal(new int[] { 1, 0, 0, 0 });
            this.udExtendedAverages.Name = "udExtendedAverages";
            this.udExtendedAverages.Size = new System.Drawing.Size(80, 20);
            this.udExtendedAverages.TabIndex = 4;
            this.udExtendedAverages.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip1.SetToolTip(this.udExtendedAverages, "Extended averages 1...1000");
            this.udExtendedAverages.Value = new decimal(new int[] { 1, 0, 0, 0 });
            // 
            // btnHelp
            // 
            this.btnHelp.Location = new System.Drawing.Point(23, 59);
            this.btnHelp.Name = "btnHelp";
            this.btnHelp.Size = new System.Drawing.Size(97, 23);
            this.btnHelp.TabIndex = 97;
            this.btnHelp.Text = "&Help";
            this.toolTip1.SetToolTip(this.btnHelp, "Find the sensors connected to the sytem");
            this.btnHelp.UseVisualStyleBackColor = true;
            this.btnHelp.Click += new System.EventHandler(this.btnHelp_Click);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Courier New", 10F);
            this.label1.Location = new System.Drawing.Point(126, 10);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(152, 17);
            this.label1.TabIndex = 36;
            this.label1.Text = "Idx    Adr      SN";
            // 
            // tmrStartup
            // 
            this.tmrStartup.Enabled = true;
            this.tmrStartup.Interval = 1000;
            this.tmrStartup.Tick += new System.EventHandler(this.tmrStartup_Tick);
            // 
            // folderBrowser
            // 
            this.folderBrowser.Description = "The selected folder will be used to store logged data.";
            // 
            // tabControl1
            // 
            this.tabControl1.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tabControl1.Controls.Add(this.tabDataStorage);
            this.tabControl1.Controls.Add(this.tabMeasurement);
            this.tabControl1.Controls.Add(this.tabMeasStart);
            this.tabControl1.Controls.Add(this.tabMeasStop);
            this.tabControl1.Controls.Add(this.tabMeasSpacing);
            this.tabControl1.Location = new System.Drawing.Point(23, 160);
            this.tabControl1.Name = "tabControl1";
            this.tabControl1.SelectedIndex = 0;
            this.tabControl1.Size = new System.Drawing.Size(399, 305);
            this.tabControl1.TabIndex = 95;
            // 
            // tabDataStorage
            // 
            this.tabDataStorage.Controls.Add(this.btnBrowse);
            this.tabDataStorage.Controls.Add(this.lblModifedFileName);
            this.tabDataStorage.Controls.Add(this.txtModifiedFile);
            this.tabDataStorage.Controls.Add(this.grpDelimiter);
            this.tabDataStorage.Controls.Add(this.chkAppendTimeStamp);
            this.tabDataStorage.Controls.Add(this.chkViewData);
            this.tabDataStorage.Controls.Add(this.lblFileName);
            this.tabDataStorage.Controls.Add(this.txtFile);
            this.tabDataStorage.Controls.Add(this.lblPath);
            this.tabDataStorage.Controls.Add(this.txtPath);
            this.tabDataStorage.Location = new System.Drawing.Point(4, 22);
            this.tabDataStorage.Name = "tabDataStorage";
            this.tabDataStorage.Padding = new System.Windows.Forms.Padding(3);
            this.tabDataStorage.Size = new System.Drawing.Size(391, 279);
            this.tabDataStorage.TabIndex = 0;
            this.tabDataStorage.Text = "Data Storage";
            this.tabDataStorage.UseVisualStyleBackColor = true;
            // 
            // lblModifedFileName
            // 
            this.lblModifedFileName.AutoSize = true;
            this.lblModifedFileName.Location = new System.Drawing.Point(3, 73);
            this.lblModifedFileName.Name = "lblModifedFileName";
            this.lblModifedFileName.Size = new System.Drawing.Size(82, 13);
            this.lblModifedFileName.TabIndex = 102;
            this.lblModifedFileName.Text = "Final File Name:";
            this.lblModifedFileName.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // grpDelimiter
            // 
            this.grpDelimiter.Controls.Add(this.rbTab);
            this.grpDelimiter.Controls.Add(this.rbComma);
            this.grpDelimiter.Location = new System.Drawing.Point(90, 142);
            this.grpDelimiter.Name = "grpDelimiter";
            this.grpDelimiter.Size = new System.Drawing.Size(216, 80);
            this.grpDelimiter.TabIndex = 99;
            this.grpDelimiter.TabStop = false;
            this.grpDelimiter.Text = "File Delimiter";
            // 
            // lblFileName
            // 
            this.lblFileName.AutoSize = true;
            this.lblFileName.Location = new System.Drawing.Point(28, 50);
            this.lblFileName.Name = "lblFileName";
            this.lblFileName.Size = new System.Drawing.Size(57, 13);
            this.lblFileName.TabIndex = 96;
            this.lblFileName.Text = "File &Name:";
            this.lblFileName.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblPath
            // 
            this.lblPath.AutoSize = true;
            this.lblPath.Location = new System.Drawing.Point(53, 26);
            this.lblPath.Name = "lblPath";
            this.lblPath.Size = new System.Drawing.Size(32, 13);
            this.lblPath.TabIndex = 94;
            this.lblPath.Text = "&Path:";
            this.lblPath.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // tabMeasurement
            // 
            this.tabMeasurement.Controls.Add(this.grpAveraging);
            this.tabMeasurement.Controls.Add(this.lblFreqSuffix);
            this.tabMeasurement.Controls.Add(this.udFreq);
            this.tabMeasurement.Controls.Add(this.lblFreq);
            this.tabMeasurement.Controls.Add(this.lblUnits);
            this.tabMeasurement.Controls.Add(this.cboUnits);
            this.tabMeasurement.Controls.Add(this.rbPulse);
            this.tabMeasurement.Controls.Add(this.rbCW);
            this.tabMeasurement.Location = new System.Drawing.Point(4, 22);
            this.tabMeasurement.Name = "tabMeasurement";
            this.tabMeasurement.Padding = new System.Windows.Forms.Padding(3);
            this.tabMeasurement.Size = new System.Drawing.Size(391, 279);
            this.tabMeasurement.TabIndex = 1;
            this.tabMeasurement.Text = "Measurement";
            this.tabMeasurement.UseVisualStyleBackColor = true;
            // 
            // grpAveraging
            // 
            this.grpAveraging.Controls.Add(this.btnResetAveraging);
            this.grpAveraging.Controls.Add(this.udExtendedAverages);
            this.grpAveraging.Controls.Add(this.lblExtendedAverages);
            this.grpAveraging.Controls.Add(this.chkExtendedAvg);
            this.grpAveraging.Controls.Add(this.udAverages);
            this.grpAveraging.Controls.Add(this.lblAverages);
            this.grpAveraging.Location = new System.Drawing.Point(32, 127);
            this.grpAveraging.Name = "grpAveraging";
            this.grpAveraging.Size = new System.Drawing.Size(331, 132);
            this.grpAveraging.TabIndex = 43;
            this.grpAveraging.TabStop = false;
            this.grpAveraging.Text = "Averaging";
            // 
            // btnResetAveraging
            // 
            this.btnResetAveraging.Location = new System.Drawing.Point(242, 103);
            this.btnResetAveraging.Name = "btnResetAveraging";
            this.btnResetAveraging.Size = new System.Drawing.Size(75, 23);
            this.btnResetAveraging.TabIndex = 5;
            this.btnResetAveraging.Text = "Reset Avg";
            this.btnResetAveraging.UseVisualStyleBackColor = true;
            this.btnResetAveraging.Click += new System.EventHandler(this.btnResetAveraging_Click);
            // 
            // lblExtendedAverages
            // 
            this.lblExtendedAverages.AutoSize = true;
            this.lblExtendedAverages.Enabled = false;
            this.lblExtendedAverages.Location = new System.Drawing.Point(50, 79);
            this.lblExtendedAverages.Name = "lblExtendedAverages";
            this.lblExtendedAverages.Size = new System.Drawing.Size(100, 13);
            this.lblExtendedAverages.TabIndex = 3;
            this.lblExtendedAverages.Text = "Extended Averages";
            // 
            // chkExtendedAvg
            // 
            this.chkExtendedAvg.AutoSize = true;
            this.chkExtendedAvg.Location = new System.Drawing.Point(19, 59);
            this.chkExtendedAvg.Name = "chkExtendedAvg";
            this.chkExtendedAvg.Size = new System.Drawing.Size(164, 17);
            this.chkExtendedAvg.TabIndex = 2;
            this.chkExtendedAvg.Text = "Extended Averaging Enabled";
            this.chkExtendedAvg.UseVisualStyleBackColor = true;
            this.chkExtendedAvg.CheckedChanged += new System.EventHandler(this.chkExtendedAvg_CheckedChanged);
            // 
            // lblAverages
            // 
            this.lblAverages.AutoSize = true;
            this.lblAverages.Location = new System.Drawing.Point(16, 26);
            this.lblAverages.Name = "lblAverages";
            this.lblAverages.Size = new System.Drawing.Size(52, 13);
            this.lblAverages.TabIndex = 0;
            this.lblAverages.Text = "Averages";
            // 
            // lblFreqSuffix
            // 
            this.lblFreqSuffix.AutoSize = true;
            this.lblFreqSuffix.Location = new System.Drawing.Point(148, 105);
            this.lblFreqSuffix.Name = "lblFreqSuffix";
            this.lblFreqSuffix.Size = new System.Drawing.Size(28, 13);
            this.lblFreqSuffix.TabIndex = 42;
            this.lblFreqSuffix.Text = "GHz";
            // 
            // lblFreq
            // 
            this.lblFreq.AutoSize = true;
            this.lblFreq.Location = new System.Drawing.Point(32, 105);
            this.lblFreq.Name = "lblFreq";
            this.lblFreq.Size = new System.Drawing.Size(28, 13);
            this.lblFreq.TabIndex = 40;
            this.lblFreq.Text = "Fre&q";
            this.lblFreq.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblUnits
            // 
            this.lblUnits.AutoSize = true;
            this.lblUnits.Location = new System.Drawing.Point(32, 78);
            this.lblUnits.Name = "lblUnits";
            this.lblUnits.Size = new System.Drawing.Size(31, 13);
            this.lblUnits.TabIndex = 38;
            this.lblUnits.Text = "&Units";
            this.lblUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // tabMeasStart
            // 
            this.tabMeasStart.Controls.Add(this.groupBox2);
            this.tabMeasStart.Location = new System.Drawing.Point(4, 22);
            this.tabMeasStart.Name = "tabMeasStart";
            this.tabMeasStart.Padding = new System.Windows.Forms.Padding(3);
            this.tabMeasStart.Size = new System.Drawing.Size(391, 279);
            this.tabMeasStart.TabIndex = 2;
            this.tabMeasStart.Text = "Meas Start";
            this.tabMeasStart.UseVisualStyleBackColor = true;
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.udStartTOD_Sec);
            this.groupBox2.Controls.Add(this.udStartTOD_Min);
            this.groupBox2.Controls.Add(this.udStartTOD_Hr);
            this.groupBox2.Controls.Add(this.rbStartOnTimeOfDay);
            this.groupBox2.Controls.Add(this.lblTimeOutUnits);
            this.groupBox2.Controls.Add(this.udTriggerTimeOut);
            this.groupBox2.Controls.Add(this.lblTimeOut);
            this.groupBox2.Controls.Add(this.chkEnableDelay);
            this.groupBox2.Controls.Add(this.lblDelayUnits);
            this.groupBox2.Controls.Add(this.udDelay);
            this.groupBox2.Controls.Add(this.lblDelay);
            this.groupBox2.Controls.Add(this.lblThresholdUnits);
            this.groupBox2.Controls.Add(this.udThreshold);
            this.groupBox2.Controls.Add(this.lblThreshold);
            this.groupBox2.Controls.Add(this.rbStartOnTTLTrigger);
            this.groupBox2.Controls.Add(this.rbStartWhenThresholdExceeded);
            this.groupBox2.Controls.Add(this.rbStartOnClick);
            this.groupBox2.Controls.Add(this.label2);
            this.groupBox2.Controls.Add(this.label3);
            this.groupBox2.Location = new System.Drawing.Point(18, 20);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(352, 247);
            this.groupBox2.TabIndex = 41;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Start measurement when...";
            // 
            // lblTimeOutUnits
            // 
            this.lblTimeOutUnits.AutoSize = true;
            this.lblTimeOutUnits.Enabled = false;
            this.lblTimeOutUnits.Location = new System.Drawing.Point(218, 118);
            this.lblTimeOutUnits.Name = "lblTimeOutUnits";
            this.lblTimeOutUnits.Size = new System.Drawing.Size(32, 13);
            this.lblTimeOutUnits.TabIndex = 49;
            this.lblTimeOutUnits.Text = "msec";
            this.lblTimeOutUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblTimeOut
            // 
            this.lblTimeOut.AutoSize = true;
            this.lblTimeOut.Enabled = false;
            this.lblTimeOut.Location = new System.Drawing.Point(87, 118);
            this.lblTimeOut.Name = "lblTimeOut";
            this.lblTimeOut.Size = new System.Drawing.Size(45, 13);
            this.lblTimeOut.TabIndex = 48;
            this.lblTimeOut.Text = "Timeout";
            this.lblTimeOut.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblDelayUnits
            // 
            this.lblDelayUnits.AutoSize = true;
            this.lblDelayUnits.Enabled = false;
            this.lblDelayUnits.Location = new System.Drawing.Point(218, 219);
            this.lblDelayUnits.Name = "lblDelayUnits";
            this.lblDelayUnits.Size = new System.Drawing.Size(32, 13);
            this.lblDelayUnits.TabIndex = 46;
            this.lblDelayUnits.Text = "msec";
            this.lblDelayUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblDelay
            // 
            this.lblDelay.AutoSize = true;
            this.lblDelay.Enabled = false;
            this.lblDelay.Location = new System.Drawing.Point(98, 219);
            this.lblDelay.Name = "lblDelay";
            this.lblDelay.Size = new System.Drawing.Size(34, 13);
            this.lblDelay.TabIndex = 45;
            this.lblDelay.Text = "Delay";
            this.lblDelay.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // lblThresholdUnits
            // 
            this.lblThresholdUnits.AutoSize = true;
            this.lblThresholdUnits.Enabled = false;
            this.lblThresholdUnits.Location = new System.Drawing.Point(218, 69);
            this.lblThresholdUnits.Name = "lblThresholdUnits";
            this.lblThresholdUnits.Size = new System.Drawing.Size(28, 13);
            this.lblThresholdUnits.TabIndex = 42;
            this.lblThresholdUnits.Text = "dBm";
            this.lblThresholdUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblThreshold
            // 
            this.lblThreshold.AutoSize = true;
            this.lblThreshold.Enabled = false;
            this.lblThreshold.Location = new System.Drawing.Point(78, 69);
            this.lblThreshold.Name = "lblThreshold";
            this.lblThreshold.Size = new System.Drawing.Size(54, 13);
            this.lblThreshold.TabIndex = 41;
            this.lblThreshold.Text = "Threshold";
            this.lblThreshold.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label2.Location = new System.Drawing.Point(180, 167);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(11, 13);
            this.label2.TabIndex = 57;
            this.label2.Text = ":";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label3.Location = new System.Drawing.Point(235, 167);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(11, 13);
            this.label3.TabIndex = 56;
            this.label3.Text = ":";
            // 
            // tabMeasStop
            // 
            this.tabMeasStop.Controls.Add(this.groupBox1);
            this.tabMeasStop.Location = new System.Drawing.Point(4, 22);
            this.tabMeasStop.Name = "tabMeasStop";
            this.tabMeasStop.Padding = new System.Windows.Forms.Padding(3);
            this.tabMeasStop.Size = new System.Drawing.Size(391, 279);
            this.tabMeasStop.TabIndex = 4;
            this.tabMeasStop.Text = "Meas Stop";
            this.tabMeasStop.UseVisualStyleBackColor = true;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.lblFileSizeWarning);
            this.groupBox1.Controls.Add(this.udStopTOD_Sec);
            this.groupBox1.Controls.Add(this.udStopTOD_Min);
            this.groupBox1.Controls.Add(this.udStopTOD_Hr);
            this.groupBox1.Controls.Add(this.rbStopOnTimeOfDay);
            this.groupBox1.Controls.Add(this.label4);
            this.groupBox1.Controls.Add(this.label5);
            this.groupBox1.Controls.Add(this.rbStopOnClick);
            this.groupBox1.Controls.Add(this.lblTime);
            this.groupBox1.Controls.Add(this.udTime_mSec);
            this.groupBox1.Controls.Add(this.udPoints);
            this.groupBox1.Controls.Add(this.rbStopOnPoints);
            this.groupBox1.Controls.Add(this.rbStopOnTime);
            this.groupBox1.Location = new System.Drawing.Point(18, 20);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(352, 158);
            this.groupBox1.TabIndex = 41;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Stop measurement when...";
            // 
            // lblFileSizeWarning
            // 
            this.lblFileSizeWarning.Location = new System.Drawing.Point(12, 119);
            this.lblFileSizeWarning.Name = "lblFileSizeWarning";
            this.lblFileSizeWarning.Size = new System.Drawing.Size(117, 30);
            this.lblFileSizeWarning.TabIndex = 64;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label4.Location = new System.Drawing.Point(181, 123);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(11, 13);
            this.label4.TabIndex = 63;
            this.label4.Text = ":";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.label5.Location = new System.Drawing.Point(236, 123);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(11, 13);
            this.label5.TabIndex = 62;
            this.label5.Text = ":";
            // 
            // lblTime
            // 
            this.lblTime.AutoSize = true;
            this.lblTime.Enabled = false;
            this.lblTime.Location = new System.Drawing.Point(218, 49);
            this.lblTime.Name = "lblTime";
            this.lblTime.Size = new System.Drawing.Size(32, 13);
            this.lblTime.TabIndex = 36;
            this.lblTime.Text = "msec";
            // 
            // tabMeasSpacing
            // 
            this.tabMeasSpacing.Controls.Add(this.groupBox3);
            this.tabMeasSpacing.Location = new System.Drawing.Point(4, 22);
            this.tabMeasSpacing.Name = "tabMeasSpacing";
            this.tabMeasSpacing.Padding = new System.Windows.Forms.Padding(3);
            this.tabMeasSpacing.Size = new System.Drawing.Size(391, 279);
            this.tabMeasSpacing.TabIndex = 3;
            this.tabMeasSpacing.Text = "Meas Spacing";
            this.tabMeasSpacing.UseVisualStyleBackColor = true;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.lblPt2PtDelayUnits);
            this.groupBox3.Controls.Add(this.udPt2PtDelay);
            this.groupBox3.Controls.Add(this.lblPt2PtDelay);
            this.groupBox3.Controls.Add(this.rbPt2PtDelay);
            this.groupBox3.Controls.Add(this.rbNoPt2PtDelay);
            this.groupBox3.Location = new System.Drawing.Point(18, 20);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(352, 112);
            this.groupBox3.TabIndex = 0;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Time between measurements";
            // 
            // lblPt2PtDelayUnits
            // 
            this.lblPt2PtDelayUnits.AutoSize = true;
            this.lblPt2PtDelayUnits.Enabled = false;
            this.lblPt2PtDelayUnits.Location = new System.Drawing.Point(218, 79);
            this.lblPt2PtDelayUnits.Name = "lblPt2PtDelayUnits";
            this.lblPt2PtDelayUnits.Size = new System.Drawing.Size(32, 13);
            this.lblPt2PtDelayUnits.TabIndex = 49;
            this.lblPt2PtDelayUnits.Text = "msec";
            this.lblPt2PtDelayUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblPt2PtDelay
            // 
            this.lblPt2PtDelay.AutoSize = true;
            this.lblPt2PtDelay.Enabled = false;
            this.lblPt2PtDelay.Location = new System.Drawing.Point(78, 79);
            this.lblPt2PtDelay.Name = "lblPt2PtDelay";
            this.lblPt2PtDelay.Size = new System.Drawing.Size(46, 13);
            this.lblPt2PtDelay.TabIndex = 48;
            this.lblPt2PtDelay.Text = "Spacing";
            this.lblPt2PtDelay.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // statusStrip
            // 
            this.statusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.tsslStatus});
            this.statusStrip.Location = new System.Drawing.Point(0, 507);
            this.statusStrip.Name = "statusStrip";
            this.statusStrip.Size = new System.Drawing.Size(434, 22);
            this.statusStrip.SizingGrip = false;
            this.statusStrip.TabIndex = 96;
            // 
            // tsslStatus
            // 
            this.tsslStatus.Name = "tsslStatus";
            this.tsslStatus.Size = new System.Drawing.Size(45, 17);
            this.tsslStatus.Text = "Status: ";
            // 
            // Logger
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(434, 529);
            this.Controls.Add(this.btnHelp);
            this.Controls.Add(this.statusStrip);
            this.Controls.Add(this.tabControl1);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.cmdStop);
            this.Controls.Add(this.btnLB_InitializeSensor_Addr);
            this.Controls.Add(this.btnLB_BlinkLED_Addr);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.lstLB_SensorList);
            this.Controls.Add(this.btnLB_SensorList);
            this.Controls.Add(this.cmdStart);
            this.Controls.Add(this.cmdClose);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "Logger";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Sensorix Hi-Speed Logger";
            this.Load += new System.EventHandler(this.Logger_Load);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Form1_FormClosing);
            ((System.ComponentModel.ISupportInitialize)(this.udFreq)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udThreshold)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udDelay)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udPt2PtDelay)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udTriggerTimeOut)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStartTOD_Sec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStartTOD_Min)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStartTOD_Hr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStopTOD_Sec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStopTOD_Min)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udStopTOD_Hr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udTime_mSec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udPoints)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udAverages)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.udExtendedAverages)).EndInit();
            this.tabControl1.ResumeLayout(false);
            this.tabDataStorage.ResumeLayout(false);
            this.tabDataStorage.PerformLayout();
            this.grpDelimiter.ResumeLayout(false);
            this.tabMeasurement.ResumeLayout(false);
            this.tabMeasurement.PerformLayout();
            this.grpAveraging.ResumeLayout(false);
            this.grpAveraging.PerformLayout();
            this.tabMeasStart.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.tabMeasStop.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.tabMeasSpacing.ResumeLayout(false);
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.statusStrip.ResumeLayout(false);
            this.statusStrip.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        private System.Windows.Forms.ToolTip toolTip1;
        private System.Windows.Forms.Button cmdClose;
        private System.Windows.Forms.Button cmdStart;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ListBox lstLB_SensorList;
        private System.Windows.Forms.Button btnLB_SensorList;
        private System.Windows.Forms.Button btnLB_BlinkLED_Addr;
        private System.Windows.Forms.Button btnLB_InitializeSensor_Addr;
        private System.Windows.Forms.Button cmdStop;
        private System.Windows.Forms.Label lblWaitingForThreshold;
        private System.Windows.Forms.Timer tmrStartup;
        private System.Windows.Forms.FolderBrowserDialog folderBrowser;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.TabControl tabControl1;
        private System.Windows.Forms.TabPage tabDataStorage;
        private System.Windows.Forms.Button btnBrowse;
        private System.Windows.Forms.Label lblModifedFileName;
        private System.Windows.Forms.TextBox txtModifiedFile;
        private System.Windows.Forms.GroupBox grpDelimiter;
        private System.Windows.Forms.RadioButton rbTab;
        private System.Windows.Forms.RadioButton rbComma;
        private System.Windows.Forms.CheckBox chkAppendTimeStamp;
        private System.Windows.Forms.CheckBox chkViewData;
        private System.Windows.Forms.Label lblFileName;
        private System.Windows.Forms.TextBox txtFile;
        private System.Windows.Forms.Label lblPath;
        private System.Windows.Forms.TextBox txtPath;
        private System.Windows.Forms.TabPage tabMeasurement;
        private System.Windows.Forms.Label lblFreqSuffix;
        private System.Windows.Forms.NumericUpDown udFreq;
        private System.Windows.Forms.Label lblFreq;
        private System.Windows.Forms.Label lblUnits;
        private System.Windows.Forms.ComboBox cboUnits;
        private System.Windows.Forms.RadioButton rbPulse;
        private System.Windows.Forms.RadioButton rbCW;
        private System.Windows.Forms.TabPage tabMeasStart;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.Label lblThresholdUnits;
        private System.Windows.Forms.NumericUpDown udThreshold;
        private System.Windows.Forms.Label lblThreshold;
        private System.Windows.Forms.RadioButton rbStartOnTTLTrigger;
        private System.Windows.Forms.RadioButton rbStartWhenThresholdExceeded;
        private System.Windows.Forms.RadioButton rbStartOnClick;
        private System.Windows.Forms.CheckBox chkEnableDelay;
        private System.Windows.Forms.Label lblDelayUnits;
        private System.Windows.Forms.NumericUpDown udDelay;
        private System.Windows.Forms.Label lblDelay;
        private System.Windows.Forms.TabPage tabMeasSpacing;
        private System.Windows.Forms.Timer tmrStop;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Label lblPt2PtDelayUnits;
        private System.Windows.Forms.NumericUpDown udPt2PtDelay;
        private System.Windows.Forms.Label lblPt2PtDelay;
        private System.Windows.Forms.RadioButton rbPt2PtDelay;
        private System.Windows.Forms.RadioButton rbNoPt2PtDelay;
        private System.Windows.Forms.Label lblTimeOutUnits;
        private System.Windows.Forms.NumericUpDown udTriggerTimeOut;
        private System.Windows.Forms.Label lblTimeOut;
        private System.Windows.Forms.StatusStrip statusStrip;
        private System.Windows.Forms.ToolStripStatusLabel tsslStatus;
        private System.Windows.Forms.NumericUpDown udStartTOD_Sec;
        private System.Windows.Forms.NumericUpDown udStartTOD_Min;
        private System.Windows.Forms.NumericUpDown udStartTOD_Hr;
        private System.Windows.Forms.RadioButton rbStartOnTimeOfDay;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TabPage tabMeasStop;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Label lblFileSizeWarning;
        private System.Windows.Forms.NumericUpDown udStopTOD_Sec;
        private System.Windows.Forms.NumericUpDown udStopTOD_Min;
        private System.Windows.Forms.NumericUpDown udStopTOD_Hr;
        private System.Windows.Forms.RadioButton rbStopOnTimeOfDay;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.RadioButton rbStopOnClick;
        private System.Windows.Forms.Label lblTime;
        private System.Windows.Forms.NumericUpDown udTime_mSec;
        private System.Windows.Forms.NumericUpDown udPoints;
        private System.Windows.Forms.RadioButton rbStopOnPoints;
        private System.Windows.Forms.RadioButton rbStopOnTime;
        private System.Windows.Forms.GroupBox grpAveraging;
        private System.Windows.Forms.NumericUpDown udAverages;
        private System.Windows.Forms.Label lblAverages;
        private System.Windows.Forms.NumericUpDown udExtendedAverages;
        private System.Windows.Forms.Label lblExtendedAverages;
        private System.Windows.Forms.CheckBox chkExtendedAvg;
        private System.Windows.Forms.Button btnResetAveraging;
        private System.Windows.Forms.Button btnHelp;
    }
}
