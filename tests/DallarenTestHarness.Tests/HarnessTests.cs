/*
 * These xUnit tests drive the tabbed harness form against a simulated sensor bus, which is read
 * from a text file in a per-instance temporary directory named by two environment variables. The
 * constructor writes that file before the form is built, then fills the sensor list so tests can
 * pick a row. The helpers reach the form's private fields by reflection. They click buttons after
 * bringing the button's tab forward, set inputs by control type, and read label text. Modal
 * dialogs and message boxes block inside Click, so their handlers are armed first with a polling
 * timer that runs inside the modal loop.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Dallaren_TestHarness;
using Xunit;

/// <summary>
/// Drives the C# harness as a user would, against the simulated sensor: picks a sensor from the list, clicks the
/// form's buttons (on their tab) and reads its labels; modal dialogs and message boxes are answered as they open.
/// Sensor 1 (address 1) is CW at -10 dBm; sensor 2 (address 2) sends 0 dBm pulses of 10 us every 100 us.
/// </summary>
public class HarnessTests : IDisposable
{
    /// <summary>
    /// Unique per test-class instance through a GUID in "N" format. Dispose deletes it recursively
    /// along with the sensor file written into it.
    /// </summary>
    private readonly string dir = Path.Combine(Path.GetTempPath(), "HarnessTests_" + Guid.NewGuid().ToString("N"));
    private readonly RgrTest_Tabbed form;
    /// <summary>
    /// Collects the text of every message box answered by AnswerBox, appended in order. It starts
    /// empty, so an assertion after one box compares against that single message exactly.
    /// </summary>
    private string boxes = "";

    public HarnessTests()
    {
        // The variables must be set and the file written before the form is constructed, so the
        // form finds the simulated sensors from the start.
        Directory.CreateDirectory(dir);
        Environment.SetEnvironmentVariable("SENSOR_SIM_DIR", dir);
        Environment.SetEnvironmentVariable("SENSOR_SIM_FILE", Path.Combine(dir, "sensors.txt"));
        Signal(0);
        form = new RgrTest_Tabbed();
        form.Show();
        // Fills lstLB_SensorList, so Select can index its rows; row 0 is address 1 and row 1 is
        // address 2.
        Click("btnLB_SensorList");
    }

    public void Dispose()
    {
        // The form is disposed before its directory is removed.
        form.Dispose();
        Directory.Delete(dir, true);
    }

    /// <summary>
    /// Rewrites the whole file each time: sensor 1 stays CW at -10 dBm and only sensor 2's pulse
    /// power changes. For example, Signal(-5) writes "power=-5". An empty file, as one test writes,
    /// lists no sensors.
    /// </summary>
    private void Signal(double pulse) => File.WriteAllText(Path.Combine(dir, "sensors.txt"),
        "sn=100101 model=LB480A addr=1 power=-10 noise=0\nsn=200102 model=LB589A addr=2 power=" + pulse + " period=100 width=10 noise=0\n");

    /// <summary>
    /// A misspelled field name makes GetField return null, so the call throws rather than returning
    /// a default. A field of another type fails the cast.
    /// </summary>
    private T Get<T>(string name) => (T)typeof(RgrTest_Tabbed).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
    private string Text(string name) => Get<Control>(name).Text;
    /// <summary>
    /// Parses only the text before the first space, using the current culture. For example, "-10.00
    /// dBm" becomes -10.
    /// </summary>
    private double Num(string name) => double.Parse(Text(name).Split(' ')[0]);
    private void Select(int row) => Get<ListBox>("lstLB_SensorList").SelectedIndex = row;

    /// <summary>
    /// PerformClick does nothing on a button that cannot be selected, as one on a hidden tab page
    /// is. So each TabPage found among the button's ancestors is made tabMain's selected tab first.
    /// </summary>
    private void Click(string name)
    {
        Control c = Get<Control>(name);
        for (Control p = c; p != null; p = p.Parent)
            if (p is TabPage) Get<TabControl>("tabMain").SelectedTab = (TabPage)p;
        ((Button)c).PerformClick();
    }

    /// <summary>
    /// The value's runtime type must match the control. ComboBox needs a boxed int index,
    /// NumericUpDown anything Convert.ToDecimal accepts within the control's range, CheckBox a
    /// bool, and any other control a string for Text.
    /// </summary>
    private void Set(string name, object value)
    {
        Control c = Get<Control>(name);
        if (c is ComboBox) ((ComboBox)c).SelectedIndex = (int)value;
        else if (c is NumericUpDown) ((NumericUpDown)c).Value = Convert.ToDecimal(value);
        else if (c is CheckBox) ((CheckBox)c).Checked = (bool)value;
        else c.Text = (string)value;
    }

    /// <summary>Once another window opens (a dialog or a message box), acts on it from the message loop.</summary>
    private void WhenShown(Action<Form> act)
    {
        // This is the Windows Forms timer, so Tick runs on the UI thread. It keeps firing inside
        // the nested message loop of a modal dialog, which is why it must be started before the
        // Click that opens the dialog.
        Timer tmr = new Timer { Interval = 50 };
        tmr.Tick += (s, e) =>
        {
            // Polls every 50 ms for the first visible open form other than the harness. Until one
            // appears, the tick just returns and the timer keeps running.
            Form f = Application.OpenForms.Cast<Form>().FirstOrDefault(x => x != form && x.Visible);
            if (f == null) return;
            // Disposed before act runs, so act runs once even if it pumps messages or opens
            // further windows.
            tmr.Dispose();
            act(f);
        };
        tmr.Start();
    }

    /// <summary>Answers the next message box with OK, keeping its text.</summary>
    private void AnswerBox() => WhenShown(f =>
    {
        // Reads the box's private msgbox_text field when it has one. A form without that field
        // gives null, and appending null leaves boxes unchanged.
        boxes += f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance)?.GetValue(f);
        f.AcceptButton.PerformClick();
    });

    private static void Pump(int msec)
    {
        // Calls DoEvents about every 10 ms until msec elapses, so the form's own timers, such as
        // continuous measurement and sweep, get to run while the test waits.
        for (Stopwatch sw = Stopwatch.StartNew(); sw.ElapsedMilliseconds < msec; System.Threading.Thread.Sleep(10))
            Application.DoEvents();
    }

    [Fact]
    public void SensorList_AndSelectionFillTheCurrentDevice()
    {
        // The count comes from the two lines of the sensor file. Each list row shows index,
        // address and serial number.
        Click("btnLB_SensorCount");
        Assert.Equal("2", Text("lblLB_SensorCount"));
        Assert.Equal(new object[] { "  1      1    100101", "  2      2    200102" }, Get<ListBox>("lstLB_SensorList").Items.Cast<object>());
        // Row 1 is sensor 2, so the serial, model and address fields fill from it, and the options
        // list fills for that device.
        Select(1);
        Assert.Equal(new[] { "200102", "LB589A" }, new[] { Text("txtSerNo"), Text("lblCurrMN") });
        Assert.Equal(2m, Get<NumericUpDown>("udAddress").Value);
        Assert.Equal(new object[] { "Flt Opt = ST_ON", "Trg Opt = ST_ON", "Rec Out Opt = ST_ON", "Conn type = N_TYPE",
            "Cal & Wty Opt = ST_ON", "Best Match Opt = ST_OFF", "Wty Opt Exp = 12/31/30", "Cal Opt Exp = 12/31/30" },
            Get<ListBox>("lstOptions").Items.Cast<object>());
        // Clearing resets the serial text and shows -1 in both the address and index boxes.
        Click("btnClear");
        Assert.Equal(new[] { "", "-1", "-1" }, new[] { Text("txtSerNo"), Text("udAddress"), Text("udIndex") });
    }

    [Fact]
    public void AddressAndIndexCalls_AnswerForTheSelectedSensor()
    {
        // Every call below targets sensor 2, so each address and index lookup answers 2.
        Select(1);
        foreach (string b in new[] { "btnLB_GetAddress_Idx", "btnLB_GetAddress_SN", "btnLB_GetIndex_Addr", "btnLB_GetIndex_SN",
            "btnLB_GetSerNo_Idx", "btnLB_GetModelNumber_SN", "btnLB_BlinkLED_Addr", "btnLB_AddressConflictExists", "btnLB_GetCalDueDate" })
            Click(b);
        Assert.Equal(new[] { "2", "2", "2", "2", "200102", "LB589A", "Success", "No", "01/01/27" }, new[] { Text("lblLB_GetAddress_Idx"),
            Text("lblLB_GetAddress_SN"), Text("lblLB_GetIndex_Addr"), Text("lblLB_GetIndex_SN"), Text("lblLB_GetSerNo_Idx"),
            Text("lblLB_GetModelNumber_SN"), Text("lblLB_BlinkLED_Addr"), Text("lblLB_AddressConflictExists"), Text("lblLB_GetCalDueDate") });
        // Address 1 is held by sensor 1, so moving sensor 2 there is reported as a conflict.
        Set("udLB_WillAddressConflict", 1);
        Click("btnLB_WillAddressConflict");
        Assert.Equal("Yes", Text("lblLB_WillAddressConflict"));
        // the new address is checked after the reconnect prompt, through the index
        Set("udLB_ChangeAddress_NewAddress", 7);
        // Armed before the click because the reconnect prompt is modal and Click returns only
        // after it has been answered.
        AnswerBox();
        Click("btnLB_ChangeAddress");
        Assert.Equal("Please disconnect and reconnect sensor...then click OK", boxes);
        Assert.Equal("Success", Text("lblLB_ChangeAddress"));
        // Once the change succeeds, a sensor answers at address 7.
        Set("udLB_IsSensorConnected_Addr", 7);
        Click("btnLB_IsSensorConnected_Addr");
        Assert.Equal("Yes", Text("lblLB_IsSensorConnected_Addr"));
    }

    [Fact]
    public void CwAndPulseMeasurement_FollowTheSignalAndTheUnits()
    {
        // Sensor 2 averages its 0 dBm pulses at a 10% duty cycle, so its CW reading is 10
        // log10(0.1) = -10 dBm while the pulse power is 0 dBm.
        Select(1);
        Set("txtLB_SetFrequency", "2000000000");
        Click("btnLB_SetFrequency");
        Click("btnLB_GetFrequency");
        Assert.Equal("2000000000.00", Text("txtLB_GetFrequency"));
        Set("txtLB_SetAverages", "16");
        Click("btnLB_SetAverages");
        Click("btnLB_GetAverages");
        Assert.Equal("16", Text("txtLB_GetAverages"));
        // Unit index 0 reads in dBm and index 6 in W, as the assertions after each setting show.
        Set("cboLB_SetMeasurementPowerUnits", 0);
        Click("btnLB_SetMeasurementPowerUnits");
        Click("btnLB_MeasureCW");
        Assert.Equal("-10.00 dBm", Text("lblLB_MeasureCW"));
        Click("btnLB_MeasurePulse");
        Assert.Equal("Pulse=0.00 dBm,  Peak=0.00 dBm, CW=-10.00 dBm, DC=10.00%,", Text("lblLB_MeasurePulse"));
        Set("cboLB_SetMeasurementPowerUnits", 6);
        Click("btnLB_SetMeasurementPowerUnits");
        Click("btnLB_GetMeasurementPowerUnits");
        Assert.Equal("Units = W", Text("lblLB_GetMeasurementPowerUnits"));
        Click("btnLB_MeasureCW");
        Assert.EndsWith(" W", Text("lblLB_MeasureCW"));
        Assert.Equal(1e-4, Num("lblLB_MeasureCW"), 9);       // a tenth of 1 mW
        // continuous: the timer measures again when the input changes
        Set("cbLB_MeasureCW", true);
        // Raising the pulses to 10 dBm moves the average to 10 - 10 = 0 dBm, which is 1 mW, or
        // 1e-3 W. The 1200 ms pump gives the continuous timer time to measure again.
        Signal(10);
        Pump(1200);
        Assert.Equal(1e-3, Num("lblLB_MeasureCW"), 8);
        // the sensor unplugged: the next reading fails rather than keeping the last one
        File.WriteAllText(Path.Combine(dir, "sensors.txt"), "");
        Pump(1200);
        // Continuous mode is turned off before reading, so the label holds the last reading taken
        // while the file was empty.
        Set("cbLB_MeasureCW", false);
        Assert.Equal("Failed", Text("lblLB_MeasureCW"));
    }

    [Fact]
    public void Limits_AreSetReadBackAndJudgeTheMeasurement()
    {
        // Sensor 1 reads a steady -10 dBm, the value every limit below is judged against.
        Select(0);
        Set("cboLB_SetLimitEnabled_State", 1);
        Click("btnLB_SetLimitEnabled");
        Click("btnLB_GetLimitEnabled");
        Assert.Equal("SINGLE_SIDED", Text("lblLB_GetLimitEnabled_State"));
        // Rule index 2 is PASS_GT, and -10 is greater than -20, so the reading passes once ckCWPF
        // appends the verdict.
        Set("udSetSingleSidedLimit", -20);
        Set("cboSetSingleSidedLimit_Rule", 2);
        Click("btnSetSingleSidedLimit");
        Click("btnLB_GetSingleSidedLimit");
        Assert.Equal("-20.00 DBM:  PASS_GT", Text("lblGetSingleSidedLimit"));
        Set("ckCWPF", true);
        Click("btnLB_MeasureCW");
        Assert.Equal("-10.00 dBm - PASS", Text("lblLB_MeasureCW"));
        // Rule index 1 is PASS_BETWEEN_INC over -5 to 5. After the limit state moves to index 2,
        // -10 falls outside the window and the verdict turns to FAIL.
        Set("udLB_SetDoubleSidedLimit_Lower", -5);
        Set("udLB_SetDoubleSidedLimit_Upper", 5);
        Set("cboLB_SetDoubleSidedLimit_Rule", 1);
        Click("btnSetDoubleSidedLimit");
        Click("btnGetDoubleSidedLimit");
        Assert.Equal("LL: -5.00  UL: 5.00  DBM  : PASS_BETWEEN_INC", Text("lblGetDoubleSidedLimit"));
        Set("cboLB_SetLimitEnabled_State", 2);
        Click("btnLB_SetLimitEnabled");
        Click("btnLB_MeasureCW");
        Assert.Equal("-10.00 dBm - FAIL", Text("lblLB_MeasureCW"));
    }

    [Fact]
    public void Triggers_AreSetAndReadBack()
    {
        Select(1);
        Set("cboSetTTLTriggerInEnabled", 1);
        Set("cboSetTTLTriggerInInverted", 1);
        Set("udSetTTLTriggerInTimeOut", 500);
        Set("cboSetTTLTriggerOutEnabled", 1);
        Set("cboSetTTLTriggerOutInverted", 0);
        // The list clicks every setter before any getter, so each label reads back the value just
        // set.
        foreach (string b in new[] { "btnSetTTLTriggerInEnabled", "btnSetTTLTriggerInInverted", "btnSetTTLTriggerInTimeOut", "btnSetTTLTriggerOutEnabled",
            "btnSetTTLTriggerOutInverted", "btnGetTTLTriggerInEnabled", "btnGetTTLTriggerInInverted", "btnGetTTLTriggerInTimeOut",
            "btnGetTTLTriggerOutEnabled", "btnGetTTLTriggerOutInverted" })
            Click(b);
        Assert.Equal(new[] { "ST_ON: Success", "ST_ON: Success", "500 msec :Success", "ST_ON: Success", "ST_OFF: Success" },
            new[] { Text("lblGetTTLTriggerInEnabled"), Text("lblGetTTLTriggerInInverted"), Text("lblGetTTLTriggerInTimeOut"),
                Text("lblGetTTLTriggerOutEnabled"), Text("lblGetTTLTriggerOutInverted") });
    }

    [Fact]
    public void RecorderOut_IsSetAndReadBack()
    {
        Select(1);
        Set("udSetRecorderOutSetup_Zero", -30);
        Set("udSetRecorderOutSetup_One", 5.5);
        Set("cboSetRecorderOutEnabled", 1);
        foreach (string b in new[] { "btnSetRecorderOutSetup", "btnGetRecorderOutSetup", "btnSetRecorderOutEnabled", "btnGetRecorderOutEnabled" })
            Click(b);
        // Built with string.Format so the expected decimals use the same current culture as the
        // label.
        Assert.Equal(string.Format("{0:F3} :{1:F3} :DBM: Success", -30.0, 5.5), Text("lblGetRecorderOutSetup"));
        Assert.Equal("ST_ON : Success", Text("lblGetRecorderOutEnabled"));
    }

    [Fact]
    public void ResponseAndPulseReference_AreEditedIn003sDialogs()
    {
        Select(0);
        Set("cboLB_SetResponseEnabled", 1);
        Click("btnLB_SetResponseEnabled");
        // Filled by the second dialog's handler and checked only after that dialog has closed.
        string[] listed = null;
        WhenShown(f =>
        {
            // The dialog opens on the harness's zero-filled buffer: its one 0 MHz row goes first.
            ((ListBox)f.Controls.Find("lstResponse", true)[0]).SelectedIndex = 0;
            ((Button)f.Controls.Find("btnDelete", true)[0]).PerformClick();
            ((NumericUpDown)f.Controls.Find("udFreq", true)[0]).Value = 8000;
            ((NumericUpDown)f.Controls.Find("udCorr", true)[0]).Value = 3;
            ((Button)f.Controls.Find("btnAdd", true)[0]).PerformClick();
            f.AcceptButton.PerformClick();
        });
        // The armed handler deletes the dialog's single starting row, adds 8000 MHz with a 3
        // correction, and accepts.
        Click("btnLB_SetResponse");
        Assert.Equal("Success", Text("lblLB_SetResponse"));
        Click("btnLB_MeasureCW");
        Assert.Equal("-7.00 dBm", Text("lblLB_MeasureCW"));      // the table's one correction, at 1 GHz below its 8000 MHz point
        // Reopening the dialog shows the saved table. Cancel leaves it unchanged and reports
        // "Cancelled".
        WhenShown(f =>
        {
            listed = ((ListBox)f.Controls.Find("lstResponse", true)[0]).Items.Cast<object>().Select(o => o.ToString().Trim()).ToArray();
            f.CancelButton.PerformClick();
        });
        Click("btnLB_SetResponse");
        Assert.Equal("Cancelled", Text("lblLB_SetResponse"));
        // Each row is trimmed, so only the spacing between frequency and correction must match.
        Assert.Contains("8000.000          3.000", listed);

        WhenShown(f =>
        {
            ((TextBox)f.Controls.Find("txtPeak", true)[0]).Text = "2.5";
            f.AcceptButton.PerformClick();
        });
        // The dialog's peak field is set to 2.5 before OK is pressed.
        Click("btnLB_SetPulseReference");
        Assert.Equal("Success", Text("lblLB_SetPulseReference"));
    }

    [Fact]
    public void PeakPowerSetUp_IsReadBack()
    {
        Select(1);
        Set("udPP_SetTraceAvgs_Avgs", 4);
        Set("cboPP_SetAvgMode", 2);
        Set("udPP_SetTriggerLevel_Level", -12.5);
        Set("cboPP_SetTriggerSoure", 1);
        Set("cboPP_SetFilter", 2);
        Set("cboPP_SetPoles", 1);
        Set("udPP_SetSweepDelay_Delay", 20);
        Set("cboSetSweepDelayMode", 1);
        Set("cboSetSweepTime", 3);
        // Initialization comes first, then every setter, then every getter. Both trace-length
        // labels read 1000.
        foreach (string b in new[] { "btnPPInitializeSensor_Addr", "btnPP_GetTraceLength", "btnPP_SetTraceAvgs", "btnPP_SetAvgMode",
            "btnPP_SetTriggerLevel", "btnPP_SetTriggerSoure", "btnPP_SetFilter", "btnPP_SetPoles", "btnPP_SetSweepDelay", "btnSetSweepDelayMode",
            "btnPP_SetSweepTime", "btnPP_GetTraceAvgs", "btnPP_GetAvgMode", "btnPP_GetTriggerLevel", "bntPP_GetTriggerSoure", "btnPP_GetFilter",
            "btnPP_GetPoles", "btnPP_GetSweepDelay", "btnGetSweepDelayMode", "btnGetSweepTime" })
            Click(b);
        // Matched position by position with the label names below; sweep time index 3 reads back
        // as 500 usec.
        Assert.Equal(new[] { "Success", "1000 : Success", "1000 : Success", "4 : Success", "AVG_MOVING : Success", "-12.500 dBm : Success",
            "INT_MANUAL_LEVEL : Success", "FLT_1MHZ : Success", "TWO_POLES : Success", "20 : Success", "ON : Success", "500 usec : Success" },
            new[] { "lblPPInitializeSensor_Addr", "lblPP_GetTraceLength", "lblPP_GetTraceLength_Tr", "lblPP_GetTraceAvgs", "lblPP_GetAvgMode",
                "lblPP_GetTriggerLevel", "lblPP_GetTriggerSoure", "lblPP_GetFilter", "lblPP_GetPoles", "lblPP_GetSweepDelay",
                "lblGetSweepDelayMode", "lblGetSweepTime" }.Select(Text));
    }

    [Fact]
    public void Trace_IsCapturedDrawnCopiedAndMeasured()
    {
        Select(1);
        Set("chkAutoDraw", true);
        Click("btnPP_GetTrace");
        // A trace is 1000 points. Crest factor is peak minus average: 0 - (-10) = 10 dB.
        Assert.Equal("Sweep taken at addr 2 array sized to 1000 points and 1000 points were retrived", Text("lblPP_GetTrace"));
        foreach (string b in new[] { "btnPP_GetTraceAvgPower", "btnPP_GetTracePkPwr", "btnPP_GetTraceCrestFactor", "btnPP_GetTraceDC", "btnCopy" })
            Click(b);
        // 0 dBm pulses for a tenth of the time: the average is 10 dB below the peak
        Assert.Equal(new[] { "-10.000 dBm", "0.000 dBm", "10.000 dB", "10.000 %" },
            new[] { "lblPP_GetTraceAvgPower", "lblPP_GetTracePkPwr", "lblPP_GetTraceCrestFactor", "lblPP_GetTraceDC" }.Select(Text));
        // The list holds one entry more than the 1000 points, and the first point, at 0 and 0.000,
        // sits at item 1.
        Assert.Equal(1001, Get<ListBox>("lstPP_GetTrace").Items.Count);
        Assert.Equal("     0       0.000", Get<ListBox>("lstPP_GetTrace").Items[1]);
        // a second copy of the same trace copies it once
        Click("btnCopy");
        // Every clipboard line ends in '\n', so splitting gives one piece more than the line
        // count: 1001 - 1 = 1000.
        Assert.Equal(1000, Clipboard.GetText().Split('\n').Length - 1);
        // a continuous sweep follows the input
        Set("checkBox1", true);
        Click("btnPP_GetTrace");
        Signal(-5);
        Pump(1200);
        // After continuous sweep is turned off, the 600 ms pump lets a sweep already under way
        // finish before the peak is read.
        Set("checkBox1", false);
        Pump(600);
        Click("btnPP_GetTracePkPwr");
        Assert.Equal("-5.000 dBm", Text("lblPP_GetTracePkPwr"));
    }

    [Fact]
    public void Peaks_OfTheAnalysisTraceAreListed()
    {
        Select(1);
        // A single sweep is copied into the analysis trace, which the peak searches work on.
        Click("btnPP_GetTrace");
        Click("btnPP_CurrTrace2AnalysisTrace");
        Click("btnPP_GetAnalysisTraceLength");
        Assert.Equal(new[] { "Success", "1000 : Success" }, new[] { Text("lblPP_CurrTrace2AnalysisTrace"), Text("lblPP_GetAnalysisTraceLength") });
        Click("btnPP_GetPeaks_Idx");
        Click("btnPP_GetPeaksFromTr_Val");
        // At 0.2 us a point, 1000 points cover 200 us, two 100 us periods, so two pulses are
        // found.
        Assert.Equal(new[] { "Count = 2", "Count = 2" }, new[] { Text("lblPP_GetPeaks_Idx_Count"), Text("lblPP_GetPeaks_Val_Count") });
        // the last point of each 10 us pulse top, 0.2 us a point
        Assert.Equal(new object[] { "    49      0.00 dBm", "   549      0.00 dBm" }, Get<ListBox>("lstPP_GetPeaks_Idx").Items.Cast<object>());
    }

    [Fact]
    public void Markers_AreSetAndMovedFromPeakToPeak()
    {
        Select(1);
        Click("btnPP_GetTrace");
        Click("btnPP_CurrTrace2AnalysisTrace");
        Set("udMkrIdx", 1);
        Set("cboPP_SetMarkerMode", 2);
        Click("btnPP_SetMarkerMode");
        Click("btnPP_GetMarkerMode");
        Assert.Equal("DELTA_MKR", Text("lblPP_GetMarkerMode"));
        // Peak indexes become times at 0.2 us a point: 49 × 0.2 = 9.8 us (980.0E-08 s), and 549 ×
        // 0.2 = 109.8 us.
        Click("btnPP_MarkerToFirstPk");
        Click("btnPP_MarkerNextPk");
        Assert.Equal(new[] { "Idx = 49  0.0 dBm  980.0E-08", "Idx = 549  0.0 dBm  109.8E-06" }, new[] { Text("lblPP_MarkerToFirstPk"), Text("lblPP_MarkerNextPk") });
        // between the pulses, measured from marker 0 at the first point (0 dBm)
        Set("udSetGetMarkerPosition", 300);
        foreach (string b in new[] { "btnSetGetMarkerPosition", "btnGetMarkerAmp", "btnGetMarkerDeltaAmp" })
            Click(b);
        Assert.Equal(new[] { "Success", "-70.0 dBm", "-70.0 dBm" }, new[] { "lblSetGetMarkerPosition", "lblGetMarkerAmp", "lblGetMarkerDeltaAmp" }.Select(Text));
        Set("udSetGetMarkerTime", 0.00002);
        Set("udSetGetDeltaMarkerTime", 0.00001);
        foreach (string b in new[] { "btnSetGetMarkerTime", "btnSetGetDeltaMarkerTime", "btnPP_MarkerPosIsValid" })
            Click(b);
        Assert.Equal("100  -70.0  200.0E-07", Text("lblSetGetMarkerTime"));          // 20 us: point 100
        Assert.StartsWith("50  -", Text("lblSetGetDeltaMarkerTime"));                 // 10 us after marker 0, on the falling edge
        Assert.EndsWith("  100.0E-07", Text("lblSetGetDeltaMarkerTime"));
        Assert.Equal("Pos = Valid", Text("lblPP_MarkerPosIsValid"));
    }

    [Fact]
    public void SweepTimeWithNoneChosen_IsRefusedWithAMessage()
    {
        // The fresh form has no sweep time chosen, so the click is refused with a box and the
        // label keeps "-".
        Select(1);
        AnswerBox();
        Click("btnPP_SetSweepTime");
        Assert.Equal("Select a sweep time before attempting to set the sweep time", boxes);
        Assert.Equal("-", Text("lblSetSweepTime"));
    }
}
