Imports System.IO
Imports System.Threading
Imports PeltaLio

''' <summary>
''' The program, started once through its own start (My.MyApplication.Run) on its UI thread, against
''' two simulated sensors of the tests' own. It must end when its last meter window closes.
''' </summary>
Public Class ProgramFixture
    Implements IDisposable

    Private ReadOnly ui As Thread
    Private ReadOnly ready As New ManualResetEvent(False)
    Private failure As Exception
    Friend picker As dlgSelectDevice

    Public Sub New()
        ' A folder of this test process's own, so that test runs side by side keep their sensors apart.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "PeltaLio.Tests", Diagnostics.Process.GetCurrentProcess().Id.ToString())
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "sensors.txt"), "sn=111111 model=LB480A addr=3" & vbLf &
                          "sn=222222 model=LB679A addr=9 power=0 period=100 width=10" & vbLf)
        Environment.SetEnvironmentVariable("SENSOR_SIM_FILE", Path.Combine(dir, "sensors.txt"))
        Environment.SetEnvironmentVariable("SENSOR_SIM_DIR", dir)
        ui = New Thread(Sub()
                            AddHandler Application.ThreadException, Sub(s, e) failure = If(failure, e.Exception)
                            Dim start As New System.Windows.Forms.Timer With {.Interval = 100}
                            AddHandler start.Tick, Sub()
                                                       start.Stop()
                                                       picker = Global.PeltaLio.My.MyProject.Forms.dlgSelectDevice
                                                       ready.Set()
                                                   End Sub
                            start.Start()
                            Dim app As New Global.PeltaLio.My.MyApplication
                            app.Run({})
                        End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ready.WaitOne(30000)
    End Sub

    ''' <summary>
    ''' Runs script on the program's UI thread and rethrows what failed there.
    ''' </summary>
    Friend Sub OnUi(ByVal script As Action)
        picker.Invoke(Sub()
                          Try
                              script()
                          Catch ex As Exception
                              failure = If(failure, ex)
                          End Try
                      End Sub)
        Dim ex1 As Exception = Interlocked.Exchange(failure, Nothing)
        If ex1 IsNot Nothing Then Throw New Exception("on the UI thread", ex1)
    End Sub

    ''' <summary>
    ''' Chooses the picker's sensor at index and clicks OK (the picker is shown again through the
    ''' first meter's New Power Meter item): the meter window it opens, once it has read its sensor.
    ''' </summary>
    Friend Function OpenMeter(ByVal index As Integer) As frmMain
        Dim count As Integer = If(pmForms Is Nothing, 0, pmForms.Length)
        If Not picker.Visible Then pmForms(0).NewPowerMeterToolStripMenuItem.PerformClick()
        picker.cboSerNo.SelectedIndex = index
        picker.OK_Button.PerformClick()
        Assert.Equal(count + 1, pmForms.Length)
        Dim meter As frmMain = pmForms(count)
        ' The start-up worker ends when its "reading sensor" window closes itself.
        Assert.True(Until(Function() Not meter.bwStartup.IsBusy, 20), "the reading-sensor window did not close")
        Return meter
    End Function

    ''' <summary>
    ''' The meter window of the sensor at the picker's index: the one a test already opened (the
    ''' picker refuses a sensor in use), or a new one.
    ''' </summary>
    Friend Function Meter(ByVal index As Integer) As frmMain
        Dim sn As String = picker.cboSerNo.Items(index).ToString().Substring(0, 6)
        Return If(If(pmForms, {}).FirstOrDefault(Function(m) m.SN = sn), OpenMeter(index))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub()
                 For Each meter As frmMain In pmForms.ToArray()
                     meter.Close()
                 Next
             End Sub)
        Assert.True(ui.Join(60000), "the program did not end when its last meter closed")
    End Sub
End Class

''' <summary>
''' What the tests do on the program's UI thread: let it run, and answer the modal windows a job
''' opens.
''' </summary>
Friend Module UiSteps

    ''' <summary>
    ''' Lets the program run for the given time.
    ''' </summary>
    Friend Sub Pump(ByVal ms As Integer)
        Dim limit As Date = Now.AddMilliseconds(ms)
        While Now < limit
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Lets the program run until done holds, for at most the given time; whether it holds.
    ''' </summary>
    Friend Function Until(ByVal done As Func(Of Boolean), Optional ByVal seconds As Double = 10) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        While Not done() And Now < limit
            Pump(20)
        End While
        Return done()
    End Function

    ''' <summary>
    ''' Runs job while a timer hands each modal window it opens to answer, with a message box's
    ''' text (Nothing for other windows), which clicks one of its buttons; returns the texts of the
    ''' message boxes seen.
    ''' </summary>
    Friend Function Answering(ByVal answer As Action(Of Form, String), ByVal job As Action) As List(Of String)
        Dim seen As New List(Of String), busy As Boolean
        Using t As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   If busy Then Return
                                   busy = True
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToArray()
                                       Dim text As String = TryCast(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)?.GetValue(f), String)
                                       If text IsNot Nothing Then seen.Add(text)
                                       answer(f, text)
                                   Next
                                   busy = False
                               End Sub
            t.Start()
            job()
        End Using
        Return seen
    End Function
End Module

''' <summary>
''' Every test class of the program shares one fixture: one UI thread per test process.
''' </summary>
<CollectionDefinition("Program")>
Public Class ProgramCollection
    Implements ICollectionFixture(Of ProgramFixture)
End Class

<Collection("Program")>
Public Class StartTests

    Private ReadOnly program As ProgramFixture

    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
    End Sub

    <Fact>
    Public Sub PickerListsTheSensors_OkOpensAMeterForTheChosenOne()
        program.OnUi(Sub()
                         Dim picker As dlgSelectDevice = program.picker
                         Assert.Equal({"111111     3     1", "222222     9     2"},
                                      picker.cboSerNo.Items.Cast(Of String).Select(Function(s) s.TrimEnd()))
                         Dim meter As frmMain = program.Meter(1)
                         Assert.Equal("LB679A Example Instruments Corp: SN=222222  Addr=9", meter.Text)
                         Assert.False(picker.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub PickerLoad_MovesASensorOffASharedAddress_ToItsLastSerialDigits()
        Dim simFile As String = Environment.GetEnvironmentVariable("SENSOR_SIM_FILE")
        Dim signals As String = File.ReadAllText(simFile)
        File.WriteAllText(simFile, signals & "sn=100045 model=LB480A addr=5" & vbLf & "sn=200077 model=LB480A addr=5" & vbLf)
        Try
            program.OnUi(Sub()
                             Using picker As New dlgSelectDevice
                                 picker.Show()
                                 Assert.Equal({"100045    45     3", "200077     5     4"},
                                              picker.cboSerNo.Items.Cast(Of String).Skip(2).Select(Function(s) s.TrimEnd()))
                             End Using
                         End Sub)
        Finally
            File.WriteAllText(simFile, signals)
        End Try
    End Sub

    <Fact>
    Public Sub MeterMenus_OpenTheirDialogs()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(0)
                         Dim opened As New List(Of String)
                         ' Each modal dialog is noted and cancelled from inside its own ShowDialog.
                         Answering(Sub(f, text)
                                       opened.Add(f.GetType().Name)
                                       CType(f, dlgSetupBase).Cancel_Button.PerformClick()
                                   End Sub, Sub()
                                                For Each item As ToolStripItem In {m.mnuMeasAvg, m.btnAvg, m.mnuLimitsSetup, m.mnuDCSetup, m.mnuSetupLogger,
                                                        m.mnuTriggerTimeout, m.tsmiSetupRecorder, m.tsmiRecall, m.mnuExtAvgSetup, m.tsmiExtAvgSetup,
                                                        m.SaveNamedStateToolStripMenuItem, m.RecallNamedStateToolStripMenuItem, m.SetReferenceToolStripMenuItem,
                                                        m.mnuModePeakPwr, m.mnuPulseSetup, m.SetReferenceToolStripMenuItem}
                                                    item.PerformClick()
                                                Next
                                            End Sub)
                         Assert.Equal({"dlgAveraging", "dlgAveraging", "dlgLimitsSetup", "dlgDutyCycle", "dlgLogger",
                                      "dlgTriggerTimeout", "dlgRecorder", "dlgRecall", "dlgExtAvg", "dlgExtAvg",
                                      "dlgSaveNamedState", "dlgRecallNamedState", "dlgSetCWRef", "dlgPulse", "dlgSetPulseRef"}, opened)
                         m.mnuEnableLogger.PerformClick()
                         Assert.True(Global.PeltaLio.My.MyProject.Forms.m_frmLogger.Visible)
                         m.mnuEnableLogger.PerformClick()
                         Assert.False(Global.PeltaLio.My.MyProject.Forms.m_frmLogger.Visible)
                     End Sub)
    End Sub
End Class
