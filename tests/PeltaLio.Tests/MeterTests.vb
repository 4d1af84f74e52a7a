Imports System.IO
Imports PeltaLio

''' <summary>
''' The meter window's readings and menus against the fixture's two sensors, given a steady signal
''' (no noise) for the test: the first, an LB480A at address 3, at -12.5 dBm CW; the second, an
''' LB679A, 0 dBm pulses of 10 us every 100 us. After it, their own signals come back and the
''' meters go back to CW, dBm and continuous triggering.
''' </summary>
<Collection("Program")>
Public Class MeterTests
    Implements IDisposable

    ''' <summary>
    ''' Shared with the other tests of the Program collection; every step that touches a window goes
    ''' through its OnUi.
    ''' </summary>
    Private ReadOnly program As ProgramFixture
    ''' <summary>
    ''' Each line of this file describes one sensor's signal, and tests change a signal by rewriting
    ''' the file.
    ''' </summary>
    Private ReadOnly simFile As String = Environment.GetEnvironmentVariable("SENSOR_SIM_FILE")
    ''' <summary>
    ''' Field initializers run before the constructor body, so this holds the file as it was before
    ''' the test's signals replace it.
    ''' </summary>
    Private ReadOnly signals As String = File.ReadAllText(simFile)

    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
        ' xUnit builds a new instance for each test, so every test starts from these two noiseless
        ' signals, and a test that edits the file affects only itself.
        File.WriteAllText(simFile, "sn=111111 model=LB480A addr=3 power=-12.5 noise=0" & vbLf &
                          "sn=222222 model=LB679A addr=9 power=0 period=100 width=10 noise=0" & vbLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Both meters go back to CW, dBm and continuous triggering before the original signals are
        ' written back.
        program.OnUi(Sub() Array.ForEach({0, 1}, Sub(i) Meter(i)))
        File.WriteAllText(simFile, signals)
    End Sub

    ''' <summary>
    ''' The meter of the sensor at the picker's index, in CW, dBm and continuous triggering.
    ''' </summary>
    Private Function Meter(ByVal index As Integer) As frmMain
        Meter = program.Meter(index)
        ' Average power is clicked only when it is not already checked; the units and trigger
        ' items are clicked every time.
        If Not Meter.mnuAvgPwr.Checked Then Meter.mnuAvgPwr.PerformClick()
        Meter.mnuPwrUnitsdBm.PerformClick()
        ' Continuous internal triggering undoes any single-trigger setup a test left behind.
        Meter.tsmiTrgInternalContinuous.PerformClick()
    End Function

    ''' <summary>
    ''' Runs click while a timer hands the modal dialog of type T that it opens to answer, then
    ''' clicks its OK, and hands each message box's caption to box, then clicks its default button;
    ''' the captions.
    ''' </summary>
    Private Shared Function Answering(Of T As dlgSetupBase)(ByVal answer As Action(Of T), ByVal click As Action, Optional ByVal box As Action(Of String) = Nothing) As List(Of String)
        Dim boxes As New List(Of String)
        ' UiSteps.Answering hands this callback each modal form shown while click runs, together
        ' with its text.
        UiSteps.Answering(Sub(f, text)
                              If TypeOf f Is T Then
                                  answer(f)
                                  ' OK is pressed only after answer has filled the dialog in.
                                  CType(f, T).OK_Button.PerformClick()
                              Else
                                  boxes.Add(f.Text)
                                  ' box sees the caption while the message box is still open, so
                                  ' it can inspect the program in that state before the default
                                  ' button closes the box.
                                  box?.Invoke(f.Text)
                                  f.AcceptButton.PerformClick()
                              End If
                          End Sub, click)
        Return boxes
    End Function

    ''' <summary>
    ''' Answers the dialog of type T that click opens with the number n in its entry.
    ''' </summary>
    Private Shared Function Entering(Of T As dlgSetupBase)(ByVal n As Integer, ByVal click As ToolStripItem) As List(Of String)
        ' Single needs exactly one LBNumEntry among the dialog's top-level controls and throws
        ' otherwise.
        Return Answering(Of T)(Sub(d) d.Controls.OfType(Of LBNumEntry).Single().DecimalValue = n, AddressOf click.PerformClick)
    End Function

    ''' <summary>
    ''' The number of CW readings that m hands on while the program runs for the given time.
    ''' </summary>
    Private Shared Function Readings(ByVal m As frmMain, ByVal seconds As Double) As Integer
        Dim count As Integer
        ' The handler is kept in a variable so that RemoveHandler takes away the same delegate; a
        ' new lambda there would not match it.
        Dim counter As ICWMeasurementSource.NewCWDataEventHandler = Sub(s, f, v) count += 1
        AddHandler m.NewCWData, counter
        ' With a condition that is never true, the call lasts the whole given time.
        Until(Function() False, seconds)
        RemoveHandler m.NewCWData, counter
        Return count
    End Function

    <Fact>
    Public Sub CwReading_InTheDisplayUnits_OnTheDisplayAndTheGauge()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         ' -12.5 dBm is 10^(-1.25) mW = 0.056234 mW, which is the 56.234 uW
                         ' expected below.
                         Assert.True(Until(Function() m.mdsDisplayPwr.DisplayText.Trim() = "-12.500 dBm"), m.mdsDisplayPwr.DisplayText)
                         Assert.Equal(-12.5, m.lgAnalog.Value, 3)
                         m.mnuPwrUnitsWatts.PerformClick()
                         Assert.True(Until(Function() m.mdsDisplayPwr.DisplayText.Trim() = "56.234 uW"), m.mdsDisplayPwr.DisplayText)
                     End Sub)
    End Sub

    <Fact>
    Public Sub PulseReadings_OnTheirDisplays()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(1)
                         ' The button switches the pulsed sensor's meter to peak power.
                         m.btnMeasurementMode.PerformClick()
                         Assert.True(m.mnuModePeakPwr.Checked)
                         ' With 10 us pulses every 100 us, the duty cycle is 10 %. The average is
                         ' then 0 + 10·log10(0.1) = -10 dBm, and the crest factor, peak minus
                         ' average, is 10 dB. The other displays are read once the duty cycle
                         ' shows.
                         Assert.True(Until(Function() m.mdsDC.DisplayText = "DC  10.000 %"), m.mdsDC.DisplayText)
                         Assert.Equal({"0.000 dBm", "Pk  0.000 dBm", "Avg -10.000 dBm", "CrF 10.000 dB"},
                                      {m.mdsDisplayPwr.DisplayText.Trim(), m.mdsPk.DisplayText, m.mdsAvg.DisplayText, m.mdsCrF.DisplayText})
                         m.btnMeasurementMode.PerformClick()
                         Assert.True(m.mnuAvgPwr.Checked)
                         ' Back in average mode, the peak display is hidden.
                         Assert.False(m.mdsPk.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub MaxHold_KeepsThePeakUntilReset_PulseSetupLeavesIt()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(1)
                         m.btnMeasurementMode.PerformClick()
                         m.mnuMaxHoldEnabled.PerformClick()
                         ' A second of readings makes the held peak 0 dBm.
                         Until(Function() False, 1)
                         Assert.Equal("Pk  0.000 dBm", m.mdsPk.DisplayText)
                         File.WriteAllText(simFile, File.ReadAllText(simFile).Replace("power=0 ", "power=-6 "))
                         ' The pulse setup dialog is opened and confirmed with nothing changed.
                         ' The held 0 dBm peak must survive this and the drop of the signal to -6
                         ' dBm.
                         Answering(Of dlgPulse)(Sub(d) Return, AddressOf m.mnuPulseSetup.PerformClick)
                         Until(Function() False, 1)
                         Assert.Equal("Pk  0.000 dBm", m.mdsPk.DisplayText)
                         m.btnResetMaxHoldExtAvg.PerformClick()
                         ' Only the reset lets the held peak fall to the new -6 dBm.
                         Assert.True(Until(Function() m.mdsPk.DisplayText = "Pk  -6.000 dBm"), m.mdsPk.DisplayText)
                         m.mnuMaxHoldEnabled.PerformClick()
                     End Sub)
    End Sub

    <Fact>
    Public Sub PassFail_ShowsTheVerdictOfALimitOnEitherSide()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         ' The limit is set on the sensor directly and passes when the reading is
                         ' above -20 dBm, which -12.5 dBm is.
                         LB_SetSingleSidedLimit(m.Addr, -20, PWR_UNITS.DBM, SS_RULE.PASS_GT)
                         m.mnuLimitsEnabled.PerformClick()
                         Assert.True(Until(Function() m.mdsPass.DisplayText = "Pass" And m.mdsFail.DisplayText = " Off"))
                         Assert.True(m.mdsPass.Visible)
                         ' Raising the limit to -5 dBm makes -12.5 dBm fail, and the fail display
                         ' turns red.
                         LB_SetSingleSidedLimit(m.Addr, -5, PWR_UNITS.DBM, SS_RULE.PASS_GT)
                         Assert.True(Until(Function() m.mdsFail.DisplayText = "Fail" And m.mdsPass.DisplayText = " Off"))
                         Assert.Equal(Drawing.Color.Red, m.mdsFail.BackColor)
                         m.mnuLimitsEnabled.PerformClick()
                         Assert.False(m.mdsFail.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Logging_WritesTheHeaderAndEachReadingToTheFile()
        ' The log file goes beside the signal file.
        Dim logFile As String = Path.Combine(Path.GetDirectoryName(simFile), "meter.log")
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         Answering(Of dlgLogger)(Sub(d)
                                                     d.rbOverwrite.Checked = True
                                                     d.Controls.OfType(Of TextBox).Single().Text = logFile
                                                 End Sub, AddressOf m.mnuSetupLogger.PerformClick)
                         m.mnuEnableLogger.PerformClick()
                         ' The logger's list must hold at least three entries before logging is
                         ' turned off again.
                         Assert.True(Until(Function() Global.PeltaLio.My.MyProject.Forms.frmLogger.lstLog.Items.Count >= 3))
                         m.mnuEnableLogger.PerformClick()
                     End Sub)
        Dim lines() As String = File.ReadAllLines(logFile)
        Assert.Equal("Date/Time" & vbTab & "Frequency (Hz)" & vbTab & "CW (dBm)", lines(0))
        ' After the date column, the first reading row holds the frequency in Hz and the CW
        ' reading in dBm.
        Assert.Equal({"1000000000", "-12.5"}, lines(1).Split(CChar(vbTab)).Skip(1))
        Assert.True(lines.Length >= 3)
    End Sub

    <Fact>
    Public Sub CwLogger_ReceivesTheReadings()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         m.CWLoggerToolStripMenuItem.PerformClick()
                         Dim lv As ListView = m.frmCWLog1.lv
                         Assert.True(Until(Function() lv.Items.Count >= 2))
                         ' The three sub-items after the item's own text are the serial number and
                         ' then the two values shown for the reading.
                         Assert.Equal({"111111", "1.000000", "-12.500"}, lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Take(3).Select(Function(s) s.Text))
                         m.frmCWLog1.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub UpdateRate_SlowestAndFastest_SetHowOftenReadingsCome()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         m.mnuVerySlowUpdateRate.PerformClick()
                         ' The five rate items act as one choice: only the chosen one is checked.
                         Assert.Equal({True, False, False, False, False}, m.mnuUpdateRate.DropDownItems.Cast(Of ToolStripMenuItem).Select(Function(i) i.Checked))
                         ' The first half second is discarded so the new rate is in force before
                         ' counting starts.
                         Readings(m, 0.5)
                         ' At the slowest rate, two seconds bring at most one reading.
                         Assert.InRange(Readings(m, 2), 0, 1)
                         m.mnuFastestUpdateRate.PerformClick()
                         Assert.True(m.mnuFastestUpdateRate.Checked And Not m.mnuVerySlowUpdateRate.Checked)
                         Readings(m, 4.5)
                         ' After 4.5 seconds at the fastest rate, one second must bring 6 to 40
                         ' readings.
                         Assert.InRange(Readings(m, 1), 6, 40)
                         ' Medium rate is restored, since the meters stay in use for later tests.
                         m.mnuMediumUpdateRate.PerformClick()
                     End Sub)
    End Sub

    <Fact>
    Public Sub SingleTrigger_NoReadingUntilSingleMeas()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         m.tsmiTrgInternalSingle.PerformClick()
                         Assert.True(m.mnuSingleMeas.Enabled)
                         ' Readings begun before single triggering took hold are drained first;
                         ' after that, none may arrive.
                         Readings(m, 1)
                         Assert.Equal(0, Readings(m, 1))
                         m.mnuSingleMeas.PerformClick()
                         ' Each Single Meas gives exactly one reading.
                         Assert.Equal(1, Readings(m, 1))
                         Assert.Equal("Single Meas", m.btnMeasure.Text)
                         ' Single unchecked (its shortcut) goes back to continuous.
                         m.mnuTrgSingle.PerformClick()
                         Assert.True(m.tsmiTrgInternalContinuous.Checked)
                         Assert.False(m.mnuSingleMeas.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub TriggerInAndOut_ItemsSendTheirStateToTheSensor()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         Dim outOn, inInv, outInv As FEATURE_STATE
                         ' Each item's new state is read back from the sensor, not from the menu.
                         m.mnuTriggerOutEnabled.PerformClick()
                         m.mnuTriggerInInverted.PerformClick()
                         m.mnuTriggerOutInverted.PerformClick()
                         LB_GetTTLTriggerOutEnabled(m.Addr, outOn)
                         LB_GetTTLTriggerInInverted(m.Addr, inInv)
                         LB_GetTTLTriggerOutInverted(m.Addr, outInv)
                         Assert.Equal({FEATURE_STATE.ST_ON, FEATURE_STATE.ST_ON, FEATURE_STATE.ST_ON}, {outOn, inInv, outInv})
                         ' The toolbar button turns trigger out off as its menu item would, and
                         ' the menu item's check follows.
                         m.btnTriggerOut.PerformClick()
                         m.mnuTriggerInInverted.PerformClick()
                         m.mnuTriggerOutInverted.PerformClick()
                         LB_GetTTLTriggerOutEnabled(m.Addr, outOn)
                         LB_GetTTLTriggerInInverted(m.Addr, inInv)
                         LB_GetTTLTriggerOutInverted(m.Addr, outInv)
                         Assert.Equal({FEATURE_STATE.ST_OFF, FEATURE_STATE.ST_OFF, FEATURE_STATE.ST_OFF}, {outOn, inInv, outInv})
                         Assert.False(m.mnuTriggerOutEnabled.Checked)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SetAddress_MovesTheSensorAndItsMeasurements_RefusesAnAddressInUse()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         ' No message box appears when the new address is free, and the sensor is
                         ' then found at 5 by its serial number.
                         Assert.Empty(Entering(Of dlgSetAddress)(5, m.mnuSetAddress))
                         Assert.Equal(5, LB_GetAddress_SN("111111"))
                         ' The window title shows the new address.
                         Assert.EndsWith("SN=111111  Addr=5", m.Text)
                         File.WriteAllText(simFile, File.ReadAllText(simFile).Replace("power=-12.5", "power=-7.25"))
                         ' The meter follows the sensor to its new address, so a signal change
                         ' still reaches the display.
                         Assert.True(Until(Function() m.mdsDisplayPwr.DisplayText.Trim() = "-7.250 dBm"), m.mdsDisplayPwr.DisplayText)
                         ' Address 9 belongs to the second sensor, so one box captioned Set
                         ' Address appears and the meter stays at 5.
                         Assert.Equal({"Set Address"}, Entering(Of dlgSetAddress)(9, m.mnuSetAddress))
                         Assert.Equal(5, m.Addr)
                         ' The sensor goes back to address 3, which the signal file and later
                         ' tests use.
                         Entering(Of dlgSetAddress)(3, m.mnuSetAddress)
                         Assert.Equal(3, LB_GetAddress_SN("111111"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub Store_ThenRecall_BringsTheStoredUnitsBack()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         m.mnuPwrUnitsdBW.PerformClick()
                         ' Slot 4 keeps the state with dBW units; switching to dBm before the
                         ' recall shows that the recall brings dBW back.
                         Entering(Of dlgStore)(4, m.tsmiStore)
                         m.mnuPwrUnitsdBm.PerformClick()
                         Entering(Of dlgRecall)(4, m.tsmiRecall)
                         Assert.True(m.mnuPwrUnitsdBW.Checked)
                         ' -12.5 dBm is -42.5 dBW, 30 dB lower.
                         Assert.True(Until(Function() m.mdsDisplayPwr.DisplayText.Trim() = "-42.500 dBW"), m.mdsDisplayPwr.DisplayText)
                     End Sub)
    End Sub

    <Fact>
    Public Sub PowerDisplayMenu_ItsUnitsAreTheDisplayMenus()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         ' OnClick is protected, so it is invoked through reflection to open the
                         ' power display's units menu.
                         GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m.mdsDisplayPwr, {EventArgs.Empty})
                         Assert.True(m.cmsPwrUnits.Visible)
                         m.tsmidBW.PerformClick()
                         m.cmsPwrUnits.Close()
                         ' The context menu and the main menu share one choice, so both dBW items
                         ' end up checked.
                         Assert.True(m.mnuPwrUnitsdBW.Checked And m.tsmidBW.Checked)
                         Assert.True(Until(Function() m.mdsDisplayPwr.DisplayText.Trim() = "-42.500 dBW"), m.mdsDisplayPwr.DisplayText)
                         m.tsmiVolts.PerformClick()
                         ' 53.026 mV is the square root of 56.234 uW times 50 ohms.
                         Assert.True(Until(Function() m.mdsDisplayPwr.DisplayText.Trim() = "53.026 mV"), m.mdsDisplayPwr.DisplayText)
                     End Sub)
    End Sub

    <Fact>
    Public Sub CompactViews_OneAtATime_DefaultLayoutLeavesThem()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         m.mnuViewCompactDisplay.PerformClick()
                         Assert.True(m.spcMain.Panel2Collapsed And m.ToolStrip2.Visible)
                         ' Compact view hides the lower panel and fits the window to the frequency
                         ' line plus 8 px.
                         Assert.Equal(m.slFreq.Bottom + 8, m.ClientSize.Height)
                         m.mnuViewVeryCompactDisplay.PerformClick()
                         ' The very compact view replaces the compact one, hides the second
                         ' toolbar and fits the window to the display panel.
                         Assert.False(m.mnuViewCompactDisplay.Checked Or m.ToolStrip2.Visible)
                         Assert.Equal(m.pnlDisplay.Bottom + 8, m.ClientSize.Height)
                         m.mnuDefaultConfig.PerformClick()
                         Assert.False(m.mnuViewVeryCompactDisplay.Checked Or m.spcMain.Panel2Collapsed)
                         Assert.True(m.ToolStrip2.Visible)
                         ' The default layout clears both views and sets the window to 904 x 418.
                         Assert.Equal(New Drawing.Size(904, 418), m.Size)
                         m.mnuViewCompactDisplay.PerformClick()
                         ' Compact view toggles: two clicks leave the lower panel shown.
                         m.mnuViewCompactDisplay.PerformClick()
                         Assert.False(m.spcMain.Panel2Collapsed)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Recorder_ShowsTheRecorderReadingsWhileOn_LeavingPresetsTheMeter()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         Dim onAfter, onWhileOn As FEATURE_STATE
                         Dim shown As String = Nothing
                         ' The recorder button opens three message boxes in turn. box acts only
                         ' while the one whose caption starts with Recorder Out is open, which is
                         ' while the sensor is in recorder mode.
                         Dim boxes As List(Of String) = Answering(Of dlgSetupBase)(Nothing, AddressOf m.btnRec.PerformClick,
                             Sub(caption)
                                 If Not caption.StartsWith("Recorder Out") Then Return
                                 LB_GetRecorderOutEnabled(m.Addr, onWhileOn)
                                 ' A signal change during recorder mode must still reach the power
                                 ' display.
                                 File.WriteAllText(simFile, File.ReadAllText(simFile).Replace("power=-12.5", "power=-4"))
                                 Until(Function() m.mdsDisplayPwr.DisplayText.Trim() = "-4.000 dBm")
                                 shown = m.mdsDisplayPwr.DisplayText.Trim()
                             End Sub)
                         ' The captions come in this order: entering, the running state with
                         ' serial number and address, then exiting.
                         Assert.Equal({"Entering Recorder Out", "Recorder Out - SN:111111 Addr: 3", "Exit Recorder Out"}, boxes)
                         Assert.Equal("-4.000 dBm", shown)
                         LB_GetRecorderOutEnabled(m.Addr, onAfter)
                         Assert.Equal({FEATURE_STATE.ST_ON, FEATURE_STATE.ST_OFF}, {onWhileOn, onAfter})
                         ' Leaving recorder mode turns recorder output off at the sensor and runs
                         ' the CW timer instead of the recorder timer.
                         Assert.True(m.tmrCW.Enabled And Not m.tmrRO.Enabled)
                     End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsTheProgramsNameAndVersion()
        ' About opens a single message box and no setup dialog, so its caption list has one entry.
        program.OnUi(Sub() Assert.Equal({"About PeltaLio"}, Answering(Of dlgSetupBase)(Nothing, AddressOf Meter(0).mnuHelpAbout.PerformClick)))
    End Sub
End Class
