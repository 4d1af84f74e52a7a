' Runs a scalar measurement logger form that steps the sensors through a series of frequencies and
' requests one reading per point. Each tick of tmrAutoMeasurements takes the next frequency from
' one of three sources: the calibration keys, a start/stop/step range, or a loaded frequency list.
' It prompts the operator to set the source, passes the frequency to each sensor that implements
' ISource, and triggers the readings. idxMeasFreqList and _blnAutoMeas carry the sequence position
' between ticks, and singleSensorCal bounds the allowed range. The remaining handlers toggle
' columns, route toolbar buttons through HandleShortCut, remeasure one row, load frequency lists,
' add calibration points and update point-count labels.
Imports System.IO
Imports System.Text
Imports PeltaLio.frmMeasurementLogger

Partial Public Class frmMeasurementLogger
    Inherits System.Windows.Forms.Form
    Implements IMeasSink

#Region "Constants"


    ''' <summary>
    ''' Shown in txtCalData after calibration points are added while no calibration file name is
    ''' recorded.
    ''' </summary>
    Private Const HELP_CAL_DATA_NOT_SAVED As String = "Cal Data: Not Saved"

    ''' <summary>
    ''' Shared prefix for both point-count labels, lblPtCnt for the loaded list and
    ''' lblStartStopStepPtCnt for the range.
    ''' </summary>
    Private Const NUM_POINTS As String = "Num Points = "

    ''' <summary>
    ''' Sensor object for reference measurements
    ''' </summary>
    Private _refSnsr As IMeasSource

    ''' <summary>
    ''' Sensor object for measured measurements
    ''' </summary>
    Private _measSnsr As IMeasSource

    ''' <summary>
    ''' Most recently used calibration data file
    ''' </summary>
    Private strMostRecentCalDataFileName As String

    ''' <summary>
    ''' GHz values in prompts are shown with six decimals, so 2.5 GHz is displayed as "2.500000".
    ''' </summary>
    Private Const FREQ_FORMAT As String = "##0.000000"
#End Region

#Region "Controls"

    ''' <summary>
    ''' Shows the range point count that CalcNumPointsLabel computes.
    ''' </summary>
    Friend WithEvents lblStartStopStepPtCnt As System.Windows.Forms.Label

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Each tick handles one frequency point. The timer is disabled on entry so that no second tick
    ''' can run while the message boxes are open. Nothing in this handler enables it again, so every
    ''' further point needs the timer restarted.
    ''' </summary>
    Private Sub tmrAutoMeasurements_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoMeasurements.Tick
        ' Frequency of the current point in Hz; the same value goes to both sensors.
        Dim fFreqMeas_Hz As Double
        tmrAutoMeasurements.Enabled = False

        ' When auto-measure is off, the tick only leaves the timer stopped.
        If _blnAutoMeas Then

            ' The source combo index selects the frequency source: 0 is the calibration keys, 1 is
            ' start/stop/step and 2 is the frequency list.
            If cboAutoMeasSource.SelectedIndex = 0 Then
                'Option Sensor is source
                If idxMeasFreqList >= singleSensorCal.Keys.Count Then
                    ' Measure the sensor/ pm combination at all of these calibrated frequencies
                    MessageBox.Show("Measurement complete", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    ' The index is reset here so that the next run starts again at the first
                    ' point.
                    idxMeasFreqList = 0
                    _blnAutoMeas = False
                    Exit Sub
                End If
                ' Calibration keys are in Hz and the SortedList keeps them ascending. fFreqMeas_Hz is
                ' divided by DBL_GIGA for the GHz check and the prompt.
                fFreqMeas_Hz = singleSensorCal.Keys(idxMeasFreqList) 'Use calibration point for auto-measure

                ' FreqGHzIsOk takes GHz, so a key of 2.5 GHz stored in Hz is passed as 2.5.
                If FreqGHzIsOk(fFreqMeas_Hz / DBL_GIGA) = False Then
                    MessageBox.Show("Frequency appears to be outside the range of one or both sensors", _
                                    "Auto-Measure", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    idxMeasFreqList = 0
                    _blnAutoMeas = False
                    Exit Sub
                Else
                    ' Cancel clears _blnAutoMeas but keeps idxMeasFreqList, whereas the completion
                    ' and out-of-range paths reset it to 0.
                    If MessageBox.Show("Set source frequency to " & (fFreqMeas_Hz / DBL_GIGA).ToString(FREQ_FORMAT) & " GHz", _
                                       "Auto-Measure", _
                                       MessageBoxButtons.OKCancel, _
                                       MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                        MessageBox.Show("Auto-Measure procedure will exit.", _
                                        "Auto-Measure", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        _blnAutoMeas = False
                        Exit Sub
                    End If
                End If
            ElseIf cboAutoMeasSource.SelectedIndex = 1 Then
                'Start, stop, step
                If udStartFreq.Value >= udStopFreq.Value Or udStepFreq.Value >= (udStopFreq.Value - udStartFreq.Value) Then
                    ' Requires start < stop and step < (stop - start). For example, start 1, stop
                    ' 2 and step 1 is rejected because 1 >= 1. This path and the cal-range check
                    ' below both leave _blnAutoMeas and idxMeasFreqList unchanged.
                    MessageBox.Show("Check start, step and step frequencies for errors", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    tmrAutoMeasurements.Enabled = False
                    Exit Sub
                End If

                'Check range: Is Start, stop within cal data range 
                If udStartFreq.Value < singleSensorCal.Keys(0) / DBL_GIGA Or udStopFreq.Value > singleSensorCal.Keys(singleSensorCal.Count - 1) / DBL_GIGA Then
                    ' Compares start and stop against the first and last calibration keys
                    ' converted to GHz, which relies on the keys being in ascending order.
                    MessageBox.Show("Start, stop frequencies must be in cal data range", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    tmrAutoMeasurements.Enabled = False
                    Exit Sub
                End If

                ' Point n is start + n*step in GHz, converted to Hz. For example, start 1 and step
                ' 0.25 give 1.5 GHz at n = 2.
                fFreqMeas_Hz = (CDbl(udStartFreq.Value) + idxMeasFreqList * udStepFreq.Value) * DBL_GIGA

                If fFreqMeas_Hz > udStopFreq.Value * (DBL_GIGA * 10) Then fFreqMeas_Hz = udStopFreq.Value * (DBL_GIGA * 10)

                If FreqGHzIsOk(fFreqMeas_Hz / DBL_GIGA) = False Then
                    MessageBox.Show("Frequency is beyond the range of one or both sensors", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    idxMeasFreqList = 0
                    _blnAutoMeas = False
                    Exit Sub
                ElseIf fFreqMeas_Hz > udStopFreq.Value * DBL_GIGA Then
                    ' Finishes once a point passes stop. With start 1, stop 2 and step 0.3, the
                    ' points are 1.0, 1.3, 1.6 and 1.9, and n = 4 gives 2.2, which ends the run.
                    ' Stop itself is measured only when a step lands on it exactly. Because the
                    ' sensor range check comes first, an out-of-range overshoot shows the range
                    ' error instead.
                    MessageBox.Show("Measurement complete", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    idxMeasFreqList = 0
                    _blnAutoMeas = False
                    Exit Sub
                Else
                    If MessageBox.Show("Set source frequency to " & (fFreqMeas_Hz / DBL_GIGA).ToString(FREQ_FORMAT) & " GHz", _
                                       "Auto-Measure", _
                                       MessageBoxButtons.OKCancel, _
                                       MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                        MessageBox.Show("Auto-Measure procedure will exit.", _
                                        "Auto-Measure", _
                                        MessageBoxButtons.OK, _
                                        MessageBoxIcon.Exclamation)
                        _blnAutoMeas = False
                        Exit Sub
                    End If
                End If

            ElseIf cboAutoMeasSource.SelectedIndex = 2 Then
                'Frequency list
                If CDbl(lstFreqList.Items(0).trim()) < singleSensorCal.Keys(0) / DBL_GIGA Or _
                    CDbl(lstFreqList.Items(lstFreqList.Items.Count - 1).trim()) > singleSensorCal.Keys(singleSensorCal.Keys.Count - 1) / DBL_GIGA Then
                    ' Only the first and last list entries are checked, so the list must hold at
                    ' least one entry and be in ascending order for this test to cover it. The
                    ' check runs on every tick, before the completion test.
                    MessageBox.Show("Frequency list frequencies must be in cal data range", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    tmrAutoMeasurements.Enabled = False
                    Exit Sub
                End If
                ' Completion is detected only after the last entry has been measured, when the
                ' index reaches the item count.
                If idxMeasFreqList >= lstFreqList.Items.Count Then
                    MessageBox.Show("Measurement complete", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    idxMeasFreqList = 0
                    _blnAutoMeas = False
                    Exit Sub
                End If

                ' List entries hold GHz values.
                fFreqMeas_Hz = CDbl(lstFreqList.Items(idxMeasFreqList)) * DBL_GIGA

                If FreqGHzIsOk(fFreqMeas_Hz / DBL_GIGA) = False Then
                    MessageBox.Show("Frequency is beyond the range of one or both sensors", _
                                    "Auto-Measure", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                    idxMeasFreqList = 0
                    _blnAutoMeas = False
                    Exit Sub
                End If
                If MessageBox.Show("Set source frequency to " & (fFreqMeas_Hz / DBL_GIGA).ToString(FREQ_FORMAT) & " GHz", _
                                       "Auto-Measure", _
                                       MessageBoxButtons.OKCancel, _
                                       MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                    MessageBox.Show("Auto-Measure procedure will exit.", _
                                    "Auto-Measure", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Exclamation)
                    _blnAutoMeas = False
                    Exit Sub
                End If
            End If

            ' Both sensors are given the same frequency, but only those that also implement
            ' ISource; other sensors are not touched.
            If IsNothing(_refSnsr) = False Then
                If TypeOf _refSnsr Is ISource Then DirectCast(_refSnsr, ISource).SetFrequency(fFreqMeas_Hz)
            End If

            If IsNothing(_measSnsr) = False Then
                If TypeOf _measSnsr Is ISource Then DirectCast(_measSnsr, ISource).SetFrequency(fFreqMeas_Hz)
            End If

            'Request the measurement.
            'The measurement should fire a measurement available event
            'So far, we haven't verified that we have sensors. . . so we won't crash the system...
            Select Case _measType
                ' Measurement types at or after MEAS_VSWR_RHO trigger only the measured sensor,
                ' other non-negative types trigger both sensors, and a negative type triggers
                ' none.
                Case Is >= MEASUREMENT_TYPE.MEAS_VSWR_RHO 'VSWR and all enumerations that follow, should be power only. . .
                    If IsNothing(_measSnsr) = False Then
                        If TypeOf _measSnsr Is ISource Then DirectCast(_measSnsr, ISource).MakeMeasurement()
                    End If
                Case Is > -1 'Scalar time domain and ration. . . be it Meas Sensor/Src or Meas /Ref
                    If IsNothing(_measSnsr) = False Then
                        If TypeOf _measSnsr Is ISource Then DirectCast(_measSnsr, ISource).MakeMeasurement()
                    End If

                    If IsNothing(_refSnsr) = False Then
                        If TypeOf _refSnsr Is ISource Then DirectCast(_refSnsr, ISource).MakeMeasurement()
                    End If

            End Select

            ' Advances even when no sensor was triggered, so the next tick always moves on to the
            ' next point.
            idxMeasFreqList += 1
        End If

    End Sub

#End Region

#Region "Form's Menu Events"

    ''' <summary>
    ''' The menu item's Tag holds the column index and the column's Tag holds its normal width.
    ''' Hiding sets the width to 0 instead of removing the column, so column indexes stay fixed. For
    ''' example, checking an item tagged 3 restores column 3 to the width stored in its Tag.
    ''' </summary>
    Private Sub mnuColumnVisibility(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                                                                                                mnuIdx.CheckStateChanged, _
                                                                                                mnuFreqGHz.CheckStateChanged, _
                                                                                                mnuMeasSensor.CheckStateChanged, mnuMeasValue.CheckStateChanged, _
                                                                                                mnuRefSensor.CheckStateChanged, mnuRefValue.CheckStateChanged, _
                                                                                                mnuDate.CheckStateChanged, mnuTime.CheckStateChanged, _
                                                                                                mnuCorrdB.CheckStateChanged, VSWRGainLossToolStripMenuItem.CheckStateChanged, _
                                                                                                ReturnLossToolStripMenuItem.CheckStateChanged, RhoToolStripMenuItem.CheckStateChanged

        Dim mnu As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim idxColumn As Int32
        tabScalarMeasurements.SelectedIndex = 0 'Ensures main screen shows. . . visible columns
        idxColumn = CLng(mnu.Tag)
        If mnu.Checked Then
            lvMeas.Columns(idxColumn).Width = CLng(lvMeas.Columns(idxColumn).Tag)
        Else
            lvMeas.Columns(idxColumn).Width = 0
        End If
        lvMeas.Refresh()
    End Sub

    ''' <summary>
    ''' Toolbar buttons reuse the keyboard path by building the matching KeyEventArgs. Keys.Control
    ''' + Keys.C gives key data whose Control flag is set.
    ''' </summary>
    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click
        Dim processKey As New KeyEventArgs(Keys.Control + Keys.C)
        tabScalarMeasurements.SelectedIndex = 0 'Ensures main screen shows. . . visible columns
        Call HandleShortCut(processKey)
    End Sub

    ''' <summary>
    ''' Saves by sending a synthesized Ctrl+S through HandleShortCut.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Dim processKey As New KeyEventArgs(Keys.Control + Keys.S)
        tabScalarMeasurements.SelectedIndex = 0 'Ensures main screen shows. . . visible columns
        Call HandleShortCut(processKey)
    End Sub

    ''' <summary>
    ''' Deletes by sending a synthesized Delete key through HandleShortCut.
    ''' </summary>
    Private Sub DeleteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripButton.Click
        Dim processKey As New KeyEventArgs(Keys.Delete)
        tabScalarMeasurements.SelectedIndex = 0 'Ensures main screen shows. . . visible columns
        Call HandleShortCut(processKey)
    End Sub

#End Region

#Region "Measurement View Events"

    ''' <summary>
    ''' Differs from CopyToolStripButton_Click only in the tab that is selected before the shortcut
    ''' is sent.
    ''' </summary>
    Private Sub tsBtnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnCopy.Click
        Dim processKey As New KeyEventArgs(Keys.Control + Keys.C)
        tabScalarMeasurements.SelectedIndex = 1 'Ensures CAL EXEC tab shows. . . where ALL data columns visible
        Call HandleShortCut(processKey)
    End Sub

    ''' <summary>
    ''' Remeasures one row. It requires that the form is not paused (it offers to resume through
    ''' cmdPause), that calibration data is loaded and that exactly one row is selected. The
    ''' frequency is read from that row, sent to the sensors, and the readings are requested with
    ''' the row marked for single-point remeasure.
    ''' </summary>
    Private Sub cmdRemeasPt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemeasPt.Click

        tabScalarMeasurements.SelectedIndex = 0 'Ensures main screen shows. . . visible columns

        If _blnPaused Then
            If MessageBox.Show("You are ""Paused"". Would you like to ""Resume"" so that Remeasure can continue?", "Remeasure", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                cmdPause.PerformClick()
            Else
                Exit Sub
            End If
        End If
        'See if a calibration list has been loaded
        If Me.singleSensorCal.Count = 0 Then
            MessageBox.Show("Remeasure requires a calibration list to be loaded.", "Remeasure", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim strFreqMeas_GHz As String
        Dim fFreqMeas_Hz As Double
        If lvMeas.SelectedIndices.Count = 1 Then

            'Get the frequency:
            strFreqMeas_GHz = lvMeas.SelectedItems(0).SubItems(1).Text
            ' Column 1 of the row holds the frequency in GHz, and it is shown in the prompt
            ' exactly as displayed.
            MessageBox.Show("Setup for measurement (install DUT)", "Remeasure", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            If MessageBox.Show("Set source frequency to " & strFreqMeas_GHz & " GHz", "Remeasure", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                MessageBox.Show("Remeasure procedure will exit.", "Remeasure", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                _blnAutoMeas = False
                Exit Sub
            Else
                ' The same GHz text is parsed and scaled by DBL_GIGA to give Hz for the sensors.
                fFreqMeas_Hz = CDbl(strFreqMeas_GHz) * DBL_GIGA 'convert to Hz for sensors

                If IsNothing(_refSnsr) = False Then
                    If TypeOf _refSnsr Is ISource Then DirectCast(_refSnsr, ISource).SetFrequency(fFreqMeas_Hz)
                End If

                If IsNothing(_measSnsr) = False Then
                    If TypeOf _measSnsr Is ISource Then DirectCast(_measSnsr, ISource).SetFrequency(fFreqMeas_Hz)
                End If

                'Initiate single point remeasure
                idxOfSinglePointREMEAS = lvMeas.SelectedItems(0).Index 'Row item to replace.
                ' Together with idxOfSinglePointREMEAS, this flag marks the coming readings as
                ' belonging to that one row.
                blnSinglePointREMEAS = True

                'Clean the data cache.. .
                candidateDataSet.RefValue = Nothing
                ' Both cached values are reset before any reading is requested, so the cache
                ' starts empty for this point.
                candidateDataSet.MeasValue = Nothing

                'Begin measurement!
                If IsNothing(_refSnsr) = False Then
                    If TypeOf _refSnsr Is ISource Then
                        ' Clearing _blnAutoMeas makes any later auto-measure tick do nothing. The
                        ' reference sensor is triggered before the measured sensor.
                        _blnAutoMeas = False
                        DirectCast(_refSnsr, ISource).MakeMeasurement()
                    End If
                End If

                If IsNothing(_measSnsr) = False Then
                    If TypeOf _measSnsr Is ISource Then
                        _blnAutoMeas = False
                        DirectCast(_measSnsr, ISource).MakeMeasurement()
                    End If
                End If
            End If


        Else
            MessageBox.Show("Select a single point to (re)measure and retry", "Remeasure", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' One-shot timer: its first tick only disables it.
    ''' </summary>
    Private Sub tmrClearingMeasurements_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClearingMeasurements.Tick
        tmrClearingMeasurements.Enabled = False
    End Sub

#End Region

#Region "Frequency List Events"

    ''' <summary>
    ''' Loads a frequency list from a file. Each numeric line is one GHz value, and lines that are
    ''' not numeric, such as headers or multi-value rows, are ignored. Values keep their file order
    ''' and are not sorted.
    ''' </summary>
    Private Sub cmdLoadFreqList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoadFreqList.Click

        tabScalarMeasurements.SelectedIndex = 2

        Me.dlgOpenFreqList.Filter = "Comma separated|*.csv|Tab separated|*.txt|Text|*.txt"
        If Me.dlgOpenFreqList.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Cleared only after the dialog returns OK, so cancelling keeps the previous list.
        Me.lstFreqList.Items.Clear()
        Dim strInput As String
        Dim strFileName As String

        strFileName = dlgOpenFreqList.FileName

        ' The second argument turns off encoding detection from a byte order mark.
        Using objReader As New StreamReader(strFileName, False)
            Do While Not objReader.EndOfStream
                strInput = objReader.ReadLine()
                If IsNumeric(strInput) Then
                    Dim dblFreqValue As Double
                    Dim strFreqValue As String = ""

                    dblFreqValue = CDbl(strInput)
                    ' Leading spaces in the format line values up by width: 2.5 becomes "
                    ' 2.500000" and 25 becomes "     25.000000".
                    If dblFreqValue < 10 Then 'second digit units
                        strFreqValue = dblFreqValue.ToString("      0.000000")
                    ElseIf dblFreqValue < 100 Then
                        strFreqValue = dblFreqValue.ToString("     0.000000")
                    Else
                        strFreqValue = dblFreqValue.ToString("    0.000000")
                    End If

                    ' Duplicates are compared as formatted strings, so 2.5 and 2.50 are treated as
                    ' the same point.
                    If Not (Me.lstFreqList.Items.Contains(strFreqValue)) Then
                        Me.lstFreqList.Items.Add(strFreqValue) 'add if not found
                    End If
                End If
            Loop
            Me.lblPtCnt.Text = NUM_POINTS & Me.lstFreqList.Items.Count 'Update frequency list count

            objReader.Close()

            Me.lblFreqListFileaName.Text = "Freq List: " & strFileName

        End Using

    End Sub

#End Region

#Region "Calibration Point Events"

    ''' <summary>
    ''' Ctrl+C copies the whole text box rather than the selection. Handled and SuppressKeyPress
    ''' stop the text box's own copy. Clipboard.SetText throws on an empty string.
    ''' </summary>
    Private Sub txtCalData_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCalData.KeyDown
        If e.Control AndAlso (e.KeyCode = Keys.C) Then
            Dim ln As StringBuilder
            ln = New StringBuilder

            e.Handled = True
            e.SuppressKeyPress = True

            With ln
                .Clear()
                .Append(Me.txtCalData.Text)
            End With

            Clipboard.Clear() 'Clear active clipboard
            Clipboard.SetText(ln.ToString())  'Add contents into clipboard

        End If
    End Sub

    ''' <summary>
    ''' Copies txtCalData, which holds HELP_CAL_DATA_NOT_SAVED when no calibration file name is
    ''' recorded.
    ''' </summary>
    Private Sub btnCopyFileAndPath_Click(sender As Object, e As EventArgs) Handles btnCopyCalDataFileAndPath.Click
        Dim ln As StringBuilder
        ln = New StringBuilder

        With ln
            .Clear()
            .Append(Me.txtCalData.Text)
        End With

        Clipboard.Clear()
        Clipboard.SetText(ln.ToString)
    End Sub

    ''' <summary>
    ''' Copies the label text including its "Freq List: " prefix.
    ''' </summary>
    Private Sub btnCopyFreqListPathAndFIle_Click(sender As Object, e As EventArgs) Handles btnCopyFreqListPathAndFIle.Click
        Dim ln As StringBuilder
        ln = New StringBuilder

        tabScalarMeasurements.SelectedIndex = 1

        With ln
            .Clear()
            .Append(Me.lblFreqListFileaName.Text)
        End With

        Clipboard.Clear() 'Clear active clipboard
        Clipboard.SetText(ln.ToString())  'Add contents into clipboard

    End Sub

#End Region

#Region "Cal Exec Events"

    ''' <summary>
    ''' Adds zero-correction calibration points from start to stop in steps of step. Values in GHz
    ''' are scaled by 1000000 to whole numbers so the loop steps exactly, with a resolution of 1e-6
    ''' GHz. For example, start 1, stop 2 and step 0.25 give counters 1000000 to 2000000 in steps of
    ''' 250000, which is five points.
    ''' </summary>
    Private Sub cmdAddCalibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddCalibration.Click

        Dim fFreqCalc As Double
        Dim fCorrCalc As Double
        tabScalarMeasurements.SelectedIndex = 1

        'Input check. . .
        If udCorrStartFreq.Value >= udCorrStopFreq.Value Then
            MessageBox.Show("Start frequency must be less than stop frequency", "Add Multiple Cal Points", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If udCorrStepFreq.Value >= (udCorrStopFreq.Value - udCorrStartFreq.Value) Then
            MessageBox.Show("Step frequency must be less than (stop-start)", "Add Multiple Cal Points", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim blnAlerts As Boolean = True

        Dim lngStartStep As Int64 = udCorrStartFreq.Value * 1000000
        Dim lngStopStep As Int64 = udCorrStopFreq.Value * 1000000
        Dim lngStepSize As Int64 = udCorrStepFreq.Value * 1000000

        For lngCntr As Int64 = lngStartStep To lngStopStep Step lngStepSize
            fFreqCalc = lngCntr / 1000000 * DBL_GIGA 'GHz
            fCorrCalc = 0.0#
            ' AddCalCorrPoint returns False for a duplicate point. Yes keeps the alerts, No
            ' silences them for the rest of the loop, and Cancel exits, keeping the points added
            ' so far but skipping the label and list updates below.
            If AddCalCorrPoint(fFreqCalc, fCorrCalc) = False Then
                If blnAlerts Then
                    Dim mResult As DialogResult = MessageBox.Show("Duplicate frequency point " & (lngCntr / 1000000) & " GHz skipped. Continue to show this message (Yes/No)?, Cancel to exit", "Add Multiple Cal Points", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Error)
                    If mResult = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    ElseIf mResult = Windows.Forms.DialogResult.No Then
                        blnAlerts = False
                    Else
                        blnAlerts = True
                    End If

                End If
            End If
        Next

        ' In VB a Nothing string compares equal to "", so an unset file name also takes this
        ' branch.
        If Me.strMostRecentCalDataFileName = "" Then
            'Default to out data is not saved to system
            txtCalData.Text = HELP_CAL_DATA_NOT_SAVED
        Else
            Me.SetCalDataFileNameInGUI()
        End If

        Me.CalCopy_FreqList_2_NewFreqList()
        Me.ClearAndRefrestCalibrationListView() 'Clear the list view and show bold type on successful save symbol
    End Sub

#End Region

#Region "Most Keyboard Short Cuts Handle Events"

    ''' <summary>
    ''' The form receives key presses here only when its KeyPreview is enabled; otherwise they go to
    ''' the focused control.
    ''' </summary>
    Private Sub frmMeasurementLogger_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        HandleShortCut(e)

    End Sub

#End Region

#Region " Enable/Disabled controls "


    ''' <summary>
    ''' Recomputed when focus leaves any of the three range controls. For example, start 1, stop 1.2
    ''' and step 0.5 gives 1 point because 1 + 0.5 &gt;= 1.2.
    ''' </summary>
    Private Sub CalcNumPointsLabel(ByVal sender As Object, ByVal e As System.EventArgs) Handles udStepFreq.Leave, udStartFreq.Leave, udStopFreq.Leave
        Dim lngNumPoints As Int64 = 0
        If udStartFreq.Value >= udStopFreq.Value Then
            lngNumPoints = 0
        ElseIf udStartFreq.Value < udStopFreq.Value And (udStartFreq.Value + udStepFreq.Value) >= udStopFreq.Value Then
            lngNumPoints = 1
        Else
            ' Fix drops the fraction. Example: start 1, stop 2, step 0.25 gives 4 + 1 = 5.
            lngNumPoints = CLng(Fix((udStopFreq.Value - udStartFreq.Value) / udStepFreq.Value)) + 1
        End If
        Me.lblStartStopStepPtCnt.Text = NUM_POINTS & lngNumPoints.ToString()
    End Sub

#End Region

#Region "Handle user input event"

    ''' <summary>
    ''' Records which tab page is shown in enumVisTab. Events whose sender is the TabControl itself
    ''' change nothing, and only the Enter events of the pages update the value.
    ''' </summary>
    Private Sub tabScalarMeasurements_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabScalarMeasurements.Click, _
                                                                                                                tabScalarMeasurements.Enter, _
                                                                                                                tabMeasurements.Enter, _
                                                                                                                tabCalibration.Enter, _
                                                                                                                tabFreqLists.Enter

        If TypeOf sender Is TabControl Then
        ElseIf TypeOf sender Is TabPage Then
            If sender Is Me.tabMeasurements Then
                enumVisTab = Visible_Tab.MEAS_EXEC
            ElseIf sender Is Me.tabCalibration Then
                enumVisTab = Visible_Tab.CAL_EXEC
            ElseIf sender Is Me.tabFreqLists Then
                enumVisTab = Visible_Tab.FREQ_LIST_EXEC
            End If
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Signature for handlers that receive a sensor, a frequency and a value.
    ''' </summary>
    Public Delegate Sub CorrectionDataEventHandler(ByVal snsr As IMeasSource, ByVal freq As Double, ByVal val As Double)

End Class

''' <summary>
''' Holds an enable flag and a list of calibration correction points.
''' </summary>
Public Structure CorrData
    Dim Enabled As Boolean
    Dim CorData As List(Of CalCorrPt)

    Public Function Correction_dB(ByVal f1 As Double, ByVal f2 As Double) As Double

    End Function

End Structure
