' Connects a logger window to a reference sensor and a measurement sensor, triggers measurements
' on them, and exports or edits the logged rows. AddRefSource and AddMeasSource store the sensors
' in _refSnsr and _measSnsr and route their readings to NewMeasData. For frmMain sources they also
' force single-trigger mode and re-run SetupFreqAndTriggerControls whenever the trigger mode
' changes. SetMeasType fixes _measType once, and the Shown handler reads that type and both sensor
' fields, so the type and sources are expected to be in place before the form is shown. The
' Measure button sets each sensor's frequency and triggers it, and keyboard shortcuts copy, save,
' select or delete list rows. Helpers copy calibration points between singleSensorCal,
' newsingleSensorCal and firstPassSingleSensorCal.
Partial Public Class frmMeasurementLogger
    Inherits System.Windows.Forms.Form
    Implements IMeasSink

    Public Sub AddRefSource(ByVal source As IMeasSource) Implements IMeasSink.AddRefSource
        If _refSnsr IsNot Nothing Then RemoveRefSource(_refSnsr)
        If (Not IsNothing(source)) Then
            ' The earlier source's handlers are detached first, so each reading is delivered
            ' once, and passing Nothing leaves no handlers attached.
            AddHandler source.NewMeasData, AddressOf NewMeasData
            _refSnsr = source
            ' Only a frmMain source is switched to single trigger and watched for trigger-mode
            ' changes; any other IMeasSource is attached for readings only.
            If (TypeOf (source) Is frmMain) Then
                Dim src As frmMain = CType(source, frmMain)
                If (TypeOf (src) Is ISource) Then
                    With CType(src, ISource)
                        .SetToSingleTrigger()
                        ' While this handler is attached, any change to the source's trigger mode
                        ' re-enables or disables the Measure, Set Freq and frequency controls.
                        AddHandler .TriggerModeChanged, AddressOf SetupFreqAndTriggerControls
                    End With
                End If
            End If
        Else
            _refSnsr = Nothing
        End If

        ' Runs on every call, including when source is Nothing, so replacing or removing the
        ' reference sensor always ends in ClearMeasurements.
        ClearMeasurements()
    End Sub

    ''' <summary>
    ''' Detaches only the event handlers and leaves _measSnsr as it is. RemoveHandler on a delegate
    ''' that was never attached does nothing, so a non-frmMain ISource is handled without error.
    ''' </summary>
    Public Sub RemoveMeasSource(ByVal source As IMeasSource) Implements IMeasSink.RemoveMeasSource
        RemoveHandler source.NewMeasData, AddressOf NewMeasData
        ' The TriggerModeChanged handler is detached from any ISource, not only from frmMain,
        ' which covers every case in which AddMeasSource could have attached it.
        If TypeOf source Is ISource Then RemoveHandler CType(source, ISource).TriggerModeChanged, AddressOf SetupFreqAndTriggerControls
    End Sub

    ''' <summary>
    ''' A closed logger leaves its sensors, so that their readings no longer drive its timers.
    ''' </summary>
    Private Sub frmMeasurementLogger_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        If _refSnsr IsNot Nothing Then RemoveRefSource(_refSnsr)
        If _measSnsr IsNot Nothing Then RemoveMeasSource(_measSnsr)
    End Sub

    Public Sub AddMeasSource(ByVal source As IMeasSource) Implements IMeasSink.AddMeasSource
        If _measSnsr IsNot Nothing Then RemoveMeasSource(_measSnsr)
        If (Not IsNothing(source)) Then
            ' The earlier source's handlers are detached first, so each reading is delivered
            ' once, and passing Nothing leaves no handlers attached.
            AddHandler source.NewMeasData, AddressOf NewMeasData
            _measSnsr = source
            ' Mirrors AddRefSource: only a frmMain source is forced to single trigger and
            ' subscribed for trigger-mode changes.
            If (TypeOf (source) Is frmMain) Then
                Dim src As frmMain = CType(source, frmMain)
                If (TypeOf (src) Is ISource) Then
                    With CType(src, ISource)
                        .SetToSingleTrigger()
                        AddHandler .TriggerModeChanged, AddressOf SetupFreqAndTriggerControls
                    End With
                End If
            End If
        Else
            _measSnsr = Nothing
        End If

        ' Called even when source is Nothing, so any change of the measurement sensor ends in
        ' ClearMeasurements.
        ClearMeasurements()
    End Sub

    ''' <summary>
    ''' Applies the column, caption and menu layout for the measurement type. The type can be set
    ''' only once.
    ''' </summary>
    Public Sub SetMeasType(ByVal newMeasType As MEASUREMENT_TYPE) Implements IMeasSink.SetMeasType
        ' Only the first call with _measType still NOT_SET takes effect. A later call re-applies
        ' the layout for the stored type. For example, SetMeasType(GAIN) followed by
        ' SetMeasType(VSWR) keeps GAIN.
        If (_measType = MEASUREMENT_TYPE.NOT_SET) Then
            _measType = newMeasType
        End If

        Select Case (_measType)
            Case MEASUREMENT_TYPE.GAIN
                ' Tag holds the caption prefix. The Shown handler appends the sensor serial
                ' numbers to it to build the window title.
                Me.Tag = "Gain : "
                Me.Text = "Gain : "
                lvMeas.Columns(2).Text = "Gain"
                VSWRGainLossToolStripMenuItem.Text = "Gain"
                ' A width of 0 hides columns 3 and 4 for gain and loss. The save and copy routines
                ' skip these two columns for every non-VSWR type.
                lvMeas.Columns(3).Width = 0
                lvMeas.Columns(4).Width = 0
                ReturnLossToolStripMenuItem.Visible = False
                RhoToolStripMenuItem.Visible = False
                chkAverageOfShortOpen.Enabled = False
            Case MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR
                Me.Tag = "Gain (one sensor) : "
                Me.Text = "Gain (one sensor) : "
                lvMeas.Columns(2).Text = "Gain"
                VSWRGainLossToolStripMenuItem.Text = "Gain"
                lvMeas.Columns(3).Width = 0
                lvMeas.Columns(4).Width = 0
                ReturnLossToolStripMenuItem.Visible = False
                RhoToolStripMenuItem.Visible = False
                chkAverageOfShortOpen.Enabled = False
            Case MEASUREMENT_TYPE.LOSS
                Me.Tag = "Loss : "
                Me.Text = "Loss : "
                lvMeas.Columns(2).Text = "Loss"
                VSWRGainLossToolStripMenuItem.Text = "Loss"
                lvMeas.Columns(3).Width = 0
                lvMeas.Columns(4).Width = 0
                ReturnLossToolStripMenuItem.Visible = False
                RhoToolStripMenuItem.Visible = False
                chkAverageOfShortOpen.Enabled = False
            Case MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR
                Me.Tag = "Loss (one sensor) : "
                Me.Text = "Loss (one sensor) : "
                lvMeas.Columns(2).Text = "Loss"
                VSWRGainLossToolStripMenuItem.Text = "Loss"
                lvMeas.Columns(3).Width = 0
                lvMeas.Columns(4).Width = 0
                ReturnLossToolStripMenuItem.Visible = False
                RhoToolStripMenuItem.Visible = False
                chkAverageOfShortOpen.Enabled = False
            Case MEASUREMENT_TYPE.VSWR
                Me.Tag = "VSWR : "
                Me.Text = "VSWR : "
                ' The VSWR types keep the default column layout and menus. Only dual-sensor VSWR
                ' turns off the short/open averaging option.
                chkAverageOfShortOpen.Enabled = False
            Case MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR
                Me.Tag = "VSWR (one sensor) : "
                Me.Text = "VSWR (one sensor) : "
            ' These types make no layout change here, so the designer defaults stay, and the Tag
            ' is not set.
            Case MEASUREMENT_TYPE.RETURN_LOSS
            Case MEASUREMENT_TYPE.RETURN_LOSS_SINGLE_SENSOR
            Case MEASUREMENT_TYPE.RHO_SINGLE_SENSOR
            Case Else
        End Select
    End Sub

    Public Function Sources() As Collection Implements IMeasSink.Sources
        Dim c As New Collection
        ' A missing reference sensor is left out, because reading SN on Nothing throws.
        ' Collection.Add also throws on a duplicate key, so two sensors with the same SN cannot
        ' both be returned.
        If (Not IsNothing(_refSnsr)) Then
            c.Add(Item:=_refSnsr, Key:=_refSnsr.SN)
        End If
        ' The measurement sensor is added without a Nothing check, so a measurement sensor must be
        ' set before calling this.
        c.Add(Item:=_measSnsr, Key:=_measSnsr.SN)
        Return c
    End Function

    ''' <summary>
    ''' Runs one manual measurement. It leaves pause mode if the user agrees, checks that a
    ''' calibration list exists, prompts for the DUT and the source frequency, tunes the sensors and
    ''' triggers them. The readings come back through NewMeasData.
    ''' </summary>
    Private Sub cmdMeas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMeas.Click
        tabScalarMeasurements.SelectedIndex = 0 ' measurements (1st page!)

        ' set up ( reference) datatset object - insure that it is a null dataset
        candidateDataSet.RefValue = Nothing
        ' Both values are reset before triggering, so the reading handler starts from an empty
        ' candidate pair for this measurement.
        candidateDataSet.MeasValue = Nothing

        ' check to see if we are operating in a "Pause" mode.
        Dim response As DialogResult
        If (_blnPaused) Then
            ' We are currently paused, measurements are disabled --- ask user if (s)he wants to enable
            ' measurements and continue this procedure
            response = MessageBox.Show("You are ""Paused"". Would you like to ""Resume"" so that Measure can continue?", "Measure", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If (response = Windows.Forms.DialogResult.Yes) Then
                ' Clicking Pause while paused runs cmdPause_Click, which sets _blnPaused to False
                ' before the procedure continues.
                cmdPause.PerformClick()
            Else
                Exit Sub
            End If
        End If

        ' If the calibration list is empty, inform the user and exit
        If (singleSensorCal.Count = 0) Then
            MessageBox.Show("Measure requires a calibration list to be loaded.", "Measure", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        MessageBox.Show("Setup for measurement (install DUT)", "Meas", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ' The prompt shows the spinner value formatted with FREQ_FORMAT, which is the same value
        ' later sent to the sensors after scaling by DBL_GIGA.
        Dim response2 As DialogResult = MessageBox.Show("Set source frequency to " & udFreqGHz.Value.ToString(FREQ_FORMAT) & " GHz", "Measure", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
        If (response2 = Windows.Forms.DialogResult.Cancel) Then
            MessageBox.Show("Measure procedure will exit.", "Auto-Measure", MessageBoxButtons.OK)
            _blnAutoMeas = False
            Exit Sub
        End If

        If (IsNothing(_refSnsr)) Then
            ' Only setup the frequency for the measurement object
            ' first quickly update freq settings so list (if swept) gets changed to cal settings list (back from meas list)
            CType(_measSnsr, ISource).GetFrequency()
            ' Converts the GHz spinner value by multiplying it by DBL_GIGA, the same scaling used
            ' by cmdSetFreq_Click.
            CType(_measSnsr, ISource).SetFrequency(udFreqGHz.Value * DBL_GIGA)
        Else
            ' first quickly update freq settings so list (if swept) gets changed to cal settings list (back from meas list)
            CType(_measSnsr, ISource).GetFrequency()
            ' The measurement sensor is read and tuned before the reference sensor, the same order
            ' as in the one-sensor branch.
            CType(_refSnsr, ISource).GetFrequency()
            ' for this measurement, set the frequency to the frequency specified by the uD control
            CType(_measSnsr, ISource).SetFrequency(udFreqGHz.Value * DBL_GIGA)
            CType(_refSnsr, ISource).SetFrequency(udFreqGHz.Value * DBL_GIGA)
        End If

        ' invoke the trigger and make a measurement
        ' measurement will be made and NewMeasData() will be called where data handling commences
        If (Not IsNothing(_refSnsr)) AndAlso TypeOf (_refSnsr) Is ISource Then
            ' _blnAutoMeas is cleared before each trigger, so the readings from this manual
            ' measurement are handled with automatic acquisition off.
            _blnAutoMeas = False   ' don't acquire data
            CType(_refSnsr, ISource).MakeMeasurement()
        End If
        If (Not IsNothing(_measSnsr)) AndAlso TypeOf (_measSnsr) Is ISource Then
            _blnAutoMeas = False   ' don't acquire data
            CType(_measSnsr, ISource).MakeMeasurement()
        End If
    End Sub

    ''' <summary>
    ''' Sends the spinner frequency to each sensor that is present and implements ISource. Unlike
    ''' cmdMeas_Click, it does not call GetFrequency first.
    ''' </summary>
    Private Sub cmdSetFreq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetFreq.Click
        If (Not IsNothing(_refSnsr)) AndAlso TypeOf (_refSnsr) Is ISource Then
            CType(_refSnsr, ISource).SetFrequency(udFreqGHz.Value * DBL_GIGA)
        End If
        If (Not IsNothing(_measSnsr)) AndAlso TypeOf (_measSnsr) Is ISource Then
            CType(_measSnsr, ISource).SetFrequency(udFreqGHz.Value * DBL_GIGA)
        End If
    End Sub

    ''' <summary>
    ''' Enables the Measure, Set Freq and frequency controls only when every sensor needed by the
    ''' current measurement type is in single-trigger mode. It runs from the Shown handler and on
    ''' each TriggerModeChanged event.
    ''' </summary>
    Private Sub SetupFreqAndTriggerControls()
        Dim refsrc As ISource = Nothing
        Dim meassrc As ISource = Nothing

        ' This test relies on the declaration order of MEASUREMENT_TYPE: every value from RHO to
        ' LOSS counts as dual sensor, and every value from RHO_SINGLE_SENSOR to LOSS_SINGLE_SENSOR
        ' counts as single sensor. Reordering the enum changes which sensors gate the controls.
        If ((_measType >= MEASUREMENT_TYPE.RHO) And (_measType <= MEASUREMENT_TYPE.LOSS)) Then ' any dual sensor measurement type
            ' For dual-sensor types both sensors must be ISource. If either one is missing, the
            ' controls keep their current state rather than being disabled.
            If (Not IsNothing(_refSnsr)) AndAlso TypeOf (_refSnsr) Is ISource Then
                refsrc = CType(_refSnsr, ISource)
            End If
            If (Not IsNothing(_measSnsr)) AndAlso TypeOf (_measSnsr) Is ISource Then
                meassrc = CType(_measSnsr, ISource)
            End If
            If (Not IsNothing(meassrc)) And (Not IsNothing(refsrc)) Then
                ' Both sensors must be in single trigger. For example, a reference sensor in
                ' continuous mode disables all three controls, even when the measurement sensor is
                ' in single trigger.
                If (meassrc.IsSingleTrigger() And refsrc.IsSingleTrigger()) Then
                    cmdMeas.Enabled = True
                    cmdSetFreq.Enabled = True
                    udFreqGHz.Enabled = True
                Else
                    cmdMeas.Enabled = False
                    cmdSetFreq.Enabled = False
                    udFreqGHz.Enabled = False
                End If
            End If
        ElseIf ((_measType >= MEASUREMENT_TYPE.RHO_SINGLE_SENSOR) And (_measType <= MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR)) _
            Then ' any single sensor measurement
            If (Not IsNothing(_measSnsr)) AndAlso TypeOf (_measSnsr) Is ISource Then
                meassrc = CType(_measSnsr, ISource)
            End If
            ' Single-sensor types ignore the reference sensor completely. Only the measurement
            ' sensor's trigger mode decides the control state.
            If (Not IsNothing(meassrc)) Then
                If (meassrc.IsSingleTrigger()) Then
                    cmdMeas.Enabled = True
                    cmdSetFreq.Enabled = True
                    udFreqGHz.Enabled = True
                Else
                    cmdMeas.Enabled = False
                    cmdSetFreq.Enabled = False
                    udFreqGHz.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Completes the setup after the form first appears. It positions the window, hides the default
    ''' columns, syncs the pause flag with the button, writes the sensor captions and status labels,
    ''' then sets the control state and clears the list.
    ''' </summary>
    Private Sub frmMeasurementLogger_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' set default for pulldown
        cboAutoMeasSource.SelectedIndex = 0

        Dim fmTemp As Form = CType(_measSnsr, Form)
        ' When the measurement sensor is a frmMain, the logger opens a quarter of that window's
        ' size inside its top-left corner. For example, a main window at (100, 200) sized 800×600
        ' puts the logger at (300, 350).
        If (TypeOf (fmTemp) Is frmMain) Then
            Dim fmMain As frmMain = CType(fmTemp, frmMain)
            _initLocation = New Drawing.Point(fmMain.Location.X + (fmMain.Width / 4), fmMain.Location.Y + (fmMain.Height / 4))
        End If

        ' set up column widths - these are the default settings
        lvMeas.Columns(10).Width = 0
        ' Columns 10 and 11 start hidden, but the save and copy routines still write them.
        lvMeas.Columns(11).Width = 0

        lvMeas.Refresh()

        Me.Location = _initLocation
        Me.Location = _initLocation
        ' _blnPaused is taken from the Pause button's caption, so the flag matches whatever state
        ' the button already shows.
        _blnPaused = (cmdPause.Text = RESUME_STRING)

        ' for scalar measurements, the source that was selected for measurement should control this form
        Select Case (_measType)
            Case MEASUREMENT_TYPE.VSWR
                Me.Text = Me.Tag.ToString() & " Reflected Sensor: " & _measSnsr.SN & "; Reference Sensor: " & _refSnsr.SN
                tsslMeasureSensor.Text = "Reflected Sensor: SN = " & _measSnsr.SN & ", Addr = " & _measSnsr.Addr
                tsslReferenceSensor.Text = "    Reference Sensor: SN = " & _refSnsr.SN & ", Addr = " & _refSnsr.Addr
            Case MEASUREMENT_TYPE.GAIN, MEASUREMENT_TYPE.LOSS
                Me.Text = Me.Tag.ToString() & " Through Sensor: " & _measSnsr.SN & "; Reference Sensor: " & _refSnsr.SN
                tsslMeasureSensor.Text = "Through Sensor: SN = " & _measSnsr.SN & ", Addr = " & _measSnsr.Addr
                tsslReferenceSensor.Text = "    Reference Sensor: SN = " & _refSnsr.SN & ", Addr = " & _refSnsr.Addr
            Case MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR
                Me.Text = Me.Tag.ToString() & " Reflected Sensor: " & _measSnsr.SN
                tsslMeasureSensor.Text = "Reflected Sensor: SN = " & _measSnsr.SN & ", Addr = " & _measSnsr.Addr
            Case MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR, MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR
                Me.Text = Me.Tag.ToString() & " Through Sensor: " & _measSnsr.SN
                tsslMeasureSensor.Text = "Through Sensor: SN = " & _measSnsr.SN & ", Addr = " & _measSnsr.Addr
        End Select

        ' The control state is set before ClearMeasurements, so it reflects the sensors' trigger
        ' modes as they are when the form opens.
        SetupFreqAndTriggerControls()
        ClearMeasurements()
    End Sub

    ''' <summary>
    ''' Writes the measurement list to a user-chosen file as a header line plus one line per row. It
    ''' uses the selected rows if there are any, otherwise all rows. The column set depends on the
    ''' measurement type.
    ''' </summary>
    Private Sub SaveDataToTextFile()
        Dim str As New Text.StringBuilder
        Dim separator As String = vbTab
        SaveFileDialogMeas.Filter = "Comma separated|*.csv|Tab separated|*.tab|Space separated|*.txt"

        If (SaveFileDialogMeas.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            ' FilterIndex is 1-based and follows the order of the Filter string: 1 gives comma, 2
            ' gives tab, 3 gives spaces. Any other value falls back to comma.
            Select Case SaveFileDialogMeas.FilterIndex
                Case 1
                    separator = ","
                Case 2
                    separator = vbTab
                Case 3
                    separator = "        "
                Case Else
                    separator = ","
            End Select

            str.Clear()
            ' VSWR types export all twelve columns. Other types leave out columns 3 and 4, the
            ' ones SetMeasType hides for gain and loss.
            If (_measType = MEASUREMENT_TYPE.VSWR) Or (_measType = MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR) Then
                str.AppendLine(lvMeas.Columns(0).Text & separator &
                                lvMeas.Columns(1).Text & separator &
                                lvMeas.Columns(2).Text & separator &
                                lvMeas.Columns(3).Text & separator &
                                "Rho" & separator &
                                lvMeas.Columns(5).Text & separator &
                                lvMeas.Columns(6).Text & separator &
                                lvMeas.Columns(7).Text & separator &
                                lvMeas.Columns(8).Text & separator &
                                lvMeas.Columns(9).Text & separator &
                                lvMeas.Columns(10).Text & separator &
                                lvMeas.Columns(11).Text & separator)
                ' With no rows selected, every row is exported. With any selection, only the
                ' selected rows are exported.
                If (lvMeas.SelectedItems.Count <= 0) Then
                    For Each lvItem As ListViewItem In lvMeas.Items
                        ' Each line, including the header, ends with a trailing separator after
                        ' its last field.
                        str.AppendLine(lvItem.SubItems(0).Text & separator &
                                       lvItem.SubItems(1).Text & separator &
                                       lvItem.SubItems(2).Text & separator &
                                       lvItem.SubItems(3).Text & separator &
                                       lvItem.SubItems(4).Text & separator &
                                       lvItem.SubItems(5).Text & separator &
                                       lvItem.SubItems(6).Text & separator &
                                       lvItem.SubItems(7).Text & separator &
                                       lvItem.SubItems(8).Text & separator &
                                       lvItem.SubItems(9).Text & separator &
                                       lvItem.SubItems(10).Text & separator &
                                       lvItem.SubItems(11).Text & separator)
                    Next
                Else
                    For Each lvItem As ListViewItem In lvMeas.SelectedItems
                        str.AppendLine(lvItem.SubItems(0).Text & separator &
                                       lvItem.SubItems(1).Text & separator &
                                       lvItem.SubItems(2).Text & separator &
                                       lvItem.SubItems(3).Text & separator &
                                       lvItem.SubItems(4).Text & separator &
                                       lvItem.SubItems(5).Text & separator &
                                       lvItem.SubItems(6).Text & separator &
                                       lvItem.SubItems(7).Text & separator &
                                       lvItem.SubItems(8).Text & separator &
                                       lvItem.SubItems(9).Text & separator &
                                       lvItem.SubItems(10).Text & separator &
                                       lvItem.SubItems(11).Text & separator)
                    Next
                End If
            Else
                str.AppendLine(lvMeas.Columns(0).Text & separator &
                                lvMeas.Columns(1).Text & separator &
                                lvMeas.Columns(2).Text & separator &
                                lvMeas.Columns(5).Text & separator &
                                lvMeas.Columns(6).Text & separator &
                                lvMeas.Columns(7).Text & separator &
                                lvMeas.Columns(8).Text & separator &
                                lvMeas.Columns(9).Text & separator &
                                lvMeas.Columns(10).Text & separator &
                                lvMeas.Columns(11).Text & separator)
                If (lvMeas.SelectedItems.Count <= 0) Then
                    For Each lvItem As ListViewItem In lvMeas.Items
                        str.AppendLine(lvItem.SubItems(0).Text & separator &
                                       lvItem.SubItems(1).Text & separator &
                                       lvItem.SubItems(2).Text & separator &
                                       lvItem.SubItems(5).Text & separator &
                                       lvItem.SubItems(6).Text & separator &
                                       lvItem.SubItems(7).Text & separator &
                                       lvItem.SubItems(8).Text & separator &
                                       lvItem.SubItems(9).Text & separator &
                                       lvItem.SubItems(10).Text & separator &
                                       lvItem.SubItems(11).Text & separator)
                    Next
                Else
                    For Each lvItem As ListViewItem In lvMeas.SelectedItems
                        str.AppendLine(lvItem.SubItems(0).Text & separator &
                                       lvItem.SubItems(1).Text & separator &
                                       lvItem.SubItems(2).Text & separator &
                                       lvItem.SubItems(5).Text & separator &
                                       lvItem.SubItems(6).Text & separator &
                                       lvItem.SubItems(7).Text & separator &
                                       lvItem.SubItems(8).Text & separator &
                                       lvItem.SubItems(9).Text & separator &
                                       lvItem.SubItems(10).Text & separator &
                                       lvItem.SubItems(11).Text & separator)
                    Next
                End If
            End If
            ' The False argument overwrites an existing file instead of appending. Using closes
            ' the writer even if the write throws.
            Using strm As New IO.StreamWriter(SaveFileDialogMeas.FileName, False)
                strm.Write(str.ToString)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Copies the first two calibration columns as tab-separated text, with a header line and then
    ''' every row, whatever the selection.
    ''' </summary>
    Private Sub CopyAllCalibrationListViewItemsToClipboard()
        Dim str As New Text.StringBuilder
        Dim separator As String = vbTab
        str.Clear()
        str.AppendLine(lvCal.Columns(0).Text & separator & lvCal.Columns(1).Text & separator)
        For Each lvItem As ListViewItem In lvCal.Items
            str.AppendLine(lvItem.SubItems(0).Text & separator & lvItem.SubItems(1).Text & separator)
        Next
        ' The builder always holds at least the header line and its newline, so SetText never
        ' receives an empty string, which it would reject.
        Clipboard.Clear()
        Clipboard.SetText(str.ToString)
    End Sub

    ''' <summary>
    ''' Works like CopyAllCalibrationListViewItemsToClipboard but includes a third column.
    ''' </summary>
    Private Sub CopyCalDataToClipboard()
        Dim str As New Text.StringBuilder
        Dim separator As String = vbTab
        str.Clear()
        str.AppendLine(lvCal.Columns(0).Text & separator & lvCal.Columns(1).Text & separator & lvCal.Columns(2).Text & separator)
        For Each lvItem As ListViewItem In lvCal.Items
            str.AppendLine(lvItem.SubItems(0).Text & separator & lvItem.SubItems(1).Text & separator & lvItem.SubItems(2).Text & separator)
        Next
        Clipboard.Clear()
        Clipboard.SetText(str.ToString)
    End Sub

    ''' <summary>
    ''' Builds the same rows as SaveDataToTextFile but always uses tabs and puts the text on the
    ''' clipboard.
    ''' </summary>
    Private Sub CopySelectedListViewItems()
        Dim str As New Text.StringBuilder
        Dim separator As String = vbTab
        str.Clear()
        If (_measType = MEASUREMENT_TYPE.VSWR) Or (_measType = MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR) Then
            str.AppendLine(lvMeas.Columns(0).Text & separator &
                            lvMeas.Columns(1).Text & separator &
                            lvMeas.Columns(2).Text & separator &
                            lvMeas.Columns(3).Text & separator &
                            lvMeas.Columns(4).Text & separator &
                            lvMeas.Columns(5).Text & separator &
                            lvMeas.Columns(6).Text & separator &
                            lvMeas.Columns(7).Text & separator &
                            lvMeas.Columns(8).Text & separator &
                            lvMeas.Columns(9).Text & separator &
                            lvMeas.Columns(10).Text & separator &
                            lvMeas.Columns(11).Text & separator)
            If (lvMeas.SelectedItems.Count <= 0) Then
                For Each lvItem As ListViewItem In lvMeas.Items
                    str.AppendLine(lvItem.SubItems(0).Text & separator &
                                   lvItem.SubItems(1).Text & separator &
                                   lvItem.SubItems(2).Text & separator &
                                   lvItem.SubItems(3).Text & separator &
                                   lvItem.SubItems(4).Text & separator &
                                   lvItem.SubItems(5).Text & separator &
                                   lvItem.SubItems(6).Text & separator &
                                   lvItem.SubItems(7).Text & separator &
                                   lvItem.SubItems(8).Text & separator &
                                   lvItem.SubItems(9).Text & separator &
                                   lvItem.SubItems(10).Text & separator &
                                   lvItem.SubItems(11).Text & separator)
                Next
            Else
                For Each lvItem As ListViewItem In lvMeas.SelectedItems
                    str.AppendLine(lvItem.SubItems(0).Text & separator &
                                   lvItem.SubItems(1).Text & separator &
                                   lvItem.SubItems(2).Text & separator &
                                   lvItem.SubItems(3).Text & separator &
                                   lvItem.SubItems(4).Text & separator &
                                   lvItem.SubItems(5).Text & separator &
                                   lvItem.SubItems(6).Text & separator &
                                   lvItem.SubItems(7).Text & separator &
                                   lvItem.SubItems(8).Text & separator &
                                   lvItem.SubItems(9).Text & separator &
                                   lvItem.SubItems(10).Text & separator &
                                   lvItem.SubItems(11).Text & separator)
                Next
            End If
        Else
            str.AppendLine(lvMeas.Columns(0).Text & separator &
                            lvMeas.Columns(1).Text & separator &
                            lvMeas.Columns(2).Text & separator &
                            lvMeas.Columns(5).Text & separator &
                            lvMeas.Columns(6).Text & separator &
                            lvMeas.Columns(7).Text & separator &
                            lvMeas.Columns(8).Text & separator &
                            lvMeas.Columns(9).Text & separator &
                            lvMeas.Columns(10).Text & separator &
                            lvMeas.Columns(11).Text & separator)
            If (lvMeas.SelectedItems.Count <= 0) Then
                For Each lvItem As ListViewItem In lvMeas.Items
                    str.AppendLine(lvItem.SubItems(0).Text & separator &
                                   lvItem.SubItems(1).Text & separator &
                                   lvItem.SubItems(2).Text & separator &
                                   lvItem.SubItems(5).Text & separator &
                                   lvItem.SubItems(6).Text & separator &
                                   lvItem.SubItems(7).Text & separator &
                                   lvItem.SubItems(8).Text & separator &
                                   lvItem.SubItems(9).Text & separator &
                                   lvItem.SubItems(10).Text & separator &
                                   lvItem.SubItems(11).Text & separator)
                Next
            Else
                For Each lvItem As ListViewItem In lvMeas.SelectedItems
                    str.AppendLine(lvItem.SubItems(0).Text & separator &
                                   lvItem.SubItems(1).Text & separator &
                                   lvItem.SubItems(2).Text & separator &
                                   lvItem.SubItems(5).Text & separator &
                                   lvItem.SubItems(6).Text & separator &
                                   lvItem.SubItems(7).Text & separator &
                                   lvItem.SubItems(8).Text & separator &
                                   lvItem.SubItems(9).Text & separator &
                                   lvItem.SubItems(10).Text & separator &
                                   lvItem.SubItems(11).Text & separator)
                Next
            End If
        End If
        Clipboard.Clear()
        Clipboard.SetText(str.ToString)
    End Sub

    ''' <summary>
    ''' Focus moves to lvMeas first, so the shortcuts that follow arrive through lvMeas.KeyUp.
    ''' BeginUpdate and EndUpdate hold back redrawing until all rows are selected.
    ''' </summary>
    Private Sub SelectAllListViewItems()
        lvMeas.Focus()
        lvMeas.BeginUpdate()
        For i As Integer = 0 To (lvMeas.Items.Count - 1)
            lvMeas.Items(i).Selected = True
        Next (i)
        lvMeas.EndUpdate()
    End Sub

    Private Sub DeleteSelectedListViewItems()
        Dim lvi As ListViewItem
        lvMeas.BeginUpdate()
        For Each lvi In lvMeas.SelectedItems
            lvMeas.Items.Remove(lvi)
        Next
        lvMeas.EndUpdate()
    End Sub

    ''' <summary>
    ''' Sends key presses to actions based on which tab is visible. Ctrl+A, Ctrl+S and Ctrl+C act
    ''' only when the visible list has rows. Delete removes selected rows, and Insert adds a
    ''' calibration point.
    ''' </summary>
    Private Sub HandleShortCut(ByVal e As KeyEventArgs)
        If e.Control Then
            If (tabCalibration.Visible = True) Then ' Cal tab is enabled
                If (lvCal.Items.Count > 0) Then
                    Select Case e.KeyCode
                        ' Ctrl+A on the calibration tab matches this case and does nothing.
                        Case Keys.A 'A Key
                        Case Keys.S 'S Key
                            cmdSaveCorrectionDataToFile.PerformClick()
                        Case Keys.C 'C Key
                            CopyAllCalibrationListViewItemsToClipboard()
                    End Select
                End If
            Else ' meas tab is being displayed
                If (lvMeas.Items.Count > 0) Then
                    Select Case e.KeyCode
                        Case Keys.A 'A Key
                            SelectAllListViewItems()
                        Case Keys.S 'S Key
                            SaveDataToTextFile()
                        Case Keys.C 'C Key
                            CopySelectedListViewItems()
                    End Select
                End If
            End If
        Else
            If (e.KeyCode = Keys.Delete) Then
                If (tabCalibration.Visible = True) Then
                    If (lvCal.SelectedItems.Count > 0) Then
                        DeleteSelectedRow(e)
                    End If
                Else
                    If (lvMeas.SelectedItems.Count > 0) Then
                        DeleteSelectedListViewItems()
                    End If
                End If
                ' Runs after either delete path, including on the calibration tab, so an empty
                ' measurement list always ends in ClearMeasurements.
                If (lvMeas.Items.Count = 0) Then
                    ClearMeasurements()
                End If
            ElseIf (e.KeyCode = Keys.Insert) And tabCalibration.Visible Then
                cmdCalibrationListInsert.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by the list, both buttons and the tab control, so shortcuts work no matter which of
    ''' them has focus. KeyUp is used so that the modifier state in e is read once the key
    ''' combination is complete.
    ''' </summary>
    Private Sub lv_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvMeas.KeyUp, cmdMeas.KeyUp, cmdSetFreq.KeyUp, tabScalarMeasurements.KeyUp ' KeyUp, => e.g. (CTRL+A)
        HandleShortCut(e)
    End Sub

    ''' <summary>
    ''' Toggles between pause and resume. It sets _blnPaused and the button caption, tooltip and
    ''' help label in step, and the Shown handler reads the caption back to restore the flag.
    ''' </summary>
    Private Sub cmdPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPause.Click

        tabScalarMeasurements.SelectedIndex = 0     ' measurements (1st page!)

        If (Not _blnPaused) Then
            _blnPaused = True
            cmdPause.Text = RESUME_STRING
            ToolTip1.SetToolTip(cmdPause, "Measurements are currently paused. Click ""Resume"" to resume logging.")
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_OFF
        Else
            _blnPaused = False
            cmdPause.Text = PAUSE_STRING
            ToolTip1.SetToolTip(cmdPause, "All measurements are being logged. Click pause to discontinue logging.")
            lblPauseResumeSupport.Text = HELP_RECORDING_MEAS_ON
        End If

        ' set the current selection represented by cmdPause
        Me.Select()
    End Sub
    ''' <summary>
    ''' Replaces the active calibration list with the pending one. Clearing first makes this a full
    ''' copy rather than a merge, and Add would throw on a key that is already present.
    ''' </summary>
    Private Sub CalCopy_NewFreqList_2_FreqList()
        singleSensorCal.Clear()
        For Each kvp As KeyValuePair(Of Double, Double) In newsingleSensorCal
            singleSensorCal.Add(kvp.Key, kvp.Value)
        Next kvp
    End Sub

    ''' <summary>
    ''' Copies the active calibration points into the pending list, replacing its earlier contents.
    ''' </summary>
    Private Sub CalCopy_FreqList_2_NewFreqList()
        newsingleSensorCal.Clear()
        For Each kvp As KeyValuePair(Of Double, Double) In singleSensorCal
            newsingleSensorCal.Add(kvp.Key, kvp.Value)
        Next kvp
    End Sub

    ''' <summary>
    ''' Saves the pending list as the first-pass list, replacing whatever the first-pass list held
    ''' before.
    ''' </summary>
    Private Sub CalCopy_NewFreqList_2_FirstPassFreqList()
        firstPassSingleSensorCal.Clear()
        For Each kvp As KeyValuePair(Of Double, Double) In newsingleSensorCal
            firstPassSingleSensorCal.Add(kvp.Key, kvp.Value)
        Next kvp
    End Sub
    ''' <summary>
    ''' Replaces the pending list with the entries of lst. Passing newsingleSensorCal itself leaves
    ''' it empty, since it is cleared before lst is read.
    ''' </summary>
    Private Sub Copy_ThisList_2_NewFreqList(ByVal lst As Generic.SortedList(Of Double, Double))
        newsingleSensorCal.Clear()
        For Each kvp As KeyValuePair(Of Double, Double) In lst
            newsingleSensorCal.Add(kvp.Key, kvp.Value)
        Next kvp
    End Sub
End Class
