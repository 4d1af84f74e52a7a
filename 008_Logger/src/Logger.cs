using System;
using System.Drawing;
using System.Windows.Forms;

using System.IO;
using System.Threading;
using System.Diagnostics;

namespace Logger
{
    public partial class Logger : Form
    {
        IntervalTimer intTmr = new IntervalTimer();

        // strings
        private const string MSG_FAILED = "Failed";
        private const string MSG_ERROR_START = "Error - ";
        private const string MSG_NO_SENSOR_CONNECTED = "No sensor connected";
        private const string FILE_NAME_EXTENSION = ".txt";
        /// <summary>
        /// Starts with a backslash because it is appended directly to the result of
        /// Path.GetDirectoryName, which has no trailing separator for an ordinary folder.
        /// </summary>
        private const string HIGH_SPEED_LOGGER_HELP_FILE = "\\HighSpeedLogger.pdf"; 

        // instance variables
        private MeasDef measDef;            // parameters for the desired measurement
        private Thread meas;                // this will contain the instance of CMeas that makes measurements
        

        /// <summary>
        /// Filled in the same order as the list box rows, so a row index doubles as an index into
        /// this array.
        /// </summary>
        LB_API2_Declarations.SDByte[] sensDesc = null; // list of sensors from API
        /// <summary>
        /// The -1, -1 and "" values stand until a list row is selected.
        /// </summary>
        private int currAddr = -1;                     // address of the currently selected sensor
        private int currIdx = -1;                      // index of the currently selected sensor
        private string currSN = "";                    // serial number of the currently selected sensor

        // ==========================================================================
        /// <summary>
        /// Constructor
        /// </summary>
        public Logger()
        {
            InitializeComponent();
        }

        // ==========================================================================
        /// <summary>
        /// Sets the measurement units in the API
        /// </summary>
        /// <param name="addr">bluetooth address of sensor to for which to set the units</param>
        private LB_API2_Declarations.PWR_UNITS SetMeasurementUnits(Int32 addr)
        {
            // Index 0, 1, 2 follows the combo's item order dBm, V, W. Any other index, including
            // -1 when nothing is selected, falls back to dBm.
            switch (cboUnits.SelectedIndex)
            {
                case 0: LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.DBM); return LB_API2_Declarations.PWR_UNITS.DBM;
                case 1: LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.V); return LB_API2_Declarations.PWR_UNITS.V;
                case 2: LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.W); return LB_API2_Declarations.PWR_UNITS.W;
                default: LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.DBM); return LB_API2_Declarations.PWR_UNITS.DBM;
            }
        }

        // ==========================================================================
        /// <summary>
        /// Sets the measurement frequency in the API
        /// </summary>
        /// <param name="addr">bluetooth address of sensor to for which to frequency</param>
        private void SetMeasurementFrequency(Int32 addr)
        {
            // udFreq is entered in GHz and the API takes Hz, e.g. 2.45 becomes 2.45e9.
            double hz = System.Convert.ToDouble(udFreq.Value) * 1e9;
            LB_API2_Declarations.LB_SetFrequency(addr, hz);
        }

        // ==========================================================================
        /// <summary>
        /// Sets the averages in the API
        /// </summary>
        /// <param name="addr">bluetooth address of sensor to for which to set averaging</param>
        private void SetAverages(Int32 addr)
        {
            // The control has no decimal places, so the cast loses nothing.
            Int32 avg = (Int32)udAverages.Value;
            LB_API2_Declarations.LB_SetAverages(addr, avg);
        }

        // ==========================================================================
        /// <summary>
        /// Tests to see if a path is valid
        /// </summary>
        /// <param name="path">path to test</param>
        /// <returns>returns true if the path is valid</returns>
        private bool PathIsValid(string path)
        {
            System.IO.DirectoryInfo dir = new System.IO.DirectoryInfo(path);

            // Exists is false for a missing folder or for a path naming a file. An empty string
            // throws instead, so callers must pass a non-empty path.
            return dir.Exists;
        }

        // ==========================================================================
        /// <summary>
        /// Tests to see if the combined path and file names are valid
        /// </summary>
        /// <param name="path">path to test</param>
        /// <param name="fileName">file name to test</param>
        /// <returns>returns true if the path and file name are valid</returns>
        private bool PathAndFileAreValid(string path, string fileName)
        {
            // for now assume this is true
            return true;
        }

        // ==========================================================================
        /// <summary>
        /// Determines if a backslash needs to be added to a given path to create valid path and file names
        /// </summary>
        /// <param name="path">path to which file name is to be appended</param>
        /// <returns>"" if the path already ends with a backslash, otherwise "\\"</returns>
        private string BackSlashAsRequired(string path)
        {
            // check to see if backslash is needed
            if (path.Substring(path.Length - 1, 1) == "\\")
            {
                return "";          // no need to add backslash
            }
            return "\\";            // need to add backslash
        }

        // ==========================================================================
        /// <summary>
        /// Give a file name adds date and time to provide a unique file name
        /// </summary>
        /// <param name="path">path of file</param>
        /// <param name="fileName">file name prototype</param>
        /// <returns>file name with date and time on end</returns>
        private string AddTimeStampToFileName(string path, string fileName)
        {
            // build file name
            // for now, don't look for existance of a file with the same path and name. It is so fast
            // that only giving the date and time of measurment to the nearest second means
            // that a name collision is likely, so only the _details_ of the file are stored

            DateTime currTime = DateTime.Now;

            // Builds yyMMdd_HHmmss. Year % 2000 keeps two digits for years 2000 to 2099.
            string fileNameDateTime =
                string.Format("{0:00}", currTime.Year % 2000) +
                string.Format("{0:00}", currTime.Month) +
                string.Format("{0:00}", currTime.Day) + "_" +
                string.Format("{0:00}", currTime.Hour) +
                string.Format("{0:00}", currTime.Minute) +
                string.Format("{0:00}", currTime.Second);

            // "Data" becomes "Data_yyMMdd_HHmmss.txt". Two names built within the same second are
            // identical.
            return fileName.Trim() + "_" + fileNameDateTime.Trim() + FILE_NAME_EXTENSION;
        }

        // ==========================================================================
        // ==========================================================================

        #region Form Event handlers

        // ==========================================================================
        /// <summary>
        /// Prepares the form for making measurements
        /// </summary>
        private void PrepFormForMeasurements()
        {
            cmdStart.Enabled = false;
            cmdClose.Enabled = false;
        }

        // ==========================================================================
        /// <summary>
        /// Event handler to enable delay controls
        /// </summary>
        private void chkEnableDelay_CheckedChanged(object sender, EventArgs e)
        {
            lblDelay.Enabled = chkEnableDelay.Checked;
            lblDelayUnits.Enabled = chkEnableDelay.Checked;
            udDelay.Enabled = chkEnableDelay.Checked;
        }

        // ==========================================================================
        /// <summary>
        /// Sets the final file name
        /// </summary>
        /// <param name="smpl">if true sets the title to "sample" otherwise sets the final file name</param>
        private void FinalFileName(bool smpl)
        {
            // The preview and the final name use the same rules. With the time stamp on, the final
            // name is rebuilt at Start, so its time differs from any preview.
            if (chkAppendTimeStamp.Checked)
            {
                if (smpl)
                    txtModifiedFile.Text = "<<SAMPLE>> " + AddTimeStampToFileName(txtPath.Text, txtFile.Text);
                else
                    txtModifiedFile.Text = AddTimeStampToFileName(txtPath.Text, txtFile.Text);

            }
            else
            {
                if (smpl)
                    txtModifiedFile.Text = "<<SAMPLE>> " + txtFile.Text + FILE_NAME_EXTENSION;
                else
                    txtModifiedFile.Text = txtFile.Text + FILE_NAME_EXTENSION;
            }
        }

        // ==========================================================================
        /// <summary>
        /// Start button event handler
        /// </summary>
        private void cmdStart_Click(object sender, EventArgs e)
        {
            // see if the path has been entered and if a file name is found
            if ((txtPath.Text.Trim().Length > 0) && (txtFile.Text.Trim().Length > 0))
            {
                // trim spaces off front and end
                txtPath.Text = txtPath.Text.Trim();
                // Trimmed in place so the saved settings and the name built below have no
                // surrounding spaces.
                txtFile.Text = txtFile.Text.Trim();

                // see if it looks like a valid path and file name
                if (PathIsValid(txtPath.Text))
                {
                    // Must run before pathAndFileName is built, because that line reads
                    // txtModifiedFile.Text. The false argument keeps the "<<SAMPLE>> " prefix out
                    // of the real file name.
                    FinalFileName(false);
                    PrepFormForMeasurements();

                    // did not detect error so create measurement definition
                    string pathAndFileName = txtPath.Text + BackSlashAsRequired(txtPath.Text) + txtModifiedFile.Text;
                    
                    // A new MeasDef is built on every start and handed to the worker thread. The
                    // UI keeps this reference so it can find the file once the measurement ends.
                    measDef = new MeasDef(pathAndFileName);
                    measDef.idx = currIdx;
                    measDef.addr = currAddr;
                    measDef.serNo = currSN;

                    measDef.appendDateAndTimeStamp = chkAppendTimeStamp.Checked;
                    measDef.viewDataUponCompletion = chkViewData.Checked;
                    measDef.useCommaDelimiter = rbComma.Checked;

                    // determine measurement units
                    measDef.typeMeas = (rbCW.Checked == true) ? TYPE_MEAS.CW : TYPE_MEAS.PULSE;
                    // The cast ties UOM values to the combo order dBm, V, W, so reordering either
                    // one changes the units recorded.
                    measDef.unitsOfMeas = (UOM)cboUnits.SelectedIndex;
                    measDef.freqGHz = (double)udFreq.Value;

                    // determine measurement start conditions
                    measDef.startOfMeas = (rbStartOnClick.Checked == true) ? START_OF_MEAS.START_ON_BUTTON_CLICK :
                                            (rbStartWhenThresholdExceeded.Checked == true) ? START_OF_MEAS.START_ON_POWER_EXCEEDED_THRESHOLD :
                                                (rbStartOnTTLTrigger.Checked == true) ? START_OF_MEAS.START_ON_TTL_TRIGGER :
                                                    START_OF_MEAS.START_ON_TIME_OF_DAY;
                    measDef.startThreshold = (double)udThreshold.Value;
                    measDef.delayEnabled = chkEnableDelay.Checked;
                    // The up-down controls have no decimal places, and their maxima fit in Int32.
                    measDef.delay_msec = (Int32)udDelay.Value;

                    // determine measurement ending conditions
                    measDef.endOfMeas = (rbStopOnClick.Checked == true) ? END_OF_MEAS.STOP_ON_BUTTON_CLICK :
                                            (rbStopOnTime.Checked == true) ? END_OF_MEAS.STOP_ON_TIME :
                                                (rbStopOnPoints.Checked == true) ? END_OF_MEAS.STOP_ON_POINTS :
                                                    END_OF_MEAS.STOP_ON_TIME_OF_DAY;
                    measDef.measurementTime_msec = (Int32)udTime_mSec.Value;
                    measDef.numberOfPoints = (Int32)udPoints.Value;


                    // determine measurement spacing
                    measDef.measurmentSpacing = (rbNoPt2PtDelay.Checked) ? MEAS_SPACING.NO_DELAY_BETWEEN_POINTS : MEAS_SPACING.DELAY_BETWEEN_POINTS;
                    measDef.pt2PtDelay_msec = (Int32)udPt2PtDelay.Value;

                    // create a delegate to enable closing upon completion...this is necessary because
                    // this method will be running on a separate thread and enabling buttons must be run
                    // from the UI thread
                    measDef.del = ResetStartStopButtons;

                    // SetStatusMessage casts its argument to string, so anything passed through
                    // showMsg must be a string or null.
                    measDef.showMsg = SetStatusMessage;

                    // other params
                    measDef.triggerTimeOut_msec = (long)udTriggerTimeOut.Value;

                    // TOD
                    measDef.startTime = new System.TimeSpan((Int32)udStartTOD_Hr.Value, (Int32)udStartTOD_Min.Value, (Int32)udStartTOD_Sec.Value);
                    measDef.stopTime = new System.TimeSpan((Int32)udStopTOD_Hr.Value, (Int32)udStopTOD_Min.Value, (Int32)udStopTOD_Sec.Value);

                    // averaging
                    measDef.averages = (long)udAverages.Value;
                    // Stored as 1 or 0 rather than bool.
                    measDef.extendedAveragingEnabled = (chkExtendedAvg.Checked)?1:0;
                    measDef.extendedAverages = (long)udExtendedAverages.Value;

                    // A disabled Close button is also the flag Form1_FormClosing checks to refuse
                    // closing. ResetStartStopButtons re-enables it when the thread finishes.
                    cmdStop.Enabled = true;
                    cmdStart.Enabled = false;
                    cmdClose.Enabled = false;

                    meas = new Thread(new ParameterizedThreadStart(CMeas.Measure));
                    // Cleared before the thread starts, so a Stop click from an earlier run cannot
                    // end this one at once.
                    CMeas.haltMeas = false;
                    meas.Start(measDef);
                }
                else
                {
                    MessageBox.Show("Error...invalid path", "Brightfield Logger", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            else
            {
                MessageBox.Show("Error...null path or file name", 
                    "Brightfield Logger", MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }

        }

        // ==========================================================================
        /// <summary>
        /// Close button event handler
        /// </summary>
        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        // ==========================================================================
        /// <summary>
        /// Close button event handler. Ensures that program does not close
        /// while a measurement is in progress. Also saves path and file name
        /// to system settings.
        /// </summary>
        private void Form1_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing is refused whenever the Close button is disabled, i.e. from Start until the
            // measurement thread calls ResetStartStopButtons.
            if (cmdClose.Enabled == false)
            {
                // do not close at this time
                MessageBox.Show("Stop measurements before closing. Click stop and retry", "Brightfield Logger", MessageBoxButtons.OK, MessageBoxIcon.Hand);
                e.Cancel = true;
            }
            else
            {
                // Path and file prototype are saved only when the close actually goes ahead.
                Properties.Settings.Default.Path = txtPath.Text;
                Properties.Settings.Default.FileNamePrototype = txtFile.Text;

                Properties.Settings.Default.Save();
            }
        }

        // ==========================================================================
        /// <summary>
        /// Loads the list of connected sensors into the list control
        /// </summary>
        private void LoadSensorList()
        {
            // A count of zero or less gives the "No sensor connected" row. tmrStartup_Tick detects
            // that row by its exact text.
            int iSensors = LB_API2_Declarations.LB_SensorCnt();

            lstLB_SensorList.Items.Clear();

            if (iSensors > 0)
            {
                // The array is sized to the reported count before the list call fills it.
                sensDesc = new LB_API2_Declarations.SDByte[iSensors];

                // The first element is passed by reference together with the count. A return of 1
                // or more is success; anything lower is shown as "Error - n".
                int iRet = LB_API2_Declarations.LB_SensorList(ref sensDesc[0], iSensors);
                if (iRet >= 1)
                {
                    for (int i = 0; i < iSensors; i++)
                    {
                        // {0,3:d} right-aligns each number in 3 columns, e.g. index 1 and address
                        // 12 give "  1     12    " followed by the SN. This lines up under the
                        // "Idx Adr SN" header because the list uses a monospaced font.
                        string s = String.Format("{0,3:d}    {1,3:d}    ", sensDesc[i].DeviceIndex, sensDesc[i].DeviceAddress) + sensDesc[i].SN();

                        lstLB_SensorList.Items.Add(s);
                    }
                }
                else
                {
                    sensDesc = null;
                    lstLB_SensorList.Items.Add(MSG_ERROR_START + iRet.ToString());
                }
            }
            else
            {
                lstLB_SensorList.Items.Add(MSG_NO_SENSOR_CONNECTED);
            }
        }

        private void btnLB_SensorList_Click(object sender, EventArgs e)
        {
            LoadSensorList();
        }

        private void btnLB_BlinkLED_Addr_Click(object sender, EventArgs e)
        {
            int iRet = LB_API2_Declarations.LB_BlinkLED_Addr(currAddr);

            if (iRet != 1)
            {
                MessageBox.Show("Error, device not found", "Blink LED", MessageBoxButtons.OK);
            }
        }

        private void lstLB_SensorList_SelectedIndexChanged(object sender, EventArgs e)
        {
            // If sensDesc has no entry for the selected row, the exception is swallowed and the
            // current address, index and SN keep their previous values.
            try
            {
                if (lstLB_SensorList.SelectedIndex >= 0)
                {
                    currAddr = sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress;
                    currIdx = sensDesc[lstLB_SensorList.SelectedIndex].DeviceIndex;
                    currSN = sensDesc[lstLB_SensorList.SelectedIndex].SN();
                }
            }
            catch (Exception)
            {
            }
        }

        private void InitSelectedSensor()
        {
            // display busy cursor while initializing sensor
            Cursor oldCursor = Cursor;
            Cursor = Cursors.WaitCursor;

            // initialize device
            int iRet = LB_API2_Declarations.LB_InitializeSensor_Addr(currAddr);

            // Start is enabled only through this success branch.
            if (iRet >= 1)
            {
                MessageBox.Show("Device initialized", "Initialize Device", MessageBoxButtons.OK);

                cmdStart.Enabled = true;
                cmdClose.Enabled = true;
            }
            else
            {
                MessageBox.Show("Device initialization failed", "Initialize Device", MessageBoxButtons.OK);
            }

            Cursor = oldCursor;
        }


        private void btnLB_InitializeSensor_Addr_Click(object sender, EventArgs e)
        {
            InitSelectedSensor();
        }

        private void rbTime_CheckedChanged(object sender, EventArgs e)
        {
            udTime_mSec.Enabled = rbStopOnTime.Checked;
            lblTime.Enabled = rbStopOnTime.Checked;
            udPoints.Enabled = rbStopOnPoints.Checked;
        }

        private void rbPoints_CheckedChanged(object sender, EventArgs e)
        {
            udTime_mSec.Enabled = rbStopOnTime.Checked;
            lblTime.Enabled = rbStopOnTime.Checked;
            udPoints.Enabled = rbStopOnPoints.Checked;
        }

        private void cmdStop_Click(object sender, EventArgs e)
        {
            // signal main measurement to halt (only works when threshold measurements are pending)
           CMeas.haltMeas = true;
        }

        private void Logger_Load(object sender, EventArgs e)
        {
            txtPath.Text = Properties.Settings.Default.Path;
            txtFile.Text = Properties.Settings.Default.FileNamePrototype;

            // Setting SelectedIndex to 0 raises SelectedIndexChanged, which sets currAddr, currIdx
            // and currSN before the startup timer fires.
            LoadSensorList();

            // select first item (if there is one) in list
            if(lstLB_SensorList.Items.Count > 0)
                lstLB_SensorList.SelectedIndex = 0;
        }

        private void chkEnableDelay_CheckedChanged_1(object sender, EventArgs e)
        {
            lblDelay.Enabled = chkEnableDelay.Checked;
            lblDelayUnits.Enabled = chkEnableDelay.Checked;
            udDelay.Enabled = chkEnableDelay.Checked;
        }

        private void chkEnableThreshold_CheckedChanged(object sender, EventArgs e)
        {
            udThreshold.Enabled = rbStartWhenThresholdExceeded.Checked;
            cmdStop.Enabled = rbStartWhenThresholdExceeded.Checked;
        }

        private void tmrStartup_Tick(object sender, EventArgs e)
        {
            // Disabled on its first tick, so this runs once, one timer interval after the form
            // loads, when the list is already filled and the form is showing.
            tmrStartup.Enabled = false;

            // if there is at least one sensor in the list, and a sensor has been selected...
            if ((lstLB_SensorList.Items.Count > 0) && (lstLB_SensorList.SelectedIndex >= 0))
            {
                // get initial cursor
                Cursor oldCursor = Cursor;
                Cursor = Cursors.WaitCursor;

                // if "none found" message is shown
                if (lstLB_SensorList.Items[lstLB_SensorList.SelectedIndex].ToString() == MSG_NO_SENSOR_CONNECTED)
                {
                    MessageBox.Show("No sensors were found. Connect a sensor and restart the application.", "Logger Startup", MessageBoxButtons.OK, MessageBoxIcon.Question);

                    Close();
                }
                else if (sensDesc != null)
                {
                    // ask if the user wants to initialize the sensor
                    if (MessageBox.Show(

                        "Would you like to initialize the sensor listed below?\n\n" +
                        "Address: " + sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress.ToString() + "\n" +
                        "SN: " + sensDesc[lstLB_SensorList.SelectedIndex].SN(),

                        "Logger Startup", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        // Repaints the form after the message box closes, before the blocking
                        // initialize call holds the UI thread.
                        this.Refresh();
                        Application.DoEvents();

                        InitSelectedSensor();
                    }
                }

                // return cursor
                Cursor = oldCursor;
            }
        }

        private void btnBrowse_Click(object sender, EventArgs e)
        {
            folderBrowser.ShowDialog();
            txtPath.Text = folderBrowser.SelectedPath.ToString();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            // Built from the executable's folder, so it does not depend on the current directory.
            Process.Start(System.IO.Path.GetDirectoryName(Application.ExecutablePath) + HIGH_SPEED_LOGGER_HELP_FILE);
        }

        private void chkEnableThreshold_CheckedChanged_1(object sender, EventArgs e)
        {
            udThreshold.Enabled = rbStartWhenThresholdExceeded.Checked;
            lblThreshold.Enabled = rbStartWhenThresholdExceeded.Checked;
            lblThresholdUnits.Enabled = rbStartWhenThresholdExceeded.Checked;
            FileSizeWarning(sender, e);
        }

        private void chkEnableDelay_CheckedChanged_2(object sender, EventArgs e)
        {
            udDelay.Enabled = chkEnableDelay.Checked;
            lblDelay.Enabled = chkEnableDelay.Checked;
            lblDelayUnits.Enabled = chkEnableDelay.Checked;
        }

        private void rbStopOnTime_CheckedChanged(object sender, EventArgs e)
        {
            udTime_mSec.Enabled = rbStopOnTime.Checked;
            lblTime.Enabled = rbStopOnTime.Checked;
            FileSizeWarning(sender, e);
        }

        private void rbStopOnPoints_CheckedChanged(object sender, EventArgs e)
        {
            udPoints.Enabled = rbStopOnPoints.Checked;
            FileSizeWarning(sender, e);
        }

        private void rbPt2PtDelay_CheckedChanged(object sender, EventArgs e)
        {
            udPt2PtDelay.Enabled = rbPt2PtDelay.Checked;
            lblPt2PtDelay.Enabled = rbPt2PtDelay.Checked;
            lblPt2PtDelayUnits.Enabled = rbPt2PtDelay.Checked;
        }

        /// <summary>
        /// Clicking the path or file box shows a preview marked "&lt;&lt;SAMPLE&gt;&gt;" so it is
        /// not taken for the final name.
        /// </summary>
        private void txtPath_Click(object sender, EventArgs e)
        {
            FinalFileName(true);
        }

        private void txtFile_Click(object sender, EventArgs e)
        {
            FinalFileName(true);
        }

        // ==========================================================================
        /// <summary>
        /// Signature for method pointer
        /// </summary>
        private delegate void delResetStartStopButtons();

        // ==========================================================================
        /// <summary>
        /// Sets enable state of Start and Close buttons
        /// This routine is called back from the measurement thread
        /// when a measurement has ended
        /// </summary>
        public void ResetStartStopButtons()
        {
            // see if we need to marshal the function call
            if (cmdStart.InvokeRequired)
            // if we need to marshal, the we just call ourselves from the UI thread
            {
                // define a delegate ype for this function
                delResetStartStopButtons del = new delResetStartStopButtons(ResetStartStopButtons);

                // Invoke is synchronous: the measurement thread waits while the controls and the
                // clipboard are updated on the UI thread.
                this.Invoke(del);
            }
            else
            // if we don't need to marshal then we set the state of the controls as required
            {
                cmdStart.Enabled = true;
                cmdClose.Enabled = true;
                cmdStop.Enabled = false;

                // Both branches copy the file text to the clipboard. Only this branch also opens
                // the file in its associated application, and an exception there shows the message
                // box.
                if (chkViewData.Checked == true)
                {
                    // present the file in its default file viewing application
                    try
                    {
                        // If the run produced no file, nothing is copied or opened.
                        if (File.Exists(measDef.pathAndFileName))
                        {
                            // copy file into system clipboard
                            string fileData = File.ReadAllText(measDef.pathAndFileName);
                            // The clipboard is cleared first, so no earlier contents remain
                            // alongside the new text.
                            Clipboard.Clear();
                            Clipboard.SetText(fileData);
                            
                            Process.Start(measDef.pathAndFileName);
                        }
                    }
                    catch (Exception)
                    {
                        MessageBox.Show(
                            "Unable to find application associated with file.\n\n" +
                            "File Name:" + measDef.pathAndFileName, 
                            
                            "Brightfield High Speed Logger", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }
                }
                else
                {
                    // copy file into system clipboard
                    try
                    {
                        if (File.Exists(measDef.pathAndFileName))
                        {
                            // copy file into system clipboard
                            string fileData = File.ReadAllText(measDef.pathAndFileName);
                            Clipboard.Clear();
                            Clipboard.SetText(fileData);
                        }
                    }
                    catch (Exception)
                    {
                        MessageBox.Show(
                            "Unable to find application associated with file.\n\n" +
                            "File Name:" + measDef.pathAndFileName,

                            "Brightfield High Speed Logger", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    }

                }
            }
        }

        // ==========================================================================
        /// <summary>
        /// Signature for method pointer
        /// </summary>
        private delegate void delSetStatusMessage(System.Object msg);

        // ==========================================================================
        /// <summary>
        /// This function is called by the Logging engine
        /// </summary>
        public void SetStatusMessage(System.Object msg)
        {
            // see if we need to marshal the function call
            if (statusStrip.InvokeRequired)
            // if we need to marshal, the we just call ourselves from the UI thread
            {
                // define a delegate type for this function
                delSetStatusMessage del = new delSetStatusMessage(SetStatusMessage);

                // invoke this function with the correct set of parameters
                this.Invoke(del, msg);
            }
            else
            // if we don't need to marshal then we set the state of the controls as required
            {
                // set the text
                tsslStatus.Text = (string)msg;
                // Repaints at once, so the message appears even while the UI thread is kept busy.
                statusStrip.Refresh();
            }
        }

        
        #endregion

        private void rbStartOnTTLTrigger_CheckedChanged(object sender, EventArgs e)
        {
            udTriggerTimeOut.Enabled = rbStartOnTTLTrigger.Checked;
            lblTimeOut.Enabled = rbStartOnTTLTrigger.Checked;
            lblTimeOutUnits.Enabled = rbStartOnTTLTrigger.Checked;
            FileSizeWarning(sender, e);
        }

        private void rbStartOnTimeOfDay_CheckedChanged(object sender, EventArgs e)
        {
            udStartTOD_Hr.Enabled = rbStartOnTimeOfDay.Checked;
            udStartTOD_Min.Enabled = rbStartOnTimeOfDay.Checked;
            udStartTOD_Sec.Enabled = rbStartOnTimeOfDay.Checked;
            FileSizeWarning(sender, e);

        }

        private void rbStopOnTimeOfDay_CheckedChanged(object sender, EventArgs e)
        {
            udStopTOD_Hr.Enabled = rbStopOnTimeOfDay.Checked;
            udStopTOD_Min.Enabled = rbStopOnTimeOfDay.Checked;
            udStopTOD_Sec.Enabled = rbStopOnTimeOfDay.Checked;
            FileSizeWarning(sender, e);

        }

        // ==========================================================================
        /// <summary>
        /// This method estimates the file size that will be created by a given by a measurment
        /// and displays a message if the estimated file size is reaching GB levels.
        /// It relies on relatively accurate measurement of totSec (stop time - start time) 
        /// which can be handled here directly based on time of day info, but must be inserted
        /// for other specificaiton methods. It also depends on the measurment speed being
        /// consistent with delays and measurement type (CW vs pulse)
        /// </summary>
        private void FileSizeWarning(object sender, EventArgs e)
        {
            // 3X for points...we see the data 3 times, once for raw sensor values, 
            // once for processed raw valures and once for display in data window
            double pt2ptSpacing = (rbNoPt2PtDelay.Checked == true) ? 1 : 1.0 / (3.0 * ((double)udPt2PtDelay.Value));

            // assume 0.001 msec measurement time for CW and 0.001 msec msec for dial...
            // will vary as number of points measured contribues...almost linear 
            // but also dependent on delay si consider what is says a minimum file size
            // also don't forget unit and averaging specifications that will greatefly
            // affect file size.
            if(   (rbStartOnTimeOfDay.Checked == true) 
               && (rbStopOnTimeOfDay.Checked == true) 
              )
            {
                // Both ends come from the controls, so the estimate does not depend on when it is
                // computed.
                TimeSpan startTOD = new TimeSpan((Int32)udStartTOD_Hr.Value, (Int32)udStartTOD_Min.Value, (Int32)udStartTOD_Sec.Value);
                TimeSpan stopTOD = new TimeSpan((Int32)udStopTOD_Hr.Value, (Int32)udStopTOD_Min.Value, (Int32)udStopTOD_Sec.Value);

                double totSec;

                // A stop time at or before the start time is taken to fall on the next day, e.g.
                // 23:00:00 to 01:00:00 gives 86400 - 79200 = 7200 s. Equal times count as a full
                // 86400 s.
                if (startTOD.CompareTo(stopTOD) < 0)
                    totSec = stopTOD.Subtract(startTOD).TotalSeconds;
                else
                    totSec = 60*60*24 - startTOD.Subtract(stopTOD).TotalSeconds;

                double fileSize_GB;

                // About 0.0001 GB per second for CW and 0.00025 for pulse, scaled by point
                // spacing. A full day of CW with no delay gives 86400 * 0.0001 = 8.64.
                if (rbCW.Checked)
                    fileSize_GB = totSec * 0.0001 * pt2ptSpacing;
                else
                    fileSize_GB = totSec * 0.00025 * pt2ptSpacing;

                // The size is shown only above 1 GB, truncated, so 8.64 reads "File Size = 8
                // GBytes". Anything smaller clears the label.
                if (fileSize_GB > 1)
                {
                    lblFileSizeWarning.Text = "File Size = " + Math.Truncate(fileSize_GB).ToString() + " GBytes";
                }
                else
                {
                    lblFileSizeWarning.Text = "";
                }
            }
            else
            {
                if(rbStopOnTimeOfDay.Checked == true)
                {
                    // With only the stop time set, the start is taken as the moment this runs, so
                    // the estimate shrinks as the stop time approaches.
                    TimeSpan startTOD = System.DateTime.Now.TimeOfDay;
                    TimeSpan stopTOD = new TimeSpan((Int32)udStopTOD_Hr.Value, (Int32)udStopTOD_Min.Value, (Int32)udStopTOD_Sec.Value);

                    double totSec;

                    if (startTOD.CompareTo(stopTOD) < 0)
                        totSec = stopTOD.Subtract(startTOD).TotalSeconds;
                    else
                        totSec = 60 * 60 * 24 - startTOD.Subtract(stopTOD).TotalSeconds;

                    double fileSize_GB;

                    if (rbCW.Checked)
                        fileSize_GB = totSec * 0.0001 * pt2ptSpacing;
                    else
                        fileSize_GB = totSec * 0.00025 * pt2ptSpacing;

                    if (fileSize_GB > 1)
                    {
                        lblFileSizeWarning.Text = "File Size = " + Math.Truncate(fileSize_GB).ToString() + " GBytes";
                    }
                    else
                    {
                        lblFileSizeWarning.Text = "";
                    }
                }
                else
                {
                    // Other stop conditions have no known duration, so no estimate is shown.
                    lblFileSizeWarning.Text = "";
                }
            }

        }

        private void chkExtendedAvg_CheckedChanged(object sender, EventArgs e)
        {
            lblExtendedAverages.Enabled = chkExtendedAvg.Checked;
            udExtendedAverages.Enabled = chkExtendedAvg.Checked;
        }

        private void btnResetAveraging_Click(object sender, EventArgs e)
        {
            // Unchecking raises chkExtendedAvg_CheckedChanged only when the box was checked. The
            // two lines below set the same state in either case.
            chkExtendedAvg.Checked = false;
            this.udAverages.Value = 1;
            this.udExtendedAverages.Value = 1;
            lblExtendedAverages.Enabled = chkExtendedAvg.Checked;
            udExtendedAverages.Enabled = chkExtendedAvg.Checked;
        }

        private void btnHelp_Click(object sender, EventArgs e)
        {
            // The same help file as button1_Click, from the executable's folder.
            button1_Click(sender, e);
        }
    }
}
