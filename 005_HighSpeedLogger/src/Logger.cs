/*
 * Builds the main logger window that finds connected power sensors, initializes one, gathers the
 * logging settings and runs a measurement on a background thread. The user fills the sensor list
 * (it also loads at startup), and a one-shot startup timer offers to initialize the selected
 * sensor; initialization enables Start. cmdStart_Click copies every form setting and the selected
 * sensor's address, index and serial number into a new MeasDef. It then hands that to
 * CMeas.Measure on a new thread. The thread reports back through two delegates that marshal onto
 * the UI thread, one for status text and one to re-enable the buttons and optionally open the data
 * file. Stop only sets the shared CMeas.haltMeas flag.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using System.IO;

namespace High_Speed_Logger
{
    public partial class Logger : Form
    {
        private const string MSG_FAILED = "Failed";
        private const string MSG_ERROR_START = "Error - ";
        private const string MSG_NO_SENSOR_CONNECTED = "No sensor connected";
        /// <summary>
        /// Appended by FinalFileName and AddTimeStampToFileName, so every logged file name ends in
        /// it.
        /// </summary>
        private const string FILE_NAME_EXTENSION = ".txt";
        /// <summary>
        /// The leading backslash lets this be concatenated directly onto Path.GetDirectoryName,
        /// which returns a folder without a trailing separator.
        /// </summary>
        private const string HIGH_SPEED_LOGGER_HELP_FILE = "\\HighSpeedLogger.pdf";

        // IntervalTimer *has* to be declared as a new IntervalTimer or
        // otherwise it is null and won't work
        IntervalTimer intTmr = new IntervalTimer();
        /// <summary>
        /// Stays -1 until a sensor list entry is selected. It is then passed to the blink and
        /// initialize calls and copied into MeasDef at start.
        /// </summary>
        int currAddr = -1;
        int currIdx = -1;

        /// <summary>
        /// Kept as a field rather than a local so ResetStartStopButtons can still read
        /// pathAndFileName after the measurement thread finishes.
        /// </summary>
        MeasDef measDef;
        Thread meas;

#region Constructors
        public Logger()
        {
            InitializeComponent();
        }

#endregion

#region SetFunctions

        /// <summary>
        /// Maps the combo index to a unit in the order of the cboUnits items (0 dBm, 1 V, 2 W),
        /// sends it to the sensor at addr, and returns the unit chosen. Any other index, such as -1
        /// when nothing is selected, falls to dBm.
        /// </summary>
        private LB_API2_Declarations.PWR_UNITS SetMeasurementUnits(int addr)
        {
            int retVal = 0;
            switch (cboUnits.SelectedIndex)
            {
            case 0:
                retVal = LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.DBM);
                return LB_API2_Declarations.PWR_UNITS.DBM;

            case 1:
                retVal = LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.V);
                return LB_API2_Declarations.PWR_UNITS.V;

            case 2:
                retVal = LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.W);
                return LB_API2_Declarations.PWR_UNITS.W;

            default:
                retVal = LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.DBM);
                return LB_API2_Declarations.PWR_UNITS.DBM;
            }
        }

        private void SetMeasurementFrequency(int addr)
        {
            int retVal = 0;
            // The box is in GHz and the API takes Hz: 1.5 in the box becomes 1.5e9.
            double freqHz = System.Convert.ToDouble(udFreq.Value) * 1e9;
            retVal = LB_API2_Declarations.LB_SetFrequency(addr, freqHz);
        }

        /// <summary>
        /// The cast truncates the decimal, which loses nothing here because udAverages has no
        /// decimal places and is limited to 1 through 1000.
        /// </summary>
        private void SetAverages(int addr)
        {
            int retVal = 0;
            int avgs = (int)udAverages.Value;
            retVal = LB_API2_Declarations.LB_SetAverages(addr, avgs);
        }

#endregion

#region Misc

        // Check that the path is valid
        private bool PathIsValid(string path)
        {
            // DirectoryInfo throws on an empty string, so callers must check for blank text first,
            // as cmdStart_Click does before calling this.
            DirectoryInfo aPath = new DirectoryInfo(path);
            return aPath.Exists;
        }

        private bool PathAndFileAreValid(string path, string fileName)
        {
            return true;
        }

        // Format for back slash as required
        private string BackSlashAsRequired(string path)
        {
            // Returns only the separator still needed. For example, "c:\Data" yields "\" and
            // "c:\Data\" yields "", so joining path, separator and file name never doubles the
            // backslash.
            if (path.EndsWith("\\"))
                return "";
            return "\\";
        }

        // Add time and date stamp to file name
        // Time has the form YYMMDD_hhmmss
        private string AddTimeStampToFileName(string path, string fileName)
        {
            DateTime d = DateTime.Now;

            // Year % 2000 gives a two-digit year for years 2000 to 2099, and "{0:00}" zero-pads
            // every field, so the stamp always has six digits, an underscore, then six more.
            string dateStr = string.Format("{0:00}", d.Year %2000) +
                             string.Format("{0:00}", d.Month) +
                             string.Format("{0:00}", d.Day) +
                             "_" +
                             string.Format("{0:00}", d.Hour) +
                             string.Format("{0:00}", d.Minute) +
                             string.Format("{0:00}", d.Second);
            // For the file name "MyData" the result is "MyData_", the stamp, then ".txt". The path
            // argument does not take part in the result.
            return fileName.Trim() + "_" + dateStr.Trim() + FILE_NAME_EXTENSION;
        }
#endregion

#region MainFormControls

        private void PrepFormForMeasurements()
        {
            // Start and Close are disabled together. Form1_FormClosing treats a disabled Close
            // button as a measurement in progress.
            cmdStart.Enabled = false;
            cmdClose.Enabled = false;
        }
        private void chkEnableDelay_CheckedChanged(object sender, EventArgs e)
        {
            lblDelay.Enabled = chkEnableDelay.Checked;
            lblDelayUnits.Enabled = chkEnableDelay.Checked;
            udDelay.Enabled = chkEnableDelay.Checked;
        }
        /// <summary>
        /// smpl true adds a "&lt;&lt;SAMPLE&gt;&gt; " prefix so the read-only box shows a preview
        /// while the user edits path or file. cmdStart_Click calls it with false so the text can be
        /// used as the real file name.
        /// </summary>
        private void FinalFileName(bool smpl)
        {
            if (chkAppendTimeStamp.Checked)
            {
                if (smpl)
                    txtModifiedFile.Text = "<<SAMPLE>> " + AddTimeStampToFileName(txtPath.Text, txtFile.Text);
                else
                    txtModifiedFile.Text = AddTimeStampToFileName(txtPath.Text, txtFile.Text);
            }
            else
            {
                if(smpl)
                    txtModifiedFile.Text = "<<SAMPLE>> " + txtFile.Text + FILE_NAME_EXTENSION;
                else
                    txtModifiedFile.Text = txtFile.Text + FILE_NAME_EXTENSION;
            }
        }
        private void cmdStart_Click(object sender, EventArgs e)
        {
            string pathAndFile;
            // Both boxes must contain non-blank text. This also keeps PathIsValid from receiving
            // an empty string.
            if (txtPath.Text.Trim().Length > 0 && txtFile.Text.Trim().Length > 0)
            {
                txtPath.Text = txtPath.Text.Trim();
                txtFile.Text = txtFile.Text.Trim();
                if (PathIsValid(txtPath.Text))
                {
                    // Must run before pathAndFile is built, because the file part is read back
                    // from txtModifiedFile.Text.
                    FinalFileName(false);
                    PrepFormForMeasurements();

                    // Call measDef constructor to save state/inputs for asynchronous measurments
                    pathAndFile = txtPath.Text + BackSlashAsRequired(txtPath.Text) +  txtModifiedFile.Text;
                    measDef = new MeasDef(pathAndFile);

                    // Save reference information
                    measDef.idx = currIdx;
                    measDef.addr = currAddr;
                    measDef.serNo = currSN;

                    // Save form parameters
                    measDef.appendDateAndTimeStamp = chkAppendTimeStamp.Checked;
                    measDef.viewDataUponCompletion = chkViewData.Checked;
                    measDef.useCommaDelimiter = rbComma.Checked;
                    
                    // Any state other than CW checked counts as pulse measurement.
                    measDef.typeMeas = rbCW.Checked ? TYPE_MEAS.CW : TYPE_MEAS.PULSE;
                    measDef.unitsOfMeas = (UOM)cboUnits.SelectedIndex;
                    measDef.freqGHz = (double)udFreq.Value;
                    
                    // Tests run in order and the first checked button wins. If none of the first
                    // three is checked, time of day is assumed.
                    measDef.startOfMeas = rbStartOnClick.Checked ? START_OF_MEAS.ON_CLICK :
                                          rbStartWhenThresholdExceeded.Checked ? START_OF_MEAS.ON_THRESHOLD :
                                          rbStartOnTTLTrigger.Checked ? START_OF_MEAS.ON_TRIGGER : START_OF_MEAS.ON_TOD;
                    measDef.startThreshold = (double)udThreshold.Value;
                    
                    measDef.delayEnabled = chkEnableDelay.Checked;
                    // The delay value is stored even when the delay checkbox is off. delayEnabled
                    // tells the measurement whether to use it.
                    measDef.delay_msec = (long)udDelay.Value;
                    
                    measDef.endOfMeas = rbStopOnClick.Checked ? END_OF_MEAS.END_ON_CLICK :
                                        rbStopOnTime.Checked ? END_OF_MEAS.END_ON_TIME :
                                        rbStopOnPoints.Checked ? END_OF_MEAS.END_ON_POINTS : END_OF_MEAS.END_ON_TOD;
                    measDef.measurementTime_msec = (long)udTime_mSec.Value;
                    measDef.numberOfPoints = (long)udPoints.Value;
                    
                    measDef.measurmentSpacing = rbNoPt2PtDelay.Checked ? MEAS_SPACING.BACK_TO_BACK_AS_POSSIBLE : MEAS_SPACING.PT_2_PT_DELAY;
                    measDef.pt2PtDelay_msec = (long)udPt2PtDelay.Value;
                    
                    // Both delegates point at methods that check InvokeRequired, so they can be
                    // called from the measurement thread.
                    measDef.del = ResetStartStopButtons;                    // Delegate to reset start and stop buttons
                    measDef.showMsg = SetStatusMessage;                     // Delegate to set status bar message

                    measDef.triggerTimeOut_msec = (long)udTriggerTimeOut.Value;
                    
                    // The up-downs allow 24 hours and 60 minutes or seconds, and TimeSpan carries
                    // the overflow. For example, 12:60:00 becomes 13:00:00.
                    measDef.startTime = new TimeSpan((int)udStartTOD_Hr.Value,
                                                     (int)udStartTOD_Min.Value,
                                                     (int)udStartTOD_Sec.Value);
                    measDef.stopTime = new TimeSpan((int)udStopTOD_Hr.Value,
                                                    (int)udStopTOD_Min.Value,
                                                    (int)udStopTOD_Sec.Value);
                    
                    measDef.averages = (long)udAverages.Value;
                    // Stored as 1 or 0 rather than a bool.
                    measDef.extendedAveragingEnabled = chkExtendedAvg.Checked ? 1 : 0;
                    measDef.extendedAverages = (long)udExtendedAverages.Value;

                    // On Click Commands
                    cmdStop.Enabled = true;
                    cmdStart.Enabled = false;
                    cmdClose.Enabled = false;

                    // Initiate the asynchronous part of the data collection process
                    meas = new Thread(new ParameterizedThreadStart(CMeas.Measure));
                    // Cleared before the thread starts. cmdStop_Click leaves it true after an
                    // earlier run, and that value would otherwise carry into the new one.
                    CMeas.haltMeas = false;                                 // This stops measurements if user clicks stop button
                    meas.Start(measDef);
                }
                else
                {
                    MessageBox.Show("Error...invalid path", "Sensorix Logger",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
            }
            else
            {
                MessageBox.Show("Error...null path or file name", "Sensorix Logger",
                                MessageBoxButtons.OK, MessageBoxIcon.Warning);
            }
        }
        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }
        private void Form1_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Close stays disabled from Start until ResetStartStopButtons runs, so closing is
            // refused during a measurement.
            if (cmdClose.Enabled == false)
            {
                MessageBox.Show("Stop measurements before closing. Click stop and retry", "Sensorix Logger",
                                MessageBoxButtons.OK, MessageBoxIcon.Hand);
                e.Cancel = true;
            }
            else
            {
                // Save path and file in case they are useful next time
                Properties.Settings.Default.Path = txtPath.Text;
                // These settings are read back in Logger_Load, so the next session opens with the
                // same path and file prototype.
                Properties.Settings.Default.FileNamePrototype = txtFile.Text;
                Properties.Settings.Default.Save();
            }
        }

#endregion

#region SensorControls

        private LB_API2_Declarations.SDByte[] sensDesc;
        private string currSN;
        private void LoadSensorList()
        {
            // A count of zero or less skips the list call and shows a single message entry instead
            // of sensors.
            int sensCnt = LB_API2_Declarations.LB_SensorCnt();
            lstLB_SensorList.Items.Clear();
            if (sensCnt > 0)
            {
                sensDesc = new LB_API2_Declarations.SDByte[sensCnt];
                // Passing the first element by ref gives the native call the start of the array,
                // with room for sensCnt descriptors. A return of 1 or more is treated as success.
                int retVal = LB_API2_Declarations.LB_SensorList(ref sensDesc[0], sensCnt);
                if (retVal >= 1)
                {
                    for (int idx = 0; idx < sensCnt; idx++)
                    {
                        // Index and address are right-aligned to width 3 in a fixed-width font, so
                        // the columns line up under label1's "Idx Adr SN" heading.
                        string s = String.Format("{0,3:d}    {1,3:d}    ",
                                                 sensDesc[idx].DeviceIndex, sensDesc[idx].DeviceAddress) +
                                                 sensDesc[idx].SN();
                        lstLB_SensorList.Items.Add(s);
                    }
                }
                else
                {
                    // Clearing sensDesc makes later selection and startup code skip reading
                    // descriptors that failed to load.
                    sensDesc = null;
                    lstLB_SensorList.Items.Add(MSG_ERROR_START + retVal.ToString());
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
            int addr = currAddr;
            int status = LB_API2_Declarations.LB_BlinkLED_Addr(addr);
            // The call is treated as successful only when it returns exactly 1.
            if (status != 1)
                MessageBox.Show("Error, device not found", "Blink LED", MessageBoxButtons.OK);
        }

        private void lstLB_SensorList_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // The list index is used directly as the sensDesc index. This matches because
                // LoadSensorList adds one item per descriptor in order.
                if (lstLB_SensorList.SelectedIndex >= 0)
                {
                    // When the list holds only an error or "No sensor connected" entry, sensDesc
                    // is null. The exception is caught below, and the previous address, index and
                    // serial number are kept.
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
            // Initializes whichever sensor was last successfully selected. If none was, this call
            // receives -1.
            int status = LB_API2_Declarations.LB_InitializeSensor_Addr(currAddr);
            if (status >= 1)
            {
                MessageBox.Show("Device initialized", "Initialize Device", MessageBoxButtons.OK);

                // Enable the "Start" button upon successful sensor initilization
                cmdStart.Enabled = true;
                cmdClose.Enabled = true;
            }
            else
            {
                MessageBox.Show("Device initialization failed", "Initialize Device", MessageBoxButtons.OK);
            }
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
            CMeas.haltMeas = true;
        }

        #endregion

        #region FormEvents
        private void Logger_Load(object sender, EventArgs e)
        {
            txtPath.Text = High_Speed_Logger.Properties.Settings.Default.Path;
            txtFile.Text = High_Speed_Logger.Properties.Settings.Default.FileNamePrototype;
            
            LoadSensorList();

            // Setting SelectedIndex raises SelectedIndexChanged, which fills currAddr, currIdx and
            // currSN from the first descriptor.
            if (lstLB_SensorList.Items.Count > 0)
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
            // Also enables Stop together with the threshold field when a threshold start is
            // chosen.
            udThreshold.Enabled = rbStartWhenThresholdExceeded.Checked;
            cmdStop.Enabled = rbStartWhenThresholdExceeded.Checked;
        }

        /// <summary>
        /// The designer enables this timer with a 1000 ms interval, so it fires about one second
        /// after startup.
        /// </summary>
        private void tmrStartup_Tick(object sender, EventArgs e)
        {
            // Disabled first so the prompt appears only once, even while the modal dialog below is
            // open.
            tmrStartup.Enabled = false;
            if (lstLB_SensorList.Items.Count > 0)
            {
                // Both checks are needed because the list can hold a message entry with no
                // descriptors behind it.
                if (sensDesc != null && lstLB_SensorList.SelectedIndex >= 0)
                {
                    string msg = "Would you like to initialize the sensor listed below?\n\n" +
                                 "Address: " + sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress.ToString() +
                                 "\nSN: " + sensDesc[lstLB_SensorList.SelectedIndex].SN();
                    if (MessageBox.Show(msg, "Logger Startup", MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                    {
                        // Repaints the form after the dialog closes and before initialization
                        // blocks the UI thread.
                        Refresh();
                        Application.DoEvents();
                        InitSelectedSensor();
                    }
                }
            }
        }

        #endregion
        private void btnBrowse_Click(object sender, EventArgs e)
        {
            folderBrowser.ShowDialog();
            txtPath.Text = folderBrowser.SelectedPath.ToString();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            // Looks for the PDF beside the executable. Process.Start opens it with whatever
            // application is associated with the extension.
            string helpFile = Path.GetDirectoryName(Application.ExecutablePath) + HIGH_SPEED_LOGGER_HELP_FILE;
            System.Diagnostics.Process.Start(helpFile);
        }
        private void chkEnableThreshold_CheckedChanged_1(object sender, EventArgs e)
        {
            // This is the handler the designer attaches to the threshold start button. It enables
            // the threshold value and both labels, then refreshes the size estimate because the
            // start mode changed.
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
            // Recomputes the estimate whenever the stop mode changes.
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
        /// Any click in the path or file box refreshes the sample final name shown below it.
        /// </summary>
        private void txtPath_Click(object sender, EventArgs e)
        {
            FinalFileName(true);
        }

        private void txtFile_Click(object sender, EventArgs e)
        {
            FinalFileName(true);
        }

        delegate void delResetStartStopButtons();
        public void ResetStartStopButtons()
        {
            // When called off the UI thread, the method re-invokes itself synchronously on the UI
            // thread and returns. The control updates then run only on the thread that owns them.
            if (cmdStart.InvokeRequired)
            {
                Invoke(new delResetStartStopButtons(ResetStartStopButtons));
                return;
            }

            cmdStart.Enabled = true;
            cmdClose.Enabled = true;
            cmdStop.Enabled = false;
            // The checkbox is read at completion time, not from the value saved in MeasDef when
            // the run started.
            if (chkViewData.Checked)
            {
                // Open the file in the application associated with the file
                try
                {
                    System.Diagnostics.Process.Start(measDef.pathAndFileName);
                }
                catch
                {
                    MessageBox.Show("Unable to find application associated with file." + "\n\n" +
                                    "File Name:" + measDef.pathAndFileName, "Sensorix High Speed Logger",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                }
            }
        }

        delegate void delSetStatusMessage(object msg);
        /// <summary>
        /// Takes object so it can be passed straight through Invoke's object array. A non-string
        /// argument fails at the cast.
        /// </summary>
        public void SetStatusMessage(object msg)
        {
            if (statusStrip.InvokeRequired)
            {
                delSetStatusMessage del = new delSetStatusMessage(SetStatusMessage);
                this.Invoke(del, new object[] { msg });
                return;
            }

            tsslStatus.Text = (string)msg;
            statusStrip.Refresh();
        }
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

        /// <summary>
        /// Estimates file size only when the stop mode is time of day, since only then is the
        /// logging duration known. With both start and stop set by time of day, the duration is the
        /// gap between them. With only stop set that way, the gap is measured from the current
        /// clock. Any other mode clears the label.
        /// </summary>
        private void FileSizeWarning(object sender, EventArgs e)
        {
            TimeSpan tsStart;
            TimeSpan tsEnd;
            double duration;
            double estSize;
            double factor;

            // Determine factor
            if (rbNoPt2PtDelay.Checked == true)
                factor = 1;
            else
            {
                // Spacing shrinks the estimate in inverse proportion to the delay. For example,
                // 1000 ms gives 1 / 3000.
                factor = 1 / (3 * ((double)udPt2PtDelay.Value));
            }

            if (rbStartOnTimeOfDay.Checked == true && rbStopOnTimeOfDay.Checked == true)
            {
                tsStart = new TimeSpan((int)udStartTOD_Hr.Value, (int)udStartTOD_Min.Value, (int)udStartTOD_Sec.Value);
                tsEnd = new TimeSpan((int)udStopTOD_Hr.Value, (int)udStopTOD_Min.Value, (int)udStopTOD_Sec.Value);

                // If stop is not later than start, the run is taken to cross midnight. Start
                // 23:00:00 and stop 01:00:00 give 86400 - 79200 = 7200 seconds, and equal times
                // give a full 86400.
                if (tsStart.CompareTo(tsEnd) < 0)
                {
                    duration = tsEnd.Subtract(tsStart).TotalSeconds;
                }
                else
                {
                    duration = 86400 - tsStart.Subtract(tsEnd).TotalSeconds;
                }

                if (rbCW.Checked == true)
                {
                    // estSize is displayed in GBytes, so these per-second rates are read as
                    // GBytes. For example, a full day of CW with no spacing gives 86400 × 0.0001 =
                    // 8.64, shown as "File Size = 8 GBytes".
                    estSize = duration * (0.0001) * factor;
                }
                else
                {
                    estSize = duration * (0.00025) * factor;
                }

                // Estimates of 1 GByte or less clear the label rather than show a warning. Larger
                // values are truncated, not rounded.
                if (estSize > 1)
                    lblFileSizeWarning.Text = "File Size = " + System.Math.Truncate(estSize).ToString() + " GBytes";
                else
                    lblFileSizeWarning.Text = "";
            }
            else if (rbStopOnTimeOfDay.Checked == true)
            {
                // Uses the clock at the moment the event fires. The estimate is not updated as
                // time passes unless a watched control changes.
                tsStart = DateTime.Now.TimeOfDay;
                tsEnd = new TimeSpan((int)udStopTOD_Hr.Value, (int)udStopTOD_Min.Value, (int)udStopTOD_Sec.Value);

                if (tsStart.CompareTo(tsEnd) < 0)
                {
                    duration = tsEnd.Subtract(tsStart).TotalSeconds;
                }
                else
                {
                    duration = 86400 - tsStart.Subtract(tsEnd).TotalSeconds;
                }

                if (rbCW.Checked == true)
                {
                    estSize = duration * (0.0001) * factor;
                }
                else
                {
                    estSize = duration * (0.00025) * factor;
                }

                if (estSize > 1)
                    lblFileSizeWarning.Text = "File Size = " + System.Math.Truncate(estSize).ToString() + " GBytes";
                else
                    lblFileSizeWarning.Text = "";
            }
            else
                lblFileSizeWarning.Text = "";

        }


        private void chkExtendedAvg_CheckedChanged(object sender, EventArgs e)
        {
            lblExtendedAverages.Enabled = chkExtendedAvg.Checked;
            udExtendedAverages.Enabled = chkExtendedAvg.Checked;
        }

        private void btnResetAveraging_Click(object sender, EventArgs e)
        {
            // Unchecking raises chkExtendedAvg_CheckedChanged only if the box was checked. The
            // Enabled lines below cover the case where it was already clear.
            chkExtendedAvg.Checked = false;
            udAverages.Value = 1;
            udExtendedAverages.Value = 1;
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
