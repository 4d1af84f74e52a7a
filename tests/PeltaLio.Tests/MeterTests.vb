Imports System.IO
Imports PeltaLio

''' <summary>
''' The meter window's readings and menus against the fixture's two sensors, given a steady signal
''' (no noise) for the test and their own signals back after it: the first, an LB480A at address 3,
''' at -12.5 dBm CW; the second, an LB679A, 0 dBm pulses of 10 us every 100 us.
''' </summary>
<Collection("Program")>
Public Class MeterTests
    Implements IDisposable

    Private ReadOnly program As ProgramFixture
    Private ReadOnly simFile As String = Environment.GetEnvironmentVariable("SENSOR_SIM_FILE")
    Private ReadOnly signals As String = File.ReadAllText(simFile)

    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
        File.WriteAllText(simFile, "sn=111111 model=LB480A addr=3 power=-12.5 noise=0" & vbLf &
                          "sn=222222 model=LB679A addr=9 power=0 period=100 width=10 noise=0" & vbLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.WriteAllText(simFile, signals)
    End Sub

    ''' <summary>
    ''' The meter of the sensor at the picker's index, in CW, dBm and continuous triggering.
    ''' </summary>
    Private Function Meter(ByVal index As Integer) As frmMain
        Meter = program.Meter(index)
        If Not Meter.mnuAvgPwr.Checked Then Meter.mnuAvgPwr.PerformClick()
        Meter.mnuPwrUnitsdBm.PerformClick()
        Meter.tsmiTrgInternalContinuous.PerformClick()
    End Function

    ''' <summary>
    ''' Lets the program run until done holds, for at most 10 s; whether it holds.
    ''' </summary>
    Private Shared Function Until(ByVal done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(10)
        While Not done() And Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return done()
    End Function

    ''' <summary>
    ''' Runs click while a timer hands the modal dialog of type T that it opens to answer.
    ''' </summary>
    Private Shared Sub Answering(Of T As dlgSetupBase)(ByVal answer As Action(Of T), ByVal click As Action)
        Using tmr As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler tmr.Tick, Sub()
                                     For Each d As T In Application.OpenForms.OfType(Of T).Where(Function(f) f.Visible).ToArray()
                                         answer(d)
                                         d.OK_Button.PerformClick()
                                     Next
                                 End Sub
            tmr.Start()
            click()
        End Using
    End Sub

    <Fact>
    Public Sub CwReading_InTheDisplayUnits_OnTheDisplayAndTheGauge()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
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
                         m.mnuModePeakPwr.PerformClick()
                         Assert.True(Until(Function() m.mdsDC.DisplayText = "DC  10.000 %"), m.mdsDC.DisplayText)
                         Assert.Equal({"0.000 dBm", "Pk  0.000 dBm", "Avg -10.000 dBm", "CrF 10.000 dB"},
                                      {m.mdsDisplayPwr.DisplayText.Trim(), m.mdsPk.DisplayText, m.mdsAvg.DisplayText, m.mdsCrF.DisplayText})
                         m.mnuAvgPwr.PerformClick()
                         Assert.False(m.mdsPk.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub PassFail_ShowsTheVerdictOfALimitOnEitherSide()
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         LB_SetSingleSidedLimit(m.Addr, -20, PWR_UNITS.DBM, SS_RULE.PASS_GT)
                         m.mnuLimitsEnabled.PerformClick()
                         Assert.True(Until(Function() m.mdsPass.DisplayText = "Pass" And m.mdsFail.DisplayText = " Off"))
                         Assert.True(m.mdsPass.Visible)
                         LB_SetSingleSidedLimit(m.Addr, -5, PWR_UNITS.DBM, SS_RULE.PASS_GT)
                         Assert.True(Until(Function() m.mdsFail.DisplayText = "Fail" And m.mdsPass.DisplayText = " Off"))
                         Assert.Equal(Drawing.Color.Red, m.mdsFail.BackColor)
                         m.mnuLimitsEnabled.PerformClick()
                         Assert.False(m.mdsFail.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Logging_WritesTheHeaderAndEachReadingToTheFile()
        Dim logFile As String = Path.Combine(Path.GetDirectoryName(simFile), "meter.log")
        program.OnUi(Sub()
                         Dim m As frmMain = Meter(0)
                         Answering(Of dlgLogger)(Sub(d)
                                                     d.rbOverwrite.Checked = True
                                                     d.Controls.OfType(Of TextBox).Single().Text = logFile
                                                 End Sub, AddressOf m.mnuSetupLogger.PerformClick)
                         m.mnuEnableLogger.PerformClick()
                         Assert.True(Until(Function() Global.PeltaLio.My.MyProject.Forms.frmLogger.lstLog.Items.Count >= 3))
                         m.mnuEnableLogger.PerformClick()
                     End Sub)
        Dim lines() As String = File.ReadAllLines(logFile)
        Assert.Equal("Date/Time" & vbTab & "Frequency (Hz)" & vbTab & "CW (dBm)", lines(0))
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
                         Assert.Equal({"111111", "1.000000", "-12.500"}, lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Take(3).Select(Function(s) s.Text))
                         m.frmCWLog1.Close()
                     End Sub)
    End Sub
End Class
