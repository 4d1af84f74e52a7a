' Manages a table of frequency corrections: frequencies in Hz map to corrections in dB, which
' lvCal shows in GHz. The table can be loaded from or saved to delimited text and edited row by
' row. singleSensorCal is the active table and supplies the frequencies to step through.
' newsingleSensorCal is filled when a file is loaded and cleared when a calibration run starts.
' firstPassSingleSensorCal holds the short-termination pass when two-pass averaging is checked. A
' run is driven by tmrCalibrationMeasurements, whose tick handler stops the timer, prompts the
' user to set the source and triggers the sensors, and row indices in lvCal are expected to match
' indices in both tables.
Partial Public Class frmMeasurementLogger
  Inherits System.Windows.Forms.Form
  Implements IMeasSink
    'declarations for the backend connection
    'state variables

  Private Sub CalAverage_NewFreqList_And_FirstPassFreqList_to_NewFreqList()
    ' Averages the two passes in linear power rather than in dB: each correction becomes a power
    ' ratio via 10^(dB/10), the pair is averaged, and the mean is converted back with 10·log10.
    ' For example, 3 dB and 0 dB become 1.995 and 1.000, which average to 1.498, giving 1.754 dB
    ' rather than 1.5 dB.
    Dim tempFreq2Corr As New SortedList(Of Double, Double)
    Dim pow1 As Double
    Dim pow2 As Double
    Dim pow3 As Double
    Dim powOut3 As Double
    ' Every frequency in newsingleSensorCal is looked up by key in firstPassSingleSensorCal, so
    ' both passes are expected to hold the same frequencies; unequal counts stop here.
    If Me.newsingleSensorCal.Count <> Me.firstPassSingleSensorCal.Count Then
      Stop
    End If
    For Each Pair As KeyValuePair(Of Double, Double) In Me.newsingleSensorCal
      pow1 = 10 ^ (Pair.Value / 10)
      pow2 = 10 ^ (Me.firstPassSingleSensorCal(Pair.Key) / 10)

      pow3 = (pow1 + pow2) / 2

      powOut3 = 10 * Math.Log10(pow3)

      tempFreq2Corr.Add(Pair.Key, powOut3)

    Next
    ' The averaged table is handed to Copy_ThisList_2_NewFreqList; the timer handler then calls
    ' CalCopy_NewFreqList_2_FreqList and lists newsingleSensorCal.
    Me.Copy_ThisList_2_NewFreqList(tempFreq2Corr)
  End Sub

  Private Sub SetupCalListView()
    ' Trims the list view to two columns, frequency and correction, whose captions the save
    ' routine writes as the file header.
    If Me.lvCal.Columns.Count = 3 Then
      Me.lvCal.Columns.RemoveAt(0)
    End If
    ' Seeds seven default points from 10 to 16 GHz, each correction being the frequency in GHz
    ' plus 5 dB.
    Me.singleSensorCal.Add(16 * DBL_GIGA, 21.0)
    Me.singleSensorCal.Add(10 * DBL_GIGA, 15.0)
    Me.singleSensorCal.Add(12 * DBL_GIGA, 17.0)
    Me.singleSensorCal.Add(14 * DBL_GIGA, 19.0)
    Me.singleSensorCal.Add(11 * DBL_GIGA, 16.0)
    Me.singleSensorCal.Add(13 * DBL_GIGA, 18.0)
    Me.singleSensorCal.Add(15 * DBL_GIGA, 20.0)
  End Sub
  Private Sub ClearAndRefrestCalibrationListView()
    Dim I As ListViewItem
    ' Rebuilds every row from singleSensorCal in its own enumeration order, so row i of the list
    ' view shows entry i of the table; layout is suspended while rows are added.
    Me.lvCal.Items.Clear()
    Me.lvCal.SuspendLayout()
    For Each myPair As KeyValuePair(Of Double, Double) In Me.singleSensorCal
      ' Keys are held in Hz and displayed in GHz, so 1.2E10 Hz is shown as 12 in FREQ_FORMAT.
      I = New ListViewItem((myPair.Key / DBL_GIGA).ToString(FREQ_FORMAT))
      I.SubItems.Add(myPair.Value.ToString(POWER_FORMAT))
      Me.lvCal.Items.Add(I)
    Next
    Me.lvCal.ResumeLayout()
    Me.Refresh()
  End Sub
  Private Sub frmMeasurementLogger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Repeats the column trim when the form loads, so the list view has two columns even if
    ' SetupCalListView is never called.
    If Me.lvCal.Columns.Count = 3 Then
      Me.lvCal.Columns.RemoveAt(0)
    End If
  End Sub
  Private Sub LoadCalDataFromFile(ByVal strFile As String, ByVal delim As String)
    Dim line As String
    ' Lets exactly one non-numeric two-field line, such as a column header, pass without error.
    Dim blnCanBeHeader As Boolean = True
    Dim part() As String
    Using sr As New System.IO.StreamReader(strFile, False)

      While Not sr.EndOfStream
        line = sr.ReadLine()
        ' Blank lines are skipped, and delimited lines that split into anything other than two
        ' fields are ignored without notice.
        If line.Trim.Length > 0 Then
          If line.Contains(delim) Then
            part = line.Trim.Split(delim)
            If part.Length = 2 Then
              ' Both fields are strings converted to Double on Add; for example,
              ' "12000000000,17.5" gives a 12 GHz key with a 17.5 dB correction, so files are
              ' expected to hold frequencies in Hz, as the save routine writes them.
              If IsNumeric(part(0)) And IsNumeric(part(1)) Then
                Me.newsingleSensorCal.Add(part(0), part(1))
              Else
                If blnCanBeHeader Then
                  blnCanBeHeader = False ' the first time (but just the first time) can ignore this line of text
                Else
                  Stop
                End If
              End If
            End If
          Else
            ' A non-blank line without the delimiter aborts the whole load: rows read so far stay
            ' in newsingleSensorCal, but the active table and the list view are left as they were.
            If delim = "," Then
              MessageBox.Show("Text file was expected to be two columns of comma separated data. It does not appear to be properly formatted.", "Measurenent Correction Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf delim = vbTab Then
              MessageBox.Show("Text file was expected to be two columns of tab separated data. It does not appear to be properly formatted.", "Measurenent Correction Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
              MessageBox.Show("Text file was expected to be two columns of tab or comma separated data. It does not appear to be properly formatted.", "Measurenent Correction Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
          End If
        End If
      End While
    End Using
    ' Only a file read to its end reaches this point; the loaded rows are passed on through
    ' CalCopy_NewFreqList_2_FreqList, and the list view is rebuilt from singleSensorCal.
    Me.CalCopy_NewFreqList_2_FreqList()
    Me.ClearAndRefrestCalibrationListView()
  End Sub
  Private Sub SetCalDataFileNameInGUI()
    ' Shows the help prefix followed by the path of the last file loaded, or the first file saved.
    Me.txtCalData.Text = HELP_CAL_DATA & Me.strMostRecentCalDataFileName
  End Sub
  Private Sub cmdLoadCorrectionDataFromFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoadCorrectionDataFromFile.Click, OpenToolStripButton.Click
    Dim delim As String = ","
    Me.tabScalarMeasurements.SelectedIndex = 1
    Me.OpenFileDialogCal.Filter = "Comma separated|*.csv|Tab separated|*.txt"
    If Me.strMostRecentCalDataFileName = "" Then
    Else
      Me.OpenFileDialogCal.FileName = Me.strMostRecentCalDataFileName
    End If
    If Me.OpenFileDialogCal.ShowDialog() = Windows.Forms.DialogResult.OK Then
      ' newsingleSensorCal is emptied only after the dialog is confirmed, so cancelling keeps the
      ' earlier data.
      Me.newsingleSensorCal.Clear()
      Me.strMostRecentCalDataFileName = Me.OpenFileDialogCal.FileName
      ' Comma is the default; only a name ending in .txt switches to tab, matching the dialog's
      ' second filter.
      If Me.strMostRecentCalDataFileName.EndsWith(".txt") Then
        delim = vbTab
      End If
      LoadCalDataFromFile(Me.OpenFileDialogCal.FileName, delim)
      SetCalDataFileNameInGUI()
      ' Correction is switched on after any confirmed load, with a message only when it was off.
      If Me.chkEnableCalCorr.Checked = False Then
        MessageBox.Show("Calibration enabled", "Load Calibration Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.chkEnableCalCorr.Checked = True
      End If
    End If
  End Sub
  Private Sub cmdSaveCorrectionDataToFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSaveCorrectionDataToFile.Click, tsCmdSaveCalToFile.Click
    Dim sb As New System.Text.StringBuilder()
    Dim delim As String = ","
    Me.tabScalarMeasurements.SelectedIndex = 1
    Me.SaveFileDialogCal.Title = "Save Calibration Data"
    Me.SaveFileDialogCal.Filter = "Comma separated|*.csv"
    If Me.strMostRecentCalDataFileName = "" Then
    Else
      Me.SaveFileDialogCal.FileName = Me.strMostRecentCalDataFileName
    End If
    If Me.SaveFileDialogCal.ShowDialog() = Windows.Forms.DialogResult.OK Then
      sb.Clear()
      ' The header reuses the two column captions; the loader accepts them as its one allowed
      ' non-numeric line.
      sb.AppendLine(Me.lvCal.Columns(0).Text & delim & Me.lvCal.Columns(1).Text)
      For Each Pair As KeyValuePair(Of Double, Double) In Me.singleSensorCal
        ' Rows are written with frequency in Hz and no decimals, and correction with three
        ' decimals; for example, 12 GHz and 17.5 dB become "12000000000,17.500", which the loader
        ' reads back.
        sb.AppendLine(Pair.Key.ToString("F0") & delim & Pair.Value.ToString("F3"))
      Next
      Try
        Using sw As New System.IO.StreamWriter(Me.SaveFileDialogCal.FileName, False)
          sw.Write(sb.ToString)
          sw.Close()
          ' The remembered file name is set here only when none existed, so saving under a new
          ' name leaves the earlier name shown.
          If Me.strMostRecentCalDataFileName = "" Or Me.strMostRecentCalDataFileName = Nothing Then
            Me.strMostRecentCalDataFileName = Me.SaveFileDialogCal.FileName
          End If
        End Using
        SetCalDataFileNameInGUI()
      Catch ex As Exception
        ' Write failures are reported in a message box rather than propagated, and the file name
        ' label is then not updated.
        MessageBox.Show(ex.Message, "Save Calibration Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End If
  End Sub
  Private Function AddCalCorrPoint(ByVal freq As Double, ByVal corr As Double) As Boolean
    ' A duplicate frequency leaves both the table and the list view untouched and returns False,
    ' so the caller can warn.
    If Me.singleSensorCal.ContainsKey(freq) Then
      Return False
    Else
      'Need to insert the item for freq / cor
      Dim i As Integer
      Dim I1 As ListViewItem
      Me.singleSensorCal.Add(freq, corr)
      ' The new key's position in the table is used as the list view insert position, keeping row
      ' i aligned with entry i; DeleteSelectedRow and cmdCalSelected_Click rely on that alignment.
      i = Me.singleSensorCal.IndexOfKey(freq)
      I1 = New ListViewItem((freq / DBL_GIGA).ToString(FREQ_FORMAT))
      I1.SubItems.Add(corr.ToString(POWER_FORMAT))
      Me.lvCal.Items.Insert(i, I1)
      Return True
    End If
  End Function
  Private Sub cmdInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalibrationListInsert.Click
    Dim freq As Double
    Dim corr As Double
    Dim f As String
    Dim c As String
    Me.tabScalarMeasurements.SelectedIndex = 1
    ' lastFreq and beforeLastFreq remember the two most recent frequencies entered, with zero
    ' meaning none yet, so the first two prompts offer no default.
    If Me.lastFreq = 0 And Me.beforeLastFreq = 0 Then
      f = InputBox("Enter frequency in GHz", "Add Point")
      If IsNumeric(f) Then
        lastFreq = f.Trim * DBL_GIGA
      End If
    ElseIf Me.lastFreq <> 0 And Me.beforeLastFreq = 0 Then
      f = InputBox("Enter frequency in GHz", "Add Point")
      If IsNumeric(f) Then
        beforeLastFreq = lastFreq
        lastFreq = f.Trim * DBL_GIGA
      End If
    Else
      ' Once two entries are remembered, the default is one step beyond the larger of them: 10
      ' then 11 GHz suggests 12 GHz, and 11 then 10 GHz also suggests 12 GHz.
      Me.nextFreq = IIf(Me.lastFreq > Me.beforeLastFreq, _
                       2 * Me.lastFreq - Me.beforeLastFreq, _
                       2 * Me.beforeLastFreq - Me.lastFreq)
      f = InputBox("Enter frequency in GHz", "Add Point", (nextFreq / DBL_GIGA).ToString(FREQ_FORMAT))
      If IsNumeric(f) Then
        ' The history advances as soon as a numeric frequency is typed, before the correction is
        ' asked for or the point is accepted.
        beforeLastFreq = lastFreq
        lastFreq = f.Trim * DBL_GIGA
      End If
    End If
    If IsNumeric(f) Then
      c = InputBox("Enter correction in dB", "Add Point", "0.0")
      If IsNumeric(c) Then
        ' Both inputs are strings converted by late binding: "12" times DBL_GIGA gives the key in
        ' Hz, and the correction string becomes a Double.
        freq = (f.Trim * DBL_GIGA)
        corr = (c.Trim)
        If Me.AddCalCorrPoint(freq, corr) Then
          'All done if this point is to keep
        Else
          MessageBox.Show("Duplicate frequency point", "Add calibration point", MessageBoxButtons.OK, MessageBoxIcon.Error)
          Exit Sub
        End If
      End If
    End If
    ' The label warns that the table is unsaved while no file has been loaded or saved.
    If Me.strMostRecentCalDataFileName = "" Then
      Me.txtCalData.Text = HELP_CAL_DATA_NOT_SAVED
    Else
      SetCalDataFileNameInGUI()
    End If
    ' CalCopy_FreqList_2_NewFreqList is called even when no point was added, before the list view
    ' is rebuilt from the active table.
    Me.CalCopy_FreqList_2_NewFreqList()
    Me.ClearAndRefrestCalibrationListView()
  End Sub
  Private Sub DeleteSelectedRow(ByVal e As KeyEventArgs)
    Dim idxToRemove As Integer
    If e.KeyCode = Keys.Delete Then
      If lvCal.SelectedItems.Count > 0 Then
        ' Only the first selected row is removed, and at the same index from lvCal,
        ' singleSensorCal and newsingleSensorCal, so all three must hold matching entries at
        ' matching positions.
        idxToRemove = lvCal.SelectedIndices(0)
        lvCal.Items.RemoveAt(idxToRemove)
        singleSensorCal.RemoveAt(idxToRemove)
        newsingleSensorCal.RemoveAt(idxToRemove) ' IMPORTANT
      End If

      ' Selection moves to the row that took the deleted one's place, or to the new last row:
      ' deleting index 4 of 5 rows leaves 4 rows and selects index 3. With nothing selected, the
      ' index stays 0 and the first row is selected.
      If lvCal.Items.Count > 0 Then
        If idxToRemove > lvCal.Items.Count - 1 Then
          idxToRemove = idxToRemove - 1
        End If
        lvCal.Items(idxToRemove).Focused = True
        lvCal.Items(idxToRemove).Selected = True
      End If
    ElseIf e.KeyCode = Keys.Insert Then
      ' The Insert key reuses the insert button's prompt sequence.
      cmdCalibrationListInsert.PerformClick()
    End If
    If Me.strMostRecentCalDataFileName = "" Then
      Me.txtCalData.Text = HELP_CAL_DATA_NOT_SAVED
    Else
      SetCalDataFileNameInGUI()
    End If
  End Sub
  Private Sub lv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvCal.KeyDown
    'Deprecated
  End Sub
  Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click, tsCmdDelete.Click
    Me.tabScalarMeasurements.SelectedIndex = 1
    ' Simulates a Delete key press, then calls CalCopy_NewFreqList_2_FreqList once the row is gone
    ' from both tables.
    DeleteSelectedRow(New KeyEventArgs(Keys.Delete))
    Me.CalCopy_NewFreqList_2_FreqList()
  End Sub
  Private Sub cmdCalAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalAll.Click
    Me.tabScalarMeasurements.SelectedIndex = 1
    ' Starts a full sweep: collected results are discarded, but singleSensorCal is kept because
    ' its keys are the frequencies the timer steps through.
    Me.lvCal.Items.Clear()
    Me.newsingleSensorCal.Clear()
    Me.idxCalFreqList = 0
    Me.blnFirstPassComplete = False
    Me.blnCalSinglePoint = False
    Me.candidateCalDataSet.RefValue = Nothing
    Me.candidateCalDataSet.MeasValue = Nothing
    MessageBox.Show("Setup for calibration", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    If Me.chkAverageOfShortOpen.Checked Then
      MessageBox.Show("Starting first pass...install short", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End If
    ' Enabling the timer starts the sequence, and each tick disables it again before prompting.
    Me.tmrCalibrationMeasurements.Enabled = True
  End Sub
  Private Sub cmdCalSelected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalSelected.Click
    Me.tabScalarMeasurements.SelectedIndex = 1
    MessageBox.Show("Setup for calibration", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    If lvCal.SelectedIndices.Count > 0 Then
      ' Only the first selected row is recalibrated, and its index must still refer to the same
      ' entry in singleSensorCal when the timer reads the frequency.
      Me.idxOfSinglePointCal = lvCal.SelectedIndices(0)
      Me.blnCalSinglePoint = True ' When true, this is the current state
      ' Starting False makes the tick measure the point instead of finishing the run.
      Me.blnPointCalibrated = False 'Used to track if the calibration step has been completed for the selected point
      Me.blnFirstPassComplete = False
      Me.candidateCalDataSet.RefValue = Nothing
      Me.candidateCalDataSet.MeasValue = Nothing
      If Me.chkAverageOfShortOpen.Checked Then
        MessageBox.Show("Starting first pass...install short", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If
      Me.tmrCalibrationMeasurements.Enabled = True
    Else
      MessageBox.Show("Select a point to (re)measure and retry", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If

  End Sub

  Private Sub tmrCalibrationMeasurements_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCalibrationMeasurements.Tick
    ' The timer is stopped at once so no tick fires while dialogs are open; within this handler it
    ' is re-enabled only when a two-pass sweep moves to its second pass.
    Me.tmrCalibrationMeasurements.Enabled = False
    Dim freqToMeasure As Double

    ' A full sweep ends once the index passes the last key; with seven keys that is the tick that
    ' sees index 7, and an empty table ends on the first tick.
    If Me.idxCalFreqList >= singleSensorCal.Keys.Count Then
      'Done measuring
      If Me.chkAverageOfShortOpen.Checked Then
        If Me.blnFirstPassComplete = False Then
          Me.blnFirstPassComplete = True 'Change the state to the data collection phase
          ' At the end of the short pass its results are set aside as the first-pass table, and
          ' the same frequencies are swept again from index 0 with the open installed.
          Me.CalCopy_NewFreqList_2_FirstPassFreqList()
          Me.lvCal.Items.Clear()
          MessageBox.Show("Starting second pass...install open", "Create 2-Pass Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
          Me.newsingleSensorCal.Clear()
          Me.idxCalFreqList = 0
          Me.blnCalSinglePoint = False
          Me.candidateCalDataSet.RefValue = Nothing
          Me.candidateCalDataSet.MeasValue = Nothing
          Me.tmrCalibrationMeasurements.Enabled = True
          Exit Sub
        Else
          ' At the end of the open pass each frequency's two results are averaged in linear power,
          ' the first-pass table is discarded, and the result is listed.
          Me.CalAverage_NewFreqList_And_FirstPassFreqList_to_NewFreqList()

          Me.firstPassSingleSensorCal.Clear()
          Me.lvCal.Items.Clear()
          Me.CalCopy_NewFreqList_2_FreqList()
          Dim i As ListViewItem
          For Each Pair As KeyValuePair(Of Double, Double) In Me.newsingleSensorCal
            i = New ListViewItem((Pair.Key / DBL_GIGA).ToString(FREQ_FORMAT))
            i.SubItems.Add(Pair.Value.ToString(POWER_FORMAT))
            Me.lvCal.Items.Add(i)
          Next
        End If
      End If
      MessageBox.Show("Calibration complete", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Me.idxCalFreqList = 0

      ' Reached after single-pass sweeps and after averaging; correction is switched on only if
      ' the active table then holds points.
      Me.CalCopy_NewFreqList_2_FreqList()
      If Me.chkEnableCalCorr.Checked = False Then
        If singleSensorCal.Count > 0 Then
          MessageBox.Show("Calibration enabled", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
          Me.chkEnableCalCorr.Checked = True
        End If

      End If
      Exit Sub
    Else
      ' In single-point mode this flag marks that the selected point's measurement is finished;
      ' cmdCalSelected_Click starts it as False so the point is measured first.
      If Me.blnPointCalibrated Then ' Covers the case (first time) where the pass was never complete.
        ' For a two-pass single point after the short, the row that is still selected becomes the
        ' target again, and the flow falls through to measure it with the open installed.
        If Me.chkAverageOfShortOpen.Checked And Me.blnFirstPassComplete = False Then
          'Do not need to answer dialog for filling in the first pass
          Me.blnFirstPassComplete = True 'mark the first pass as complete
          Me.idxOfSinglePointCal = Me.lvCal.SelectedIndices(0)
          Me.blnCalSinglePoint = True
          Me.candidateCalDataSet.RefValue = Nothing
          Me.candidateCalDataSet.MeasValue = Nothing
          If Me.chkAverageOfShortOpen.Checked Then
            MessageBox.Show("Starting second pass...install open", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
          End If

        Else
          ' For a two-pass single point after the open, the mode flags and candidate values are
          ' reset, and correction is switched on without asking.
          If Me.chkAverageOfShortOpen.Checked And Me.blnFirstPassComplete = True Then
            Me.blnFirstPassComplete = False 'Reset for next time

            Me.blnCalSinglePoint = False
            Me.candidateCalDataSet.RefValue = Nothing
            Me.candidateCalDataSet.MeasValue = Nothing

            MessageBox.Show("Calibration complete", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.idxCalFreqList = 0
            Me.chkEnableCalCorr.Checked = True
            Me.idxCalFreqList = 0
            Me.CalCopy_NewFreqList_2_FreqList()
            Exit Sub
          ElseIf Not Me.chkAverageOfShortOpen.Checked Then
            Me.blnCalSinglePoint = False
            Me.blnPointCalibrated = False
            MessageBox.Show("Calibration complete", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.idxCalFreqList = 0
            Me.CalCopy_NewFreqList_2_FreqList()
            If Me.chkEnableCalCorr.Checked Then
              ' already done
            Else
              If MessageBox.Show("Enable calibration for future measurements?", "Create Cal Data", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.chkEnableCalCorr.Checked = True
              End If
            End If
            Exit Sub
          End If
        End If
      End If
    End If
    ' Single-point runs measure the selected row's frequency on every tick, while sweeps use the
    ' running index.
    If Me.blnCalSinglePoint Then
      ' Holds a frequency in Hz taken from the sorted key list.
      freqToMeasure = Me.singleSensorCal.Keys(Me.idxOfSinglePointCal)
    Else
      freqToMeasure = Me.singleSensorCal.Keys(Me.idxCalFreqList)
    End If
    ' Cancelling abandons the run: CalCopy_FreqList_2_NewFreqList is called, the list view is
    ' rebuilt from the active table, and the timer stays stopped.
    If MessageBox.Show("Set source frequency to " & (freqToMeasure / DBL_GIGA).ToString(FREQ_FORMAT) & " GHz", "Create Cal Data", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
      MessageBox.Show("Calibration procedure will exit. The new calibration data will be lost.", "Create Cal Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Me.CalCopy_FreqList_2_NewFreqList()
      Me.ClearAndRefrestCalibrationListView()
      Exit Sub
    Else
      ' Only sensors that implement ISource are tuned or triggered; a missing sensor, or one of
      ' another type, is skipped without error.
      If IsNothing(Me._refSnsr) = False AndAlso TypeOf (_refSnsr) Is ISource Then
        CType(Me._refSnsr, ISource).SetFrequency(freqToMeasure)
      End If
      If IsNothing(Me._measSnsr) = False AndAlso TypeOf (_measSnsr) Is ISource Then
        CType(Me._measSnsr, ISource).SetFrequency(freqToMeasure)
      End If
      'Set the frequencies of the backend
      If Me._measType >= MEASUREMENT_TYPE.MEAS_DB Then
        If IsNothing(Me._measSnsr) = False AndAlso TypeOf (_measSnsr) Is ISource Then
          CType(Me._measSnsr, ISource).MakeMeasurement()
        End If
        If Me.strMostRecentCalDataFileName = "" Then
          Me.txtCalData.Text = HELP_CAL_DATA_NOT_SAVED
        Else
          SetCalDataFileNameInGUI()
        End If
      Else
        If IsNothing(Me._refSnsr) = False AndAlso TypeOf (_refSnsr) Is ISource Then
          CType(Me._refSnsr, ISource).MakeMeasurement()
        End If
        If IsNothing(Me._measSnsr) = False AndAlso TypeOf (_measSnsr) Is ISource Then
          CType(Me._measSnsr, ISource).MakeMeasurement()
        End If
        If Me.strMostRecentCalDataFileName = "" Then
          Me.txtCalData.Text = HELP_CAL_DATA_NOT_SAVED
        Else
          SetCalDataFileNameInGUI()
        End If
      End If

    End If
    ' Sweeps advance to the next key after triggering, so completion happens on the tick that
    ' finds the index past the end.
    If Me.blnCalSinglePoint = False Then
      Me.idxCalFreqList += 1
    End If

  End Sub
  Private Sub cmdAutoMeas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAutoMeas.Click
    Me.tabScalarMeasurements.SelectedIndex = 0 '0 meas, 1 cal data; Note it should occur, when the lb is paused, that any new points are not appended to the list
    ' A paused logger is resumed through the pause button's own handler; otherwise the start is
    ' abandoned.
    If Me._blnPaused Then
      If MessageBox.Show("You are ""Paused"". Would you like to ""Resume"" so that Auto-Measure can continue?", "Auto-Measure", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
        cmdPause.PerformClick()
      Else
        Exit Sub
      End If
    End If
    ' An empty correction table blocks the start.
    If Me.singleSensorCal.Count = 0 Then
      MessageBox.Show("Auto-measure requires a calibration list to be loaded.", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If
    ' Yes clears existing measurements, No keeps them, and Cancel abandons the start.
    If Me.lvMeas.Items.Count > 0 Then
      Dim dlgclear As DialogResult
      dlgclear = MessageBox.Show("Clear measurement list before starting Auto-Measure process?", "Auto-Measure", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
      If dlgclear = Windows.Forms.DialogResult.Yes Then
        ClearMeasurements()
      ElseIf dlgclear = Windows.Forms.DialogResult.Cancel Then
        Exit Sub
      End If
    End If
    MessageBox.Show("Setup for measurement (install DUT)", "Auto-Measure", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    ' Candidate values and the frequency index are reset before tmrAutoMeasurements starts with
    ' _blnAutoMeas set.
    Me.candidateDataSet.RefValue = Nothing
    Me.candidateDataSet.MeasValue = Nothing

    Me.idxMeasFreqList = 0
    Me._blnAutoMeas = True
    Me.tmrAutoMeasurements.Enabled = True
  End Sub
End Class
