Imports System.IO
Imports System.Threading
Imports PeltaLio

''' <summary>
''' Joining the "Program" collection gives this class the same ProgramFixture instance as
''' StartTests, so these tests drive the one running program on its one UI thread, and xUnit runs
''' the collection's classes one after another rather than in parallel.
''' </summary>
<Collection("Program")>
Public Class WindowsTests

    ''' <summary>
    ''' The shared fixture: every test that touches a window passes its steps to program.OnUi, which
    ''' runs them on the program's UI thread and rethrows any failure there on the test thread.
    ''' </summary>
    Private ReadOnly program As ProgramFixture

    ''' <summary>
    ''' xUnit passes in the collection's fixture, already started, so the picker and at least the
    ''' program's start-up are ready when a test begins.
    ''' </summary>
    Public Sub New(ByVal fixture As ProgramFixture)
        program = fixture
    End Sub

    ''' <summary>
    ''' Clicks the button of f whose text (without its access key) is text.
    ''' </summary>
    Private Shared Sub Click(ByVal f As Control, ByVal text As String)
        ' Searches f and every control nested in it through All, so buttons inside panels or group
        ' boxes are found too; "&OK" matches "OK". First throws if no button has that text, which
        ' fails the test at the step that expected it.
        All(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>
    ''' Yields the control itself, then each child's whole subtree in turn, depth first. The
    ''' sequence is lazy, so controls are visited only as far as the caller's First or Single needs.
    ''' </summary>
    Private Shared Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return {c}.Concat(c.Controls.Cast(Of Control).SelectMany(Function(x) All(x)))
    End Function

    ''' <summary>
    ''' A file in the test process's own folder, beside the simulated sensors' file.
    ''' </summary>
    Private Shared Function Temp(ByVal name As String) As String
        ' The folder comes from SENSOR_SIM_FILE, which the fixture points into a folder named
        ' after this process's id; files written here, such as Temp("burst.txt"), stay apart from
        ' other test runs and are wiped when the next fixture starts.
        Return Path.Combine(Path.GetDirectoryName(Environment.GetEnvironmentVariable("SENSOR_SIM_FILE")), name)
    End Function

    ''' <summary>
    ''' Whether another thread can take the meter's measurement mutex.
    ''' </summary>
    Private Shared Function MutexIsFree(ByVal m As frmMain) As Boolean
        ' A Mutex belongs to the thread that takes it and can be taken again by that thread, so
        ' testing from the UI thread would succeed even if the UI thread still held it. The check
        ' therefore runs on a pool thread and waits up to one second, and .Result blocks the UI
        ' thread for that long at most.
        Return Tasks.Task.Run(Function()
                                  Dim got As Boolean = m.gblSysMeasMtx.WaitOne(1000)
                                  ' Only the thread that acquired the mutex may release it, so the
                                  ' release stays inside the same pool-thread lambda that took it;
                                  ' this gives the mutex straight back to the meter.
                                  If got Then m.gblSysMeasMtx.ReleaseMutex()
                                  Return got
                              End Function).Result
    End Function

    <Fact>
    Public Sub Offset_ShowsTheSensorsOffset_OkSendsTheNewOne()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(0)
                         Dim was, offset As Double
                         ' The sensor's offset before the test; setTo(was) later writes it back so
                         ' other tests on sensor 111111 see it unchanged.
                         LB_GetOffset(m.Addr, was)
                         ' Shows the offset, sends value with OK: the offset shown.
                         Dim setTo As Func(Of Double, Double) = Function(value)
                                                                    ' NaN rather than 0, so that if no dlgOffset ever
                                                                    ' appears the returned value matches neither was nor
                                                                    ' 3.25 and the assert fails.
                                                                    Dim shown As Double = Double.NaN
                                                                    Answering(Sub(f, text)
                                                                                  Dim d As dlgOffset = TryCast(f, dlgOffset)
                                                                                  If d Is Nothing Then Return
                                                                                  ' The dialog's Offset is read before NumEntry1 is
                                                                                  ' changed, so shown is what the dialog displayed on
                                                                                  ' opening, not the value typed in.
                                                                                  shown = d.Offset
                                                                                  d.NumEntry1.DecimalValue = CDec(value)
                                                                                  d.OK_Button.PerformClick()
                                                                              End Sub, Sub() m.mnuOffsetSetup.PerformClick())
                                                                    ' Reads the offset straight from the sensor after
                                                                    ' OK, so the test checks what actually reached the
                                                                    ' sensor rather than what the dialog holds.
                                                                    LB_GetOffset(m.Addr, offset)
                                                                    Return shown
                                                                End Function
                         ' Round trip: the first call must show the original offset and send 3.25;
                         ' the second must show 3.25 and send was back, after which the sensor
                         ' holds was again.
                         Assert.Equal(was, setTo(3.25))
                         Assert.Equal(3.25, offset)
                         Assert.Equal(3.25, setTo(was))
                         Assert.Equal(was, offset)
                         ' Closed with its title bar's X, it gives the measurements back too.
                         Answering(Sub(f, text) If TypeOf f Is dlgOffset Then f.Close(), Sub() m.mnuOffsetSetup.PerformClick())
                         ' The dialog was closed with Close rather than OK or Cancel, so this
                         ' checks that that path also lets the meter's measurement mutex go.
                         Assert.True(MutexIsFree(m), "the meter's measurement mutex is still held")
                     End Sub)
    End Sub

    <Fact>
    Public Sub Response_ShowsTheSensorsTable_AddedPointGoesBackToTheSensor()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(0)
                         ' A one-point table, 1 GHz at 0.5, written with a count of 1, so the
                         ' dialog must list exactly one row when it opens.
                         Dim table() As ResponsePoints = {New ResponsePoints With {.Frequency = 1000000000.0, .Amplitude = 0.5}}
                         LB_SetResponse(m.Addr, table(0), 1)
                         Dim rows As New List(Of String), graph As frmRespGraph = Nothing
                         Answering(Sub(f, text)
                                       Dim d As dlgResponse = TryCast(f, dlgResponse)
                                       If d Is Nothing Then Return
                                       ' Rows are copied before tsmiAdd runs, so rows holds only
                                       ' what the dialog read from the sensor.
                                       rows.AddRange(d.lstData.Items.Cast(Of String))
                                       ' neFreq is entered in GHz: 2.5 here must reach the sensor
                                       ' as 2500000000 Hz, as the table read back shows.
                                       d.neFreq.DecimalValue = 2.5D
                                       d.neLevel.DecimalValue = -1.25D
                                       d.tsmiAdd.PerformClick()
                                       d.btnShowGraph.PerformClick()
                                       ' Single both fetches the graph window and fails the test
                                       ' unless exactly one frmRespGraph is open after
                                       ' btnShowGraph.
                                       graph = Application.OpenForms.OfType(Of frmRespGraph).Single()
                                       d.OK_Button.PerformClick()
                                   End Sub, Sub() m.mnuResponseSetup.PerformClick())
                         ' n goes in as the room in table, ten entries after the ReDim, and comes
                         ' back as the number of points the sensor holds, 2 here.
                         Dim n As Integer = 10
                         ReDim table(9)
                         LB_GetResponse(m.Addr, table(0), n)
                         ' Writes a count of 0 back, so the points this test added do not remain
                         ' in sensor 111111 for later tests.
                         LB_SetResponse(m.Addr, table(0), 0)
                         ' One row per point: 1000000000 Hz shows as "1.000" (GHz) and amplitude
                         ' 0.5 as "0.500", both right-aligned with three decimals.
                         Assert.Equal({"     1.000         0.500"}, rows)
                         Assert.Equal({1000000000.0, 0.5, 2500000000.0, -1.25}, {table(0).Frequency, table(0).Amplitude, table(1).Frequency, table(1).Amplitude})
                         Assert.Equal(2, n)
                         ' The graph the dialog opened must not be left showing once the dialog
                         ' has been closed with OK.
                         Assert.False(graph.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ResponseGraphGrid_RefusesLegendArraysShorterThanTheLegend()
        ' Three titles and two colours against a LegendCount of 5: both arrays are shorter than
        ' the count the grid is told to draw.
        Dim gg As New GraphGrid With {.LegendTitles = {"a", "b", "c"}, .LegendColor = {Drawing.Color.Red, Drawing.Color.Blue}, .LegendCount = 5}
        Using bmp As New Drawing.Bitmap(400, 300), g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
            ' Draws into a 400 by 300 bitmap, with no window or UI thread, so this test does not
            ' go through the fixture's OnUi.
            gg.DrawGrid(g, bmp.Size)
        End Using
        ' After drawing, the title array holds five entries, one for each legend entry LegendCount
        ' asks for.
        Assert.Equal(5, gg.LegendTitles.Length)
    End Sub

    <Fact>
    Public Sub SetFrequency_ShowsTheMetersFrequency_OkSendsTheNewOne()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(0)
                         Dim was, hz As Double
                         ' The meter's frequency in Hz before the test, so setTo can restore it
                         ' and the first shown value can be checked against it.
                         LB_GetFrequency(m.Addr, was)
                         ' Shows the frequency, sends value (GHz) with OK: the frequency shown.
                         Dim setTo As Func(Of Double, Double) = Function(value)
                                                                    Dim shown As Double
                                                                    Answering(Sub(f, text)
                                                                                  Dim d As dlgSetFrequency = TryCast(f, dlgSetFrequency)
                                                                                  If d Is Nothing Then Return
                                                                                  shown = d.Freq
                                                                                  d.neFreq.DecimalValue = CDec(value)
                                                                                  d.OK_Button.PerformClick()
                                                                              End Sub, Sub() m.mnuSetFrequency.PerformClick())
                                                                    LB_GetFrequency(m.Addr, hz)
                                                                    Return shown
                                                                End Function
                         Assert.Equal(was / 1000000000.0, setTo(2.4))
                         ' 2.4 entered in GHz must reach the meter as 2400000000 Hz.
                         Assert.Equal(2400000000.0, hz)
                         Assert.Equal(2.4, setTo(was / 1000000000.0))
                         Assert.Equal(was, hz)
                         ' Closed with its title bar's X, it gives the measurements back too.
                         Answering(Sub(f, text) If TypeOf f Is dlgSetFrequency Then f.Close(), Sub() m.mnuSetFrequency.PerformClick())
                         ' As with the offset dialog, closing with the title bar's X must leave
                         ' the measurement mutex free for another thread.
                         Assert.True(MutexIsFree(m), "the meter's measurement mutex is still held")
                     End Sub)
    End Sub

    <Fact>
    Public Sub ManageNamedStates_ListsTheSensorsStates_DeleteRemovesOne()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(0)
                         ' Two named states saved directly on the sensor, so the dialog has
                         ' exactly these names to list.
                         LB_SaveCurrStateTo(m.Addr, "alpha")
                         LB_SaveCurrStateTo(m.Addr, "beta")
                         Dim names As New List(Of String)
                         Answering(Sub(f, text)
                                       Dim d As dlgManageNamedStates = TryCast(f, dlgManageNamedStates)
                                       If d Is Nothing Then Return
                                       names.AddRange(d.lstStateNames.Items.Cast(Of String))
                                       ' Selects the first name, "alpha", deletes it and confirms
                                       ' with OK, so only "beta" should remain on the sensor.
                                       d.lstStateNames.SelectedIndex = 0
                                       d.Delete_Button.PerformClick()
                                       d.OK_Button.PerformClick()
                                   End Sub, Sub() m.ManageNamedStatesToolStripMenuItem.PerformClick())
                         ' A 100-character buffer with its size passed alongside; the call fills
                         ' buf with the state names, each followed by a tab.
                         Dim buf As String = Space(100), size As Integer = 100
                         LB_GetNamedStateNames(m.Addr, buf, size)
                         Assert.Equal({"alpha", "beta"}, names)
                         ' Only "beta" and its tab come back: the delete chosen in the dialog
                         ' reached the sensor, and "alpha" is gone.
                         Assert.Equal("beta" & vbTab, buf)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Burst_OneShotAndContinuous_LoggedToItsFileAndToTheBurstLogger()
        program.OnUi(Sub()
                         ' Meter 1 is sensor 222222, which the fixture's sensors file sets to
                         ' power 0, so a peak near 0 is expected.
                         Dim m As frmMain = program.Meter(1)
                         m.mnuBurstMeasurement.PerformClick()
                         Dim b As dlgBurst = m.dlgBurst1
                         Dim log As String = Temp("burst.txt")
                         ' The log is deleted first, so its line count reflects only this test's
                         ' measurements.
                         File.Delete(log)
                         b.txtPathAndFile.Text = log
                         b.chkLoggingOn.Checked = True
                         b.Button1.PerformClick()
                         Dim lg As frmBurstLogger = m.frmBurstLog1
                         b.btnStart.PerformClick()
                         ' The one-shot measurement has already written its peak into txtPk when
                         ' PerformClick returns; it must lie within 0.1 of the simulated power 0.
                         Assert.InRange(CDbl(b.txtPk.Text), -0.1, 0.1)
                         b.chkContinuous.Checked = True
                         b.btnStart.PerformClick()
                         ' Continuous measurements run while the message loop is pumped for 700
                         ' ms; clearing chkContinuous and pumping another 600 ms lets them end, so
                         ' the file read next holds the final row shown in the dialog's boxes.
                         Pump(700)
                         b.chkContinuous.Checked = False
                         Pump(600)
                         Dim lines() As String = File.ReadAllLines(log)
                         ' Two header lines plus at least three measurements: the one-shot and at
                         ' least two from the continuous run.
                         Assert.True(lines.Length >= 5, String.Join(vbLf, lines))
                         ' Each data line in the file has a row in the burst logger; the file's
                         ' two header lines do not.
                         Assert.Equal(lines.Length - 2, lg.lv.Items.Count)
                         ' Checks the first header line and the start of the second header line
                         ' together by joining them with a tab.
                         Assert.Equal(vbTab & vbTab & "Trg: " & vbTab & "Freq (GHz)", lines(0) & vbTab & lines(1).Substring(0, 16))
                         ' Expected last fields: frequency in GHz with six decimals, e.g.
                         ' 1000000000 Hz gives "1.000000", three fields the file writes as plain
                         ' integers, then the dialog's peak, average and minimum text.
                         Dim last() As String = {(m.dblFrequency / 1000000000.0).ToString("0.000000"), "0", "2", "2", b.txtPk.Text, b.txtAvg.Text, b.txtMin.Text}
                         ' Every field in the file line, including the last, is followed by a tab,
                         ' and "Int Auto" comes just before the frequency.
                         Assert.EndsWith(vbTab & "Int Auto" & vbTab & String.Join(vbTab, last) & vbTab, lines.Last())
                         ' The logger row holds the same values, but after its first sub-item it
                         ' starts with the serial and writes the two integers as "0.00" and
                         ' "2.00".
                         Assert.Equal({"222222", last(0), "0.00", "2.00"}.Concat(last.Skip(4)), lg.lv.Items(lg.lv.Items.Count - 1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Take(7).Select(Function(x) x.Text))
                         b.Close()
                         lg.Close()
                     End Sub)
    End Sub

    ''' <summary>
    ''' A logger's jobs, its rows made by measure: rows arrive, their values laid out on them, none
    ''' while paused; while paused, Save as the given type (1 csv, 2 tab, 3 txt) writes the header
    ''' and rows with that separator, Copy puts them on the clipboard tab separated, Delete removes
    ''' the selected row, a column item hides its column; after Resume, rows arrive again.
    ''' </summary>
    Private Shared Sub CheckLogger(ByVal lv As ListView, ByVal pause As Button, ByVal save As ToolStripItem, ByVal copy As ToolStripItem,
                                   ByVal delete As ToolStripItem, ByVal column As ToolStripMenuItem, ByVal type As Integer, ByVal measure As Action)
        ' Two measurements, then 700 ms of pumping so their rows reach the list before Pause is
        ' clicked.
        measure()
        measure()
        Pump(700)
        pause.PerformClick()
        Pump(700)
        Dim n As Integer = lv.Items.Count
        Assert.True(n >= 2, "no rows")
        ' A cell's bounds share the row's Y only if the values were laid out on that row, not on a
        ' row of their own.
        Assert.Equal(lv.Items(1).Bounds.Y, lv.Items(1).SubItems(2).Bounds.Y)
        ' A measurement while paused must add nothing: the count stays at n after 700 ms.
        measure()
        Pump(700)
        Assert.Equal(n, lv.Items.Count)
        ' type picks both extension and separator: 1 csv with ",", 2 tab with a tab, 3 txt with
        ' eight spaces.
        Dim file As String = Temp("log." & {"csv", "tab", "txt"}(type - 1))
        Answering(Sub(f, text) SaveAs(f, file, type), Sub() save.PerformClick())
        Dim sep As String = {",", vbTab, "        "}(type - 1)
        ' Each row is every cell joined by the separator plus a trailing one; with csv, cells "a"
        ' and "b" give "a,b,".
        Dim rows As IEnumerable(Of String) = lv.Items.Cast(Of ListViewItem).Select(Function(r) String.Join(sep, r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text)) & sep)
        Dim header As String = String.Join(sep, lv.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)) & sep
        ' The saved file must be exactly the column header line followed by the rows in list
        ' order.
        Assert.Equal({header}.Concat(rows), IO.File.ReadAllLines(file))
        copy.PerformClick()
        ' The clipboard holds the same text as the file with each separator turned into a tab,
        ' "a,b," becoming "a<tab>b<tab>". The clipboard needs an STA thread, which the fixture's
        ' UI thread is.
        Assert.Equal(IO.File.ReadAllText(file).Replace(sep, vbTab), Clipboard.GetText())
        lv.Items(0).Selected = True
        delete.PerformClick()
        Assert.Equal(n - 1, lv.Items.Count)
        ' column.Tag holds the index of the column the item controls; one click must set its width
        ' to 0, and a second click must restore the width it had.
        Dim width As Integer = lv.Columns(CInt(column.Tag)).Width
        column.PerformClick()
        Assert.Equal(0, lv.Columns(CInt(column.Tag)).Width)
        column.PerformClick()
        Assert.Equal(width, lv.Columns(CInt(column.Tag)).Width)
        ' Clicking Pause again resumes; one more measurement must then lift the count above the
        ' n-1 left after the delete.
        pause.PerformClick()
        measure()
        Pump(700)
        Assert.True(lv.Items.Count > n - 1, "no rows after Resume")
    End Sub

    ''' <summary>
    ''' Answers a file dialog with a file name and, from 1, a file type.
    ''' </summary>
    Private Shared Sub SaveAs(ByVal f As Form, ByVal file As String, Optional ByVal type As Integer = 1)
        ' GetType() Is GetType(ComboBox) keeps only plain ComboBox controls and leaves out types
        ' derived from it.
        Dim boxes As List(Of ComboBox) = All(f).Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox).ToList()
        ' The drop-down list box is the file-type list: type 1 selects index 0, and so on.
        boxes.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = type - 1
        ' The editable box takes the full path, so the dialog's current folder does not matter.
        boxes.First(Function(c) c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file
        ' Clicks the first button labelled Save or Open, so the same helper answers both save and
        ' load dialogs.
        All(f).OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick()
    End Sub

    <Fact>
    Public Sub BurstLogger_PauseSaveCopyDeleteColumns()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(1)
                         ' The logger is opened before the burst dialog, and each measurement is
                         ' one click of the dialog's Start, a one-shot, saved as csv.
                         m.BurstLoggerToolStripMenuItem.PerformClick()
                         m.mnuBurstMeasurement.PerformClick()
                         Dim lg As frmBurstLogger = m.frmBurstLog1
                         CheckLogger(lg.lv, lg.cmdPause, lg.SaveToolStripButton, lg.CopyToolStripButton, lg.DeleteToolStripButton, lg.PeakdBmToolStripMenuItem, 1,
                                     Sub() m.dlgBurst1.btnStart.PerformClick())
                         m.dlgBurst1.Close()
                         lg.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub CwLogger_PauseSaveCopyDeleteColumns()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(0)
                         ' Average power mode plus continuous internal triggering keeps readings
                         ' coming, so measure only needs to pump the message loop for 300 ms. The
                         ' rows are saved tab-separated.
                         If Not m.mnuAvgPwr.Checked Then m.mnuAvgPwr.PerformClick()
                         m.tsmiTrgInternalContinuous.PerformClick()
                         m.CWLoggerToolStripMenuItem.PerformClick()
                         Dim lg As frmCWLogger = m.frmCWLog1
                         CheckLogger(lg.lv, lg.cmdPause, lg.SaveToolStripButton, lg.CopyToolStripButton, lg.DeleteToolStripButton, lg.mnuAvg_dBm, 2, Sub() Pump(300))
                         lg.Close()
                     End Sub)
    End Sub

    <Fact>
    Public Sub PulseLogger_PauseSaveCopyDeleteColumns()
        program.OnUi(Sub()
                         Dim m As frmMain = program.Meter(1)
                         ' Peak power mode on sensor 222222 feeds the pulse logger; continuous
                         ' triggering makes rows arrive while pumping, and they are saved as txt.
                         m.mnuModePeakPwr.PerformClick()
                         m.tsmiTrgInternalContinuous.PerformClick()
                         m.PulseLoggerToolStripMenuItem.PerformClick()
                         Dim lg As frmPulseLogger = m.frmPulseLog1
                         Try
                             CheckLogger(lg.lv, lg.cmdPause, lg.SaveToolStripButton, lg.CopyToolStripButton, lg.DeleteToolStripButton, lg.mnuCrest_dB, 3, Sub() Pump(300))
                             ' After the first row's deletion in CheckLogger, the oldest remaining
                             ' row must still show serial 222222 and 1000000000 Hz as "1.000000".
                             Assert.Equal({"222222", "1.000000"}, lg.lv.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(1).Take(2).Select(Function(c) c.Text))
                             ' A closed logger gets no more readings.
                             lg.Close()
                             ' Count taken right after Close; 500 ms of continuous triggering
                             ' later it must be unchanged.
                             Dim rows As Integer = lg.lv.Items.Count
                             Pump(500)
                             Assert.Equal(rows, lg.lv.Items.Count)
                         Finally
                             ' Closes the logger if an assert failed before the Close in the Try.
                             If Not lg.IsClosed Then lg.Close()
                             m.mnuAvgPwr.PerformClick()
                         End Try
                         ' Lets the mode change run before the next test uses the meter.
                         Pump(500)
                     End Sub)
    End Sub
    ''' <summary>
    ''' Opens Scalar Measurements from the meter and sets it up: on the reflection tab (through =
    ''' Nothing) or the through tab (0 gain, 1 loss), with the reference meter or none.
    ''' </summary>
    Private Shared Function Scalar(ByVal meas As frmMain, ByVal ref As frmMain, ByVal through As Integer?) As frmMeasurementLogger
        ' In single triggering first, so that no reading of the continuous one arrives late.
        For Each m As frmMain In {meas, ref}.Where(Function(x) x IsNot Nothing)
            ' Single triggering on each meter taking part, with Nothing skipped when there is no
            ' reference meter.
            m.tsmiTrgInternalSingle.PerformClick()
        Next
        ' 700 ms of pumping lets any reading from the earlier continuous triggering arrive before
        ' the logger exists.
        Pump(700)
        ' The setup window is then looked up among the open forms, so the menu item shows it
        ' without blocking; Single also fails if two are open.
        meas.ListOfSensorsToolStripMenuItem.PerformClick()
        Dim setup As frmRatioMeasSetup = Application.OpenForms.OfType(Of frmRatioMeasSetup).Single()
        Pump(100)
        setup.tabMeasurements.SelectedIndex = If(through.HasValue, 1, 0)
        Dim boxes() As ComboBox = If(through.HasValue, {setup.cboThroughMeasurementSensor, setup.cboThroughReferenceSensor},
                                     {setup.cboReflectionMeasurementSensor, setup.cboReflectionReferenceSensor})
        ' Items read "Addr: " address, four spaces, "SN: " serial; meter 0 gives "Addr: 3    SN:
        ' 111111".
        boxes(0).SelectedIndex = boxes(0).Items.IndexOf("Addr: " & meas.Addr & "    SN: " & meas.SN)
        ' With no reference meter the last item in the reference list is chosen.
        boxes(1).SelectedIndex = If(ref Is Nothing, boxes(1).Items.Count - 1, boxes(1).Items.IndexOf("Addr: " & ref.Addr & "    SN: " & ref.SN))
        ' Through measurements also pick gain (index 0) or loss (index 1).
        If through.HasValue Then setup.cboThroughMeasurement.SelectedIndex = through.Value
        setup.cmdOk.PerformClick()
        ' Assigning to the function name sets its result; the logger opened by OK must be the only
        ' one open.
        Scalar = Application.OpenForms.OfType(Of frmMeasurementLogger).Single()
        ' For its first half second a new logger drops readings (it is clearing its list).
        Pump(600)
    End Function

    <Fact>
    Public Sub ScalarCalibrationTab_AddInsertDelete_SavedAndLoadedBack()
        program.OnUi(Sub()
                         Dim lg As frmMeasurementLogger = Scalar(program.Meter(0), Nothing, 1)
                         Try
                             lg.tabScalarMeasurements.SelectedIndex = 1
                             ' With a 0.5 GHz step, Add fills the list; the first row is then
                             ' removed by the delete below, leaving 1.5 and 2.0 beside the
                             ' inserted point.
                             lg.udCorrStepFreq.Value = 0.5D
                             lg.cmdAddCalibration.PerformClick()
                             Dim answers As New Queue(Of String)({"2.5", "1.5"})
                             Answering(Sub(f, text)
                                           ' Each input box has one TextBox: the first is given
                                           ' frequency 2.5, the second correction 1.5, in the
                                           ' order the queue holds them.
                                           All(f).OfType(Of TextBox).Single().Text = answers.Dequeue()
                                           Click(f, "OK")
                                       End Sub, Sub() lg.cmdCalibrationListInsert.PerformClick())
                             lg.lvCal.Items(0).Selected = True
                             lg.cmdDelete.PerformClick()
                             Dim rows() As String = {"1.500000 0.0000", "2.000000 0.0000", "2.500000 1.5000"}
                             Dim table As Func(Of String()) = Function() lg.lvCal.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & " " & r.SubItems(1).Text).ToArray()
                             Assert.Equal(rows, table())
                             Dim file As String = Temp("cal.csv")
                             Answering(Sub(f, text) SaveAs(f, file), Sub() lg.cmdSaveCorrectionDataToFile.PerformClick())
                             ' The file keeps frequencies in Hz, e.g. 1.5 GHz as 1500000000, and
                             ' corrections with three decimals.
                             Assert.Equal({"Freq (GHz),Corr (dB)", "1500000000,0.000", "2000000000,0.000", "2500000000,1.500"}, IO.File.ReadAllLines(file))
                             ' Deleting the 2.5 GHz row before loading shows that the load
                             ' restores it from the file.
                             lg.lvCal.Items(2).Selected = True
                             lg.cmdDelete.PerformClick()
                             ' A Nothing text marks the file dialog, answered through SaveAs's
                             ' Open button; message boxes get OK, and their texts come back in
                             ' seen.
                             Dim seen As List(Of String) = Answering(Sub(f, text) If text Is Nothing Then SaveAs(f, file) Else Click(f, "OK"),
                                                                     Sub() lg.cmdLoadCorrectionDataFromFile.PerformClick())
                             Assert.Equal(rows, table())
                             Assert.Equal({"Calibration enabled"}, seen)
                             Assert.Equal("Cal File: " & file, lg.txtCalData.Text)
                         Finally
                             lg.Close()
                         End Try
                         ' Closed, it no longer takes the meter's readings as calibration points.
                         Dim m As frmMain = program.Meter(0)
                         ' After the logger closes, 1.5 s of continuous readings must raise no
                         ' message box at all, so the list of texts seen must be empty.
                         Assert.Empty(Answering(Agree(), Sub()
                                                             m.tsmiTrgInternalContinuous.PerformClick()
                                                             Pump(1500)
                                                         End Sub))
                     End Sub)
    End Sub

    <Fact>
    Public Sub ScalarFrequencyList_KeepsTheNumericLinesOnce()
        program.OnUi(Sub()
                         Dim lg As frmMeasurementLogger = Scalar(program.Meter(0), Nothing, Nothing)
                         Try
                             Dim file As String = Temp("freqs.csv")
                             ' A header line, a duplicate 1.5 and values out of order.
                             IO.File.WriteAllLines(file, {"GHz", "1.5", "12.25", "1.5", "2"})
                             lg.tabScalarMeasurements.SelectedIndex = 2
                             Answering(Sub(f, text) SaveAs(f, file), Sub() lg.cmdLoadFreqList.PerformClick())
                             ' Only the numeric lines are kept, each once and in ascending order,
                             ' right-aligned with six decimals: 1.5, 2 and 12.25 give three
                             ' points.
                             Assert.Equal({"      1.500000", "      2.000000", "     12.250000"}, lg.lstFreqList.Items.Cast(Of String))
                             Assert.Equal("Num Points = 3", lg.lblPtCnt.Text)
                         Finally
                             lg.Close()
                         End Try
                     End Sub)
    End Sub

    ''' <summary>
    ''' Gives the two sensors steady CW signals (no noise), first the meter at index 0; the sensors
    ''' file as it was.
    ''' </summary>
    Private Shared Function Signals(ByVal first As Double, ByVal second As Double) As String
        Dim file As String = Environment.GetEnvironmentVariable("SENSOR_SIM_FILE")
        ' The function's result, the file's old content, is taken before writing, so callers can
        ' restore it in their Finally.
        Signals = IO.File.ReadAllText(file)
        ' Invariant culture writes -10 or 1.5 with a point whatever the machine's locale. The new
        ' file holds only power and noise, with no pulse settings for 222222 until the old content
        ' is written back.
        IO.File.WriteAllText(file, String.Format(Globalization.CultureInfo.InvariantCulture, "sn=111111 model=LB480A addr=3 power={0} noise=0{2}sn=222222 model=LB679A addr=9 power={1} noise=0{2}", first, second, vbLf))
    End Function

    ''' <summary>
    ''' Answers each message box with OK, or Yes to a question, and each input box with the next of
    ''' inputs.
    ''' </summary>
    Private Shared Function Agree(Optional ByVal inputs As Queue(Of String) = Nothing) As Action(Of Form, String)
        Return Sub(f, text)
                   ' A form without message-box text is taken to be an input box with a single
                   ' TextBox, which gets the next queued input.
                   If text Is Nothing Then All(f).OfType(Of TextBox).Single().Text = inputs.Dequeue()
                   ' Yes is clicked when any control in the box reads "Yes"; otherwise OK.
                   Click(f, If(All(f).Any(Function(c) c.Text = "Yes"), "Yes", "OK"))
               End Sub
    End Function

    ''' <summary>
    ''' One string array per row, with sub-item 0 (the item's own text) first, so r(0) is the index
    ''' column.
    ''' </summary>
    Private Shared Function Cells(ByVal lv As ListView) As String()()
        Return lv.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text).ToArray()).ToArray()
    End Function

    <Fact>
    Public Sub ScalarReflection_WithAReferenceSensor_VswrReturnLossAndRhoOfTheTwoLevels()
        program.OnUi(Sub()
                         Dim ref As frmMain = program.Meter(0), meas As frmMain = program.Meter(1), lg As frmMeasurementLogger = Nothing
                         ' The reference, meter 0 at -10, and the measured sensor, meter 1 at -30,
                         ' give a 20 dB difference to check against.
                         Dim was As String = Signals(-10, -30)
                         Try
                             lg = Scalar(meas, ref, Nothing)
                             lg.tabScalarMeasurements.SelectedIndex = 1
                             ' Inserts one calibration point: 1 GHz with a 0.5 dB correction.
                             Answering(Agree(New Queue(Of String)({"1", "0.5"})), Sub() lg.cmdCalibrationListInsert.PerformClick())
                             lg.tabScalarMeasurements.SelectedIndex = 0
                             lg.udFreqGHz.Value = 1.5D
                             Answering(Agree(), Sub()
                                                    lg.cmdMeas.PerformClick()
                                                    Until(Function() lg.lvMeas.Items.Count > 0)
                                                End Sub)
                             ' Starting the measurement sets both meters to the logger's 1.5 GHz.
                             Assert.Equal({1500000000.0, 1500000000.0}, {ref.GetFrequency(), meas.GetFrequency()})
                             ' -30 - -10 dBm less the 0.5 dB point: -20.5 dB, whose rho is 0.094.
                             Assert.Equal({"000001", "1.500000", "1.208", "20.500", "0.094", "222222", "-30.000", "111111", "-10.000", "0.500"}, Cells(lg.lvMeas).Single().Take(10))
                         Finally
                             IO.File.WriteAllText(Environment.GetEnvironmentVariable("SENSOR_SIM_FILE"), was)
                             lg?.Close()
                             ' Both meters go back to 1 GHz and continuous triggering for later
                             ' tests.
                             For Each m As frmMain In {ref, meas}
                                 m.SetFrequency(1000000000.0)
                                 m.tsmiTrgInternalContinuous.PerformClick()
                             Next
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub ScalarThrough_OneSensor_CalibratedAllAndOnePoint_AutoMeasuredAndRemeasured()
        program.OnUi(Sub()
                         Dim meas As frmMain = program.Meter(0), lg As frmMeasurementLogger = Nothing
                         Dim was As String = Signals(-10, 0)
                         Try
                             ' A through gain measurement (index 0) on meter 0 alone, with its
                             ' sensor at -10.
                             lg = Scalar(meas, Nothing, 0)
                             lg.tabScalarMeasurements.SelectedIndex = 1
                             lg.udCorrStepFreq.Value = 0.5D
                             lg.cmdAddCalibration.PerformClick()
                             Dim cal As Func(Of String) = Function() String.Join(" ", lg.lvCal.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(1).Text))
                             Dim seen As List(Of String) = Answering(Agree(), Sub()
                                                                                   lg.cmdCalAll.PerformClick()
                                                                                   ' Waits until the calibration timer has stopped and
                                                                                   ' each of the three points reads -10.
                                                                                   Until(Function() Not lg.tmrCalibrationMeasurements.Enabled And cal() = "-10.0000 -10.0000 -10.0000")
                                                                               End Sub)
                             ' Message texts in the order they appeared: a setup prompt, one
                             ' source-frequency prompt per point, then the completion and the
                             ' enabled notices.
                             Assert.Equal({"Setup for calibration", "Set source frequency to 1.000000 GHz", "Set source frequency to 1.500000 GHz",
                                           "Set source frequency to 2.000000 GHz", "Calibration complete", "Calibration enabled"}, seen)
                             ' Dropping the sensor to -13 and recalibrating only the selected 1.5
                             ' GHz row must change that row alone.
                             Signals(-13, 0)
                             lg.lvCal.Items(1).Selected = True
                             Answering(Agree(), Sub()
                                                    lg.cmdCalSelected.PerformClick()
                                                    Until(Function() cal() = "-10.0000 -13.0000 -10.0000")
                                                End Sub)
                             Assert.Equal("-10.0000 -13.0000 -10.0000", cal())
                             lg.tabScalarMeasurements.SelectedIndex = 0
                             Answering(Agree(), Sub()
                                                    lg.cmdAutoMeas.PerformClick()
                                                    Until(Function() lg.lvMeas.Items.Count = 3)
                                                End Sub)
                             ' Measured column: -13 less the point's correction, so -13 - (-10) =
                             ' -3.000 at 1.0 and 2.0 GHz, and -13 - (-13) = 0.000 at 1.5 GHz.
                             Assert.Equal({"1.000000 -3.000 111111 -13.000 -10.000", "1.500000 0.000 111111 -13.000 -13.000", "2.000000 -3.000 111111 -13.000 -10.000"},
                                          Cells(lg.lvMeas).Select(Function(r) String.Join(" ", r(1), r(2), r(5), r(6), r(9))))
                             Signals(-14, 0)
                             ' The 2.0 GHz row is remeasured at -14, giving -14 - (-10) = -4.000.
                             lg.lvMeas.Items(2).Selected = True
                             Answering(Agree(), Sub()
                                                    lg.cmdRemeasPt.PerformClick()
                                                    Until(Function() Cells(lg.lvMeas).Any(Function(r) r(2) = "-4.000"))
                                                End Sub)
                             ' Sorted by index: the remeasured row keeps index 000003 instead of
                             ' being added as a fourth row.
                             Assert.Equal({"000001 -3.000", "000002 0.000", "000003 -4.000"}, Cells(lg.lvMeas).Select(Function(r) r(0) & " " & r(2)).OrderBy(Function(r) r))
                         Finally
                             IO.File.WriteAllText(Environment.GetEnvironmentVariable("SENSOR_SIM_FILE"), was)
                             lg?.Close()
                             meas.tsmiTrgInternalContinuous.PerformClick()
                         End Try
                     End Sub)
    End Sub

    <Fact>
    Public Sub ScalarLogger_CalibrationOff_PauseSaveCopyColumns_MeasFollowsTheTrigger()
        program.OnUi(Sub()
                         Dim meas As frmMain = program.Meter(0), lg As frmMeasurementLogger = Nothing
                         Dim was As String = Signals(-10, 0)
                         Try
                             lg = Scalar(meas, Nothing, Nothing)
                             Assert.True(lg.cmdMeas.Enabled)
                             ' Continuous triggering on the meter must disable the logger's single
                             ' Meas button, and single triggering enables it again.
                             meas.mnuInternalContinuous.PerformClick()
                             Assert.False(lg.cmdMeas.Enabled)
                             meas.mnuInternalSingle.PerformClick()
                             lg.tabScalarMeasurements.SelectedIndex = 1
                             ' Calibration points are added but not measured, so the row's
                             ' correction reads 0.000.
                             lg.cmdAddCalibration.PerformClick()
                             lg.tabScalarMeasurements.SelectedIndex = 0
                             Answering(Agree(), Sub()
                                                    lg.cmdMeas.PerformClick()
                                                    Until(Function() lg.lvMeas.Items.Count = 1)
                                                End Sub)
                             ' While paused, a measurement from the meter's own button must add no
                             ' row; after resuming, the next one must arrive as row 000002.
                             lg.cmdPause.PerformClick()
                             meas.btnMeasure.PerformClick()
                             Pump(1500)
                             lg.cmdPause.PerformClick()
                             meas.btnMeasure.PerformClick()
                             Until(Function() lg.lvMeas.Items.Count = 2)
                             Dim rows()() As String = Cells(lg.lvMeas)
                             ' Reflection fields are empty with no calculation, and reference
                             ' fields show "-" with no reference meter.
                             Assert.Equal({"000001", "1.000000", "", "", "", "111111", "-10.000", "-", "-", "0.000"}, rows(0).Take(10))
                             Assert.Equal("000002", rows(1)(0))
                             Assert.Equal(lg.lvMeas.Items(1).Bounds.Y, lg.lvMeas.Items(1).SubItems(6).Bounds.Y)
                             Dim file As String = Temp("scalar.csv")
                             Answering(Sub(f, text) SaveAs(f, file), Sub() lg.SaveToolStripButton.PerformClick())
                             Dim header As String = "Idx,Freq (GHz),VSWR,Return Loss,Rho,Meas Sensor,Meas Value,Ref Sensor,Ref Value,Corr (dB),Date,Time,"
                             Assert.Equal({header}.Concat(rows.Select(Function(r) String.Join(",", r) & ",")), IO.File.ReadAllLines(file))
                             lg.CopyToolStripButton.PerformClick()
                             ' The clipboard's first line, the header, is skipped; rows are split
                             ' on CRLF or LF so either line end passes.
                             Assert.Equal(rows.Select(Function(r) String.Join(vbTab, r) & vbTab), Clipboard.GetText().Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Skip(1))
                             lg.mnuMeasValue.PerformClick()
                             ' mnuMeasValue's Tag indexes the Meas Value column, which one click
                             ' hides by setting its width to 0.
                             Assert.Equal(0, lg.lvMeas.Columns(CInt(lg.mnuMeasValue.Tag)).Width)
                         Finally
                             IO.File.WriteAllText(Environment.GetEnvironmentVariable("SENSOR_SIM_FILE"), was)
                             lg?.Close()
                             meas.tsmiTrgInternalContinuous.PerformClick()
                         End Try
                     End Sub)
    End Sub

End Class
