Imports System.IO
Imports VB_NET_Example
Imports WindowsApplication1

' Each test runs the harness's own form against a fresh simulated sensor pair (its own sensors file and state folder):
' sensor 1 (100101, LB480A, address 1) sees -10 dBm CW; sensor 2 (200102, LB589A, address 2) 0 dBm pulses of 10 us
' every 100 us; no noise.
Public Class HarnessTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own folder under the temp path, named by a new GUID, so tests never
    ''' share a sensors file or state folder; Dispose deletes it with everything in it.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "VBNETExample.Tests", Guid.NewGuid().ToString("N"))
    Private ReadOnly frm As RgrTest_Tabbed

    ''' <summary>
    ''' The sensors file and both environment variables are in place before RgrTest_Tabbed is built
    ''' and shown, so whatever reads them while the form loads sees this test's pair. Environment
    ''' variables are process-wide, so the values set by the most recently constructed instance are
    ''' the ones any reader sees.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        ' Each line describes one sensor as key=value pairs; only the second has period and width,
        ' which makes it the pulsed one.
        File.WriteAllLines(Path.Combine(dir, "sensors.txt"), {"sn=100101 model=LB480A addr=1 power=-10 noise=0",
                                                              "sn=200102 model=LB589A addr=2 power=0 period=100 width=10 noise=0"})
        Environment.SetEnvironmentVariable("SENSOR_SIM_FILE", Path.Combine(dir, "sensors.txt"))
        Environment.SetEnvironmentVariable("SENSOR_SIM_DIR", dir)
        frm = New RgrTest_Tabbed
        frm.Show()
    End Sub

    ''' <summary>
    ''' xUnit calls this after each test: the form is disposed first, then its folder is removed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Find with True searches nested containers such as tab pages and group boxes. Index 0 takes
    ''' the first match and throws if no control has that name; CType throws if it has another type.
    ''' </summary>
    Private Function Ctl(Of T As Control)(ByVal name As String) As T
        Return CType(frm.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' The same lookup without a cast, for reading the Text of labels and text boxes alike.
    ''' </summary>
    Private Function Txt(ByVal name As String) As String
        Return frm.Controls.Find(name, True)(0).Text
    End Function

    ' Clicks a button of the form the way a user does: its tab first, then the button.
    Private Sub Click(ByVal name As String)
        Dim b As Button = Ctl(Of Button)(name)
        ' PerformClick raises Click only when the button can be selected, which needs its tab page
        ' to be the shown one. Only a button placed directly on a TabPage switches the tab; one
        ' inside a group box on a tab does not.
        If TypeOf b.Parent Is TabPage Then Ctl(Of TabControl)("tabMain").SelectedTab = b.Parent
        b.PerformClick()
    End Sub

    ' Once a window titled title is open (a modal dialog or message box), act on it from the same message loop.
    Private Shared Sub WhenShown(ByVal title As String, ByVal act As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread's message loop, which keeps running while
        ' ShowDialog or a message box is modal. So a caller arms it before the click that opens
        ' the window, because that click does not return until the window closes.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 ' Both the title and visibility must match. The title "" matches
                                 ' a box with an empty caption, and hidden forms are skipped.
                                 Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Text = title AndAlso x.Visible)
                                 If f Is Nothing Then Exit Sub
                                 ' Stopping the timer before act runs means the action runs once,
                                 ' even if it opens another window.
                                 tmr.Stop()
                                 act(f)
                             End Sub
        tmr.Start()
    End Sub

    ' Presses a button of a dialog.
    Private Shared Sub Press(ByVal f As Form, ByVal name As String)
        ' Throws like Ctl if the dialog has no button of that name.
        CType(f.Controls.Find(name, True)(0), Button).PerformClick()
    End Sub

    ' Lists the sensors and selects one, as a user does.
    Private Sub SelectSensor(ByVal row As Integer)
        ' The list is filled by its button first. Setting SelectedIndex then raises the list's
        ' selection change, which the first test shows fills the current-device fields.
        Click("btnLB_SensorList")
        Ctl(Of ListBox)("lstLB_SensorList").SelectedIndex = row
    End Sub

    <Fact>
    Public Sub ListingAndSelecting_FillsTheCurrentDevice()
        Click("btnLB_SensorCount")
        ' Two, one for each line of the sensors file.
        Assert.Equal("2", Txt("lblLB_SensorCount"))
        SelectSensor(1)
        ' Row 1 is the sensor from the second file line; the row's text, including its spacing,
        ' must match exactly.
        Assert.Equal("  2      2    200102", Ctl(Of ListBox)("lstLB_SensorList").Items(1))
        Assert.Equal("200102", Txt("txtSerNo"))
        Assert.Equal(2D, Ctl(Of NumericUpDown)("udAddress").Value)
        Assert.Equal("LB589A", Txt("lblCurrMN"))
        Assert.Equal(8, Ctl(Of ListBox)("lstOptions").Items.Count)
        Assert.Equal("Cal Opt Exp = 12/31/30", Ctl(Of ListBox)("lstOptions").Items(7))
        Click("btnLB_GetSerNo_Addr")
        Assert.Equal("200102", Txt("lblLB_GetSerNo_Addr"))
        Click("btnLB_GetModelNumber_Idx")
        Assert.Equal("LB589A", Txt("lblLB_GetModelNumber_Idx"))
        Click("btnLB_GetFirmwareVersion")
        Assert.StartsWith("SIM-1.00", Txt("lblVersion"))
        Click("btnLB_DriverVersion")
        Assert.StartsWith("SIM-DRV", Txt("lblLB_DriverVersion"))
        Click("btnLB_BlinkLED_SN")
        Assert.Equal("Success", Txt("lblLB_BlinkLED_SN"))
        ' Clear forgets the sensor: address -1 reaches no sensor.
        Click("btnClear")
        ' After Clear the address is -1, so this lookup fails.
        Click("btnLB_GetModelNumber_Addr")
        Assert.Equal("Failure", Txt("lblLB_GetModelNumber_Addr"))
        ' An address or serial number typed in the current device is used from then on.
        Ctl(Of NumericUpDown)("udAddress").Value = 2
        Click("btnLB_GetModelNumber_Addr")
        Assert.Equal("LB589A", Txt("lblLB_GetModelNumber_Addr"))
        Ctl(Of TextBox)("txtSerNo").Text = "100101"
        Click("btnLB_GetModelNumber_SN")
        ' EndsWith leaves room for text placed before the model number.
        Assert.EndsWith("LB480A", Txt("lblLB_GetModelNumber_SN"))
        Click("btnClose")
        ' Close only hides the form here; Dispose still cleans up after the test.
        Assert.False(frm.Visible)
    End Sub

    <Fact>
    Public Sub ChangeAddress_IsReadBackAfterTheReconnectPrompt()
        SelectSensor(0)
        Ctl(Of NumericUpDown)("udLB_ChangeAddress_NewAddress").Value = 9
        ' Setting DialogResult on a modal box closes it and returns OK, which lets the change go
        ' ahead.
        WhenShown("", Sub(box) box.DialogResult = DialogResult.OK)
        Click("btnLB_ChangeAddress")
        Assert.Equal("Success", Txt("lblLB_ChangeAddress"))
        Click("btnLB_GetAddress_Idx")
        ' The sensor at address 1 now reads back 9.
        Assert.Equal("9", Txt("lblLB_GetAddress_Idx"))
        Ctl(Of NumericUpDown)("udLB_WillAddressConflict").Value = 2
        Click("btnLB_WillAddressConflict")
        ' Yes, because the other sensor sits at address 2.
        Assert.Equal("Yes", Txt("lblLB_WillAddressConflict"))
        Click("btnLB_AddressConflictExists")
        ' No, because 9 and 2 now differ.
        Assert.Equal("No", Txt("lblLB_AddressConflictExists"))
        Click("btnLB_GetIndex_SN")
        Assert.Equal("1", Txt("lblLB_GetIndex_SN"))
    End Sub

    <Fact>
    Public Sub Settings_SetAreGotBack()
        SelectSensor(0)
        Ctl(Of TextBox)("txtLB_SetFrequency").Text = "2e9"
        Click("btnLB_SetFrequency")
        Click("btnLB_GetFrequency")
        ' Expected values are formatted in the current culture, as the form formats them, so the
        ' test holds under any culture.
        Assert.Equal((2000000000.0).ToString("F"), Txt("txtLB_GetFrequency"))
        Ctl(Of TextBox)("txtLB_SetAverages").Text = "16"
        Click("btnLB_SetAverages")
        Click("btnLB_GetAverages")
        Assert.Equal("16", Txt("txtLB_GetAverages"))
        Ctl(Of ComboBox)("cboLB_SetMeasurementPowerUnits").SelectedIndex = 1
        Click("btnLB_SetMeasurementPowerUnits")
        Click("btnLB_GetMeasurementPowerUnits")
        ' Units index 1 is read back as DBW.
        Assert.Equal("Units = DBW", Txt("lblLB_GetMeasurementPowerUnits"))
        Ctl(Of NumericUpDown)("udLB_SetCWReference").Value = -12.5D
        Click("btnLB_SetCWReference")
        Click("btnLB_GetCWReference")
        Assert.Equal((-12.5).ToString("F3") & " DBM: Success", Txt("lblLB_GetCWReference"))
        ' Text that is no number is refused before the sensor is called.
        Ctl(Of TextBox)("txtLB_SetAverages").Text = "many"
        Click("btnLB_SetAverages")
        ' The word Failure replaces the text in the same box, and no value is sent.
        Assert.Equal("Failure", Txt("txtLB_SetAverages"))
    End Sub

    <Fact>
    Public Sub Measurements_CWAndPulse_FollowTheSignalAndSettings()
        SelectSensor(0)
        Click("btnLB_MeasureCW")
        ' The -10 dBm given for this sensor in the sensors file.
        Assert.Equal((-10.0).ToString("F") & " dBm", Txt("lblLB_MeasureCW"))
        ' An enabled offset and other units reach the reading.
        Ctl(Of NumericUpDown)("udLB_SetOffset").Value = 3
        Click("btnLB_SetOffset")
        Ctl(Of ComboBox)("cboLB_SetOffsetEnabled").SelectedIndex = 1
        Click("btnLB_SetOffsetEnabled")
        Ctl(Of ComboBox)("cboLB_SetMeasurementPowerUnits").SelectedIndex = 6
        Click("btnLB_SetMeasurementPowerUnits")
        Click("btnLB_MeasureCW")
        ' Worked: a +3 dB offset turns -10 dBm into -7 dBm, and in watts (index 6) that is 0.001 ×
        ' 10^(-7/10) ≈ 1.995E-004.
        Assert.Equal((0.001 * 10 ^ -0.7).ToString("E") & " W", Txt("lblLB_MeasureCW"))
        SelectSensor(1)
        Ctl(Of ComboBox)("cboLB_SetMeasurementPowerUnits").SelectedIndex = 0
        Click("btnLB_SetMeasurementPowerUnits")
        Click("btnLB_MeasurePulse")
        ' Worked: 10 us pulses every 100 us give a 10% duty cycle. The pulse and peak are 0 dBm,
        ' and the average is 0 + 10·log10(0.1) = -10 dBm.
        Assert.Equal(String.Format("Pulse={0:F} dBm,  Peak={0:F} dBm, CW={1:F} dBm, DC={2:F}%,", 0.0, -10.0, 10.0), Txt("lblLB_MeasurePulse"))
        ' "Cont" measures on the timer until it is unchecked.
        Ctl(Of Label)("lblLB_MeasurePulse").Text = ""
        ' The label was cleared first, so any text that appears proves a reading from the timer.
        ' The loop pumps messages because the timer only ticks through them, and it gives up after
        ' two seconds.
        Ctl(Of CheckBox)("cbLB_MeasurePulse").Checked = True
        Dim until As Date = Now.AddSeconds(2)
        While Txt("lblLB_MeasurePulse") = "" AndAlso Now < until
            Application.DoEvents()
        End While
        ' The box is unchecked before the assert, so the timer stops even when the check fails.
        Ctl(Of CheckBox)("cbLB_MeasurePulse").Checked = False
        Assert.StartsWith("Pulse=", Txt("lblLB_MeasurePulse"))
    End Sub

    <Fact>
    Public Sub Limits_AreGotBack_AndGiveTheVerdict()
        SelectSensor(0)
        Ctl(Of ComboBox)("cboLB_SetLimitEnabled_State").SelectedIndex = 1
        Click("btnLB_SetLimitEnabled")
        Click("btnLB_GetLimitEnabled")
        Assert.Equal("SINGLE_SIDED", Txt("lblLB_GetLimitEnabled_State"))
        Ctl(Of NumericUpDown)("udSetSingleSidedLimit").Value = -20
        Ctl(Of ComboBox)("cboSetSingleSidedLimit_Rule").SelectedIndex = 2
        Click("btnSetSingleSidedLimit")
        Click("btnLB_GetSingleSidedLimit")
        ' Rule index 2 is read back as PASS_GT.
        Assert.Equal((-20.0).ToString("F2") & " DBM:  PASS_GT", Txt("lblGetSingleSidedLimit"))
        Ctl(Of CheckBox)("ckCWPF").Checked = True
        Click("btnLB_MeasureCW")
        ' -10 dBm is greater than the -20 limit, so PASS.
        Assert.EndsWith(" dBm - PASS", Txt("lblLB_MeasureCW"))
        Ctl(Of NumericUpDown)("udLB_SetDoubleSidedLimit_Lower").Value = -30
        Ctl(Of NumericUpDown)("udLB_SetDoubleSidedLimit_Upper").Value = -15
        Ctl(Of ComboBox)("cboLB_SetDoubleSidedLimit_Rule").SelectedIndex = 0
        Click("btnSetDoubleSidedLimit")
        Ctl(Of ComboBox)("cboLB_SetLimitEnabled_State").SelectedIndex = 2
        ' State index 2 switches to the double-sided limit that was stored just above.
        Click("btnLB_SetLimitEnabled")
        Click("btnGetDoubleSidedLimit")
        Assert.Equal(String.Format("LL: {0:F2}  UL: {1:F2}  DBM  : PASS_BETWEEN_EXC", -30.0, -15.0), Txt("lblGetDoubleSidedLimit"))
        Click("btnLB_MeasureCW")
        ' -10 dBm lies outside -30 to -15, and PASS_BETWEEN_EXC passes only between them, so FAIL.
        Assert.EndsWith(" dBm - FAIL", Txt("lblLB_MeasureCW"))
    End Sub

    <Fact>
    Public Sub Triggers_AreGotBack()
        SelectSensor(0)
        Ctl(Of ComboBox)("cboSetTTLTriggerInEnabled").SelectedIndex = 1
        Click("btnSetTTLTriggerInEnabled")
        Click("btnGetTTLTriggerInEnabled")
        Assert.Equal("ST_ON: Success", Txt("lblGetTTLTriggerInEnabled"))
        Ctl(Of ComboBox)("cboSetTTLTriggerOutInverted").SelectedIndex = 1
        Click("btnSetTTLTriggerOutInverted")
        Click("btnGetTTLTriggerOutInverted")
        Assert.Equal("ST_ON: Success", Txt("lblGetTTLTriggerOutInverted"))
        Ctl(Of NumericUpDown)("udSetTTLTriggerInTimeOut").Value = 500
        Click("btnSetTTLTriggerInTimeOut")
        Click("btnGetTTLTriggerInTimeOut")
        ' The timeout comes back in the same units it was set in.
        Assert.Equal("500 msec :Success", Txt("lblGetTTLTriggerInTimeOut"))
    End Sub

    <Fact>
    Public Sub RecorderOut_IsGotBack_AndNothingChosenIsAnError()
        SelectSensor(0)
        Click("btnSetRecorderOutEnabled")
        ' With nothing chosen in the combo box, the label shows Error.
        Assert.Equal("Error", Txt("lblSetRecorderOutEnabled"))
        Ctl(Of ComboBox)("cboSetRecorderOutEnabled").SelectedIndex = 1
        Click("btnSetRecorderOutEnabled")
        Assert.Equal("ST_ON", Txt("lblSetRecorderOutEnabled"))
        Click("btnGetRecorderOutEnabled")
        Assert.Equal("ST_ON", Txt("lblGetRecorderOutEnabled"))
        Ctl(Of NumericUpDown)("udSetRecorderOutSetup_Zero").Value = -30
        Ctl(Of NumericUpDown)("udSetRecorderOutSetup_One").Value = 10.5D
        Click("btnSetRecorderOutSetup")
        Click("btnGetRecorderOutSetup")
        ' The "###0.0###" format gives -30.0 and 10.5, the way the form shows them.
        Assert.Equal(String.Format("0V = {0}  1V = {1} Units = DBM", (-30.0).ToString("###0.0###"), (10.5).ToString("###0.0###")), Txt("lblGetRecorderOutSetup"))
    End Sub

    <Fact>
    Public Sub Burst_MeasuresTheWindowAfterTheTrigger()
        SelectSensor(1)
        ' 500 us from 500 us after the edge: five pulses of 10 us in 100 us, 0 dBm on a -70 dBm floor.
        Click("Button1")
        Assert.Equal((0.0).ToString("###0.0####"), Txt("lblBurstPeak"))
        Assert.Equal((-70.0).ToString("###0.0####"), Txt("lblBurstMin"))
        ' The precision of 3 compares both values rounded to three decimals.
        Assert.Equal(-10.0, CDbl(Txt("lblBurstAvg")), 3)
    End Sub

    <Fact>
    Public Sub ResponseAndPulseReference_GoThroughTheDialogs()
        SelectSensor(0)
        ' Adds one point (500, 1.5) and sends it with OK.
        WhenShown("SetGetResponse VB.NET", Sub(f)
                                               CType(f.Controls("udFreq"), NumericUpDown).Value = 500
                                               CType(f.Controls("udCorr"), NumericUpDown).Value = 1.5D
                                               Press(f, "btnAdd")
                                               Press(f, "OK_Button")
                                           End Sub)
        Click("btnLB_SetResponse")
        Assert.Equal("Success", Txt("lblLB_SetResponse"))
        ' The dialog opens on the sensor's table; Cancel sends nothing.
        Dim listed As Integer
        WhenShown("SetGetResponse VB.NET", Sub(f)
                                               ' Captured before btnAdd: a count of 1 shows the
                                               ' dialog opened on the one point already sent, not
                                               ' an empty table.
                                               listed = CType(f, RgrTst_SetGetResponse).numPts
                                               Press(f, "btnAdd")
                                               Press(f, "Cancel_Button")
                                           End Sub)
        Click("btnLB_SetResponse")
        Assert.Equal(1, listed)
        Assert.Equal("Cancelled", Txt("lblLB_SetResponse"))
        WhenShown("SetPulseRef VB.NET", Sub(f)
                                            ' The Pulse property is set directly in place of
                                            ' typing into the dialog.
                                            CType(f, RgrTst_SetPulseRef).Pulse = -5.25
                                            Press(f, "OK_Button")
                                        End Sub)
        Click("btnLB_SetPulseReference")
        Assert.Equal("Success", Txt("lblLB_SetPulseReference"))
        Dim seeded As Double
        WhenShown("SetPulseRef VB.NET", Sub(f)
                                            ' The second opening is seeded with the -5.25 stored
                                            ' by the first.
                                            seeded = CType(f, RgrTst_SetPulseRef).Pulse
                                            Press(f, "Cancel_Button")
                                        End Sub)
        Click("btnLB_SetPulseReference")
        Assert.Equal(-5.25, seeded)
        Assert.Equal("Cancelled", Txt("lblLB_SetPulseReference"))
    End Sub
End Class
