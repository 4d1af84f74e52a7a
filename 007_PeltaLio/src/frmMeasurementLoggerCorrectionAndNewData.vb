' Handles each sensor reading reported to the logger form, either building a calibration table or
' adding a calibration-corrected row to the measurement log. On the calibration tab, NewMeasData
' stores raw single-sensor readings, or measured-minus-reference pairs, in newsingleSensorCal and
' mirrors them in lvCal. Otherwise it pairs readings as needed and corrects them against
' singleSensorCal through the CalCor functions, which interpolate a correction in linear power and
' convert the result to rho, VSWR, return loss, gain or loss. Finished rows are queued in _buff,
' keyed by their index text, and tmrBuff_Tick later moves them into lvMeas in one batch. Intake is
' governed by shared flags and timers: nothing is taken while tmrClearingMeasurements is enabled,
' and logging stops while _blnPaused is set.
Option Explicit On
Option Infer Off

Partial Public Class frmMeasurementLogger
    Inherits Form
    Implements IMeasSink

    'INITIAL CAL SCREEN Measurement Tabular Control


    Private Const POWER_FORMAT As String = "##0.0000" ' format for power

    ''' <summary>
    ''' Bounds are inclusive. When both sensors are set, the frequency must lie inside both ranges:
    ''' with a reference range of 0.01 to 18 and a measurement range of 0.05 to 26.5, 10 passes but
    ''' 20 fails on the reference check. When either sensor is unset, only the measurement sensor's
    ''' range is tested.
    ''' </summary>
    Friend Function FreqGHzIsOk(ByVal FreqGHz As Double) As Boolean
        Dim src As ISource

        If Not IsNothing(_refSnsr) And Not IsNothing(_measSnsr) Then
            src = _refSnsr
            If FreqGHz > src.MaxFreqGHz Then Return False
            If FreqGHz < src.MinFreqGHz Then Return False

            src = _measSnsr
            If FreqGHz > src.MaxFreqGHz Then Return False
            If FreqGHz < src.MinFreqGHz Then Return False
        Else
            src = _measSnsr
            If FreqGHz > src.MaxFreqGHz Then Return False
            If FreqGHz < src.MinFreqGHz Then Return False
        End If
        Return True
    End Function
    '*** BEG - Added to TREAT AS IMEASSINK Interface ***

#Region " TREAT AS IMEASSINK Interface "
    Private Sub ClearMeasurements()
        ' While this timer is enabled, NewMeasData drops every reading, so no new rows can arrive
        ' while the log is being reset.
        tmrClearingMeasurements.Enabled = True
        ' The buffer is emptied along with the list, so a pending tmrBuff tick cannot bring old
        ' rows back.
        _buff.Clear()
        lvMeas.Items.Clear()
        _cntr = 0 ' zero the line item counter for the new log file
    End Sub

    ''' <summary>
    ''' The property is untyped, so any value is accepted and stored as is in _initLocation.
    ''' </summary>
    Friend WriteOnly Property InitialLocation()
        Set(ByVal Value)
            _initLocation = Value
        End Set
    End Property


    Public Function IsRefSensor(ByVal snsr As PeltaLio.IMeasSource) As Boolean

        Dim isRef As Boolean
        ' Serial numbers are compared after trimming and upper-casing, so " ab12 " matches "AB12".
        isRef = snsr.SN.Trim.ToUpper = _refSnsr.SN.Trim.ToUpper

        ' The flag is always True, so whether the trace appears depends only on Debug.WriteLine,
        ' which writes only in a build with DEBUG defined.
        Dim dbgBln As Boolean = True
        If dbgBln Then Debug.WriteLine("OF_WHEN_FUNCTION_CALLED = IsRefSensor(snsr your calling function)" & _
                                         "  " & "RETURNS " & isRef & "  " & "snsr.SN = " & snsr.SN.Trim.ToUpper & "  " & "_refSnsr.SN = " & _refSnsr.SN.Trim.ToUpper)


        Return isRef
    End Function

    Public Function IsMeasSensor(ByVal snsr As PeltaLio.IMeasSource) As Boolean


        Dim isMeas As Boolean
        ' Uses the same trimmed, case-insensitive serial comparison as IsRefSensor, but against
        ' _measSnsr.
        isMeas = snsr.SN.Trim.ToUpper = _measSnsr.SN.Trim.ToUpper

        Dim dbgBln As Boolean = True
        If dbgBln Then Debug.WriteLine("OF_WHEN_FUNCTION_CALLED = IsMeasSensor(snsr your calling function)" & _
                                        "  " & "RETURNS " & isMeas & "  " & "snsr.SN = " & snsr.SN.Trim.ToUpper & "  " & "_measSnsr.SN = " & _measSnsr.SN.Trim.ToUpper)



        Return isMeas
    End Function


    ''' <summary>
    ''' Converts a dB ratio to a linear amplitude ratio: -20 gives 10^(-1) = 0.1, and 0 gives 1.
    ''' </summary>
    Public Function dB2Rho(ByVal db) As Double
        Return CDbl(10 ^ (db / 20))
    End Function


#Region " CALIBRATION CORRECTION OF INTEREST "

    ' Implements Linear Interpolation as described in SiNETCalData.txt
    Public Function Interpolation_Extrapolation_dBm(ByVal x_Hz As Double, ByVal x0_Hz As Double, ByVal y0_dBm As Double, _
                                                    ByVal x1_Hz As Double, ByVal y1_dBm As Double) As Double


        'Watt-metric Portion of Interpolation/Extrapolation
        Dim y0_watts As Double
        Dim y1_watts As Double
        Dim m As Double
        Dim b As Double
        Dim y_watts As Double
        ' Both end points are turned into linear power, a straight line is fitted between them,
        ' and the value at x_Hz is turned back into dB. For example, (1e9 Hz, 0 dB) and (2e9 Hz,
        ' 10 dB) become 1 and 10, so m = 9e-9 and b = -8. At 1.5e9 Hz this gives 5.5, or 7.40 dB.
        y0_watts = 10 ^ (y0_dBm / 10)
        y1_watts = 10 ^ (y1_dBm / 10)
        ' If x0_Hz equals x1_Hz, this division by zero gives Infinity or NaN, and that value
        ' carries into the result.
        m = (y1_watts - y0_watts) / (x1_Hz - x0_Hz)
        b = y0_watts - m * x0_Hz
        ' Outside the two points the line is extrapolated. If it falls to zero or below,
        ' Math.Log10 returns -Infinity or NaN.
        y_watts = m * x_Hz + b

        'Convert back to DBM
        Return 10 * Math.Log10(y_watts)
    End Function


    ''' <summary>
    ''' Subtracts a frequency-dependent correction from a single dB reading and converts the result
    ''' to the requested measurement type. The correction used is returned through corr_dB. For
    ''' example, val = -12 with a correction of 2 gives -14 dB: return loss 14, rho 10^(-0.7) =
    ''' 0.1995, VSWR 1.1995 / 0.8005 = 1.498.
    ''' </summary>
    Public Function CalCor_Value_1_Sensor(ByVal freq As Double, ByVal val As Double, ByRef corr_dB As Double, Optional ByVal lclMeasType As MEASUREMENT_TYPE = MEASUREMENT_TYPE.NOT_SET) As Double
        'Select Case measurement type of interest
        If lclMeasType = MEASUREMENT_TYPE.NOT_SET Then lclMeasType = _measType

        'correctionAlgorithmCode goes here
        Dim interpolated_extrapolated_dB As Double
        Dim freqLow As Double
        Dim correctionLow As Double
        Dim freqHigh As Double
        Dim correctionHigh As Double

        ' With an empty table the dB value stays 0 and corr_dB is not touched, so RHO returns 1
        ' and VSWR divides 2 by 0.
        If singleSensorCal.Count > 0 Then
            ' A single calibration point is used as a flat correction at every frequency.
            If singleSensorCal.Count = 1 Then
                corr_dB = singleSensorCal.Values(0)
                interpolated_extrapolated_dB = val - corr_dB
            ElseIf singleSensorCal.Count = 2 Or freq < singleSensorCal.Keys.Item(0) Then
                ' Used when the table has exactly two points, or when freq is below the first key.
                ' It extrapolates downward from the first two points, treating Keys(0) as the
                ' lowest frequency.
                freqLow = singleSensorCal.Keys(0)
                freqHigh = singleSensorCal.Keys(1)
                correctionLow = singleSensorCal(freqLow)
                correctionHigh = singleSensorCal(freqHigh)
                corr_dB = Me.Interpolation_Extrapolation_dBm(freq, freqLow, correctionLow, _
                                                             freqHigh, correctionHigh)
                interpolated_extrapolated_dB = val - corr_dB
            ElseIf freq > singleSensorCal.Keys(singleSensorCal.Keys.Count - 1) Then
                ' Above the last key, the line through the two highest points is extrapolated
                ' upward.
                Dim n As Integer = singleSensorCal.Keys.Count
                freqLow = singleSensorCal.Keys(n - 2)
                freqHigh = singleSensorCal.Keys(n - 1)
                correctionLow = singleSensorCal(freqLow)
                correctionHigh = singleSensorCal(freqHigh)
                corr_dB = Me.Interpolation_Extrapolation_dBm(freq, freqLow, correctionLow, _
                                                             freqHigh, correctionHigh)
                interpolated_extrapolated_dB = val - corr_dB

            ElseIf singleSensorCal.Keys.Count >= 3 Then
                ' Finds the first pair of adjacent keys that bracket freq, ends included. An exact
                ' hit on a shared key therefore uses the lower interval.
                Dim n As Integer
                For n = 0 To singleSensorCal.Keys.Count - 2
                    If freq >= singleSensorCal.Keys(n) And freq <= singleSensorCal.Keys(n + 1) Then
                        freqLow = singleSensorCal.Keys(n)
                        freqHigh = singleSensorCal.Keys(n + 1)
                        correctionLow = singleSensorCal(freqLow)
                        correctionHigh = singleSensorCal(freqHigh)
                        corr_dB = Me.Interpolation_Extrapolation_dBm(freq, freqLow, correctionLow, _
                                                                     freqHigh, correctionHigh)
                        interpolated_extrapolated_dB = val - corr_dB
                        Exit For
                    End If
                Next
            End If
        End If

        ' The enum ranges tested elsewhere pair each two-sensor type with its single-sensor twin,
        ' and both members of a pair are converted alike. Any other type breaks into the debugger
        ' and returns the Double default of 0.
        Select Case lclMeasType
            Case MEASUREMENT_TYPE.RHO, MEASUREMENT_TYPE.RHO_SINGLE_SENSOR
                CalCor_Value_1_Sensor = dB2Rho(interpolated_extrapolated_dB)
            Case MEASUREMENT_TYPE.VSWR, MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR
                CalCor_Value_1_Sensor = (1 + dB2Rho(interpolated_extrapolated_dB)) / (1 - dB2Rho(interpolated_extrapolated_dB))
            Case MEASUREMENT_TYPE.RETURN_LOSS, MEASUREMENT_TYPE.RETURN_LOSS_SINGLE_SENSOR
                CalCor_Value_1_Sensor = -interpolated_extrapolated_dB
            Case MEASUREMENT_TYPE.GAIN, MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR
                CalCor_Value_1_Sensor = interpolated_extrapolated_dB
            Case MEASUREMENT_TYPE.LOSS, MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR
                CalCor_Value_1_Sensor = -interpolated_extrapolated_dB
            Case Else
                Debugger.Break()
        End Select

    End Function

    ''' <summary>
    ''' Uses the same correction lookup as CalCor_Value_1_Sensor, but works on the difference of a
    ''' measured and a reference reading and adds the correction instead of subtracting it. For
    ''' example, valMeas = -10, valRef = -3 and corr = 1 give -6 dB before conversion.
    ''' </summary>
    Public Function CalCor_Value_2_Sensor(ByVal freq As Double, ByVal valMeas As Double, ByVal valRef As Double, ByRef corr_dB As Double, Optional ByVal lclMeasType As MEASUREMENT_TYPE = MEASUREMENT_TYPE.NOT_SET) As Double

        If lclMeasType = MEASUREMENT_TYPE.NOT_SET Then lclMeasType = _measType

        Dim interpolated_extrapolated_dB As Double
        Dim freqLow As Double
        Dim correctionLow As Double
        Dim freqHigh As Double
        Dim correctionHigh As Double

        ' The branch order matches the single-sensor version: one point, first two points, last
        ' two points, then a bracket search.
        If singleSensorCal.Count > 0 Then

            If singleSensorCal.Count = 1 Then
                corr_dB = singleSensorCal.Values(0)
                interpolated_extrapolated_dB = valMeas - valRef + corr_dB
            ElseIf singleSensorCal.Count = 2 Or freq < singleSensorCal.Keys.Item(0) Then
                freqLow = singleSensorCal.Keys(0)
                freqHigh = singleSensorCal.Keys(1)
                correctionLow = singleSensorCal(freqLow)
                correctionHigh = singleSensorCal(freqHigh)
                corr_dB = Interpolation_Extrapolation_dBm(freq, freqLow, correctionLow, _
                                                          freqHigh, correctionHigh)
                interpolated_extrapolated_dB = valMeas - valRef + corr_dB

            ElseIf freq > singleSensorCal.Keys(singleSensorCal.Keys.Count - 1) Then
                Dim n As Integer = singleSensorCal.Keys.Count
                freqLow = singleSensorCal.Keys(n - 2)
                freqHigh = singleSensorCal.Keys(n - 1)
                correctionLow = singleSensorCal(freqLow)
                correctionHigh = singleSensorCal(freqHigh)
                corr_dB = Interpolation_Extrapolation_dBm(freq, freqLow, correctionLow, _
                                                          freqHigh, correctionHigh)
                interpolated_extrapolated_dB = valMeas - valRef + corr_dB

            ElseIf singleSensorCal.Keys.Count >= 3 Then
                Dim n As Integer
                For n = 0 To singleSensorCal.Keys.Count - 2
                    If freq >= singleSensorCal.Keys(n) And freq <= singleSensorCal.Keys(n + 1) Then
                        freqLow = singleSensorCal.Keys(n)
                        freqHigh = singleSensorCal.Keys(n + 1)
                        correctionLow = singleSensorCal(freqLow)
                        correctionHigh = singleSensorCal(freqHigh)
                        corr_dB = Interpolation_Extrapolation_dBm(freq, freqLow, correctionLow, _
                                                                  freqHigh, correctionHigh)
                        interpolated_extrapolated_dB = valMeas - valRef + corr_dB
                        Exit For
                    End If
                Next
            End If

        End If

        ' Conversions are identical to CalCor_Value_1_Sensor, so both functions return their
        ' results in the same units.
        Select Case lclMeasType
            Case MEASUREMENT_TYPE.RHO, MEASUREMENT_TYPE.RHO_SINGLE_SENSOR
                CalCor_Value_2_Sensor = dB2Rho(interpolated_extrapolated_dB)
            Case MEASUREMENT_TYPE.VSWR, MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR
                CalCor_Value_2_Sensor = (1 + dB2Rho(interpolated_extrapolated_dB)) / (1 - dB2Rho(interpolated_extrapolated_dB))
            Case MEASUREMENT_TYPE.RETURN_LOSS, MEASUREMENT_TYPE.RETURN_LOSS_SINGLE_SENSOR
                CalCor_Value_2_Sensor = -interpolated_extrapolated_dB
            Case MEASUREMENT_TYPE.GAIN, MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR
                CalCor_Value_2_Sensor = interpolated_extrapolated_dB
            Case MEASUREMENT_TYPE.LOSS, MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR
                CalCor_Value_2_Sensor = -interpolated_extrapolated_dB
            Case Else
                Debugger.Break()
        End Select

    End Function

    ''' <summary>
    ''' Converts a dB value with no calibration table. Rho and VSWR match the CalCor conversions,
    ''' but the signs for gain and loss are the reverse: gain is negated and loss is returned as
    ''' given.
    ''' </summary>
    Public Function Reffed_ConvertedValue(ByVal val_dB As Double, Optional ByVal lclMeasType As MEASUREMENT_TYPE = MEASUREMENT_TYPE.NOT_SET) As Double
        'Select Case measurement type of interest
        If lclMeasType = MEASUREMENT_TYPE.NOT_SET Then lclMeasType = _measType

        ' Any type outside the listed pairs breaks into the debugger and returns 0.
        Select Case lclMeasType
            Case MEASUREMENT_TYPE.RHO, MEASUREMENT_TYPE.RHO_SINGLE_SENSOR
                Return dB2Rho(val_dB)
            Case MEASUREMENT_TYPE.VSWR, MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR
                Return (1 + dB2Rho(val_dB)) / (1 - dB2Rho(val_dB))
            Case MEASUREMENT_TYPE.RETURN_LOSS, MEASUREMENT_TYPE.RETURN_LOSS_SINGLE_SENSOR
                Return -val_dB
            Case MEASUREMENT_TYPE.GAIN, MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR
                Return -val_dB
            Case MEASUREMENT_TYPE.LOSS, MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR
                Return val_dB
            Case Else
                Debugger.Break()
        End Select

    End Function

#End Region

    ''' <summary>
    ''' A pair is complete only when both readings have been set. Values cleared to Nothing count as
    ''' missing.
    ''' </summary>
    Public Function CandidateDataIsComplete(ByVal measDataSet As CandidateMeastData) As Boolean
        CandidateDataIsComplete = (Not IsNothing(measDataSet.MeasValue)) And _
                                  (Not IsNothing(measDataSet.RefValue))
    End Function

    ''' <summary>
    ''' Returns a pair with both readings cleared, so CandidateDataIsComplete is False until both
    ''' sensors have reported.
    ''' </summary>
    Public Function InitializedCandidateDataStruct() As CandidateMeastData
        Dim lclMeasData As New CandidateMeastData
        With lclMeasData
            .RefValue = Nothing
            .MeasValue = Nothing
        End With
        InitializedCandidateDataStruct = lclMeasData
    End Function

    ''' <summary>
    ''' Called for every reading from either sensor. The calibration tab takes priority:
    ''' single-sensor types always stop there, and two-sensor types stop only once a pair is stored.
    ''' A two-sensor reading that is still unpaired falls through to the logging section below, as
    ''' does any other measurement type.
    ''' </summary>
    Friend Sub NewMeasData(ByVal snsr As IMeasSource, ByVal freq As Double, ByVal val As Double)
        ' if not paused - tag, timestamp and save to the buffer as a line item
        Dim itm As System.Windows.Forms.ListViewItem
        ' The time is captured once, so the date and time columns of a row agree even when
        ' building the row takes measurable time.
        Dim localTimeCopy As Date = Now
        If Not tmrClearingMeasurements.Enabled Then
            If enumVisTab = Visible_Tab.CAL_EXEC Then
                ' Relies on the enum order placing every single-sensor type between
                ' VSWR_SINGLE_SENSOR and LOSS_SINGLE_SENSOR.
                If _measType >= MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR And _measType <= MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR Then
                    Dim newSingleListItem As New ListViewItem
                    'variable for indexing cal point...
                    Dim calPtIdx As Integer
                    ' Single-point mode re-measures one frequency that is already in the table.
                    ' Both the table value and its lvCal row are overwritten in place, then the
                    ' flag is cleared so the next reading adds points again.
                    If blnCalSinglePoint Then
                        Try
                            ' A frequency not yet in the table is ignored here, and
                            ' blnCalSinglePoint stays set.
                            If Me.newsingleSensorCal.ContainsKey(freq) Then
                                calPtIdx = Me.newsingleSensorCal.IndexOfKey(freq)
                                ' The key's position in newsingleSensorCal is used as the lvCal
                                ' row index. This assumes row i of lvCal shows key i of the table.
                                If chkAverageOfShortOpen.Checked = False Then
                                    Me.newsingleSensorCal(freq) = val
                                    newSingleListItem = New ListViewItem((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                                    newSingleListItem.SubItems.Add(val.ToString(POWER_FORMAT))
                                    Me.lvCal.Items.Item(calPtIdx) = newSingleListItem
                                    newSingleListItem.Selected = True
                                    blnCalSinglePoint = False
                                    blnPointCalibrated = True
                                    tmrCalibrationMeasurements.Enabled = True
                                Else
                                    'compute average....
                                    If Not blnFirstPassComplete Then
                                        ' On the first pass the reading simply replaces the stored
                                        ' value. A later pass averages it with that value.
                                        Me.newsingleSensorCal(freq) = val
                                        newSingleListItem = New ListViewItem((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                                        newSingleListItem.SubItems.Add(val.ToString(POWER_FORMAT))
                                        Me.lvCal.Items.Item(calPtIdx) = newSingleListItem
                                        newSingleListItem.Selected = True
                                        blnCalSinglePoint = False
                                        blnPointCalibrated = True
                                        tmrCalibrationMeasurements.Enabled = True
                                    Else

                                        ' The two readings are averaged as linear power, not as
                                        ' dB. For example, 0 dB and 3 dB become 1 and 1.995, which
                                        ' average to 1.498, or 1.754 dB.
                                        Dim val1, val2, valLin1, valLin2, averageValLin, average_dB As Double
                                        val1 = Me.newsingleSensorCal.Item(freq)
                                        val2 = val
                                        valLin1 = 10 ^ (val1 / 10)
                                        valLin2 = 10 ^ (val2 / 10)
                                        averageValLin = (valLin1 + valLin2) / 2
                                        average_dB = 10 * Math.Log10(averageValLin)
                                        Me.newsingleSensorCal(freq) = average_dB
                                        newSingleListItem = New ListViewItem((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                                        newSingleListItem.SubItems.Add(average_dB.ToString(POWER_FORMAT))
                                        Me.lvCal.Items.Item(calPtIdx) = newSingleListItem
                                        newSingleListItem.Selected = True

                                        blnCalSinglePoint = False
                                        blnPointCalibrated = True
                                        tmrCalibrationMeasurements.Enabled = True
                                    End If
                                End If
                            End If

                        Catch ex As Exception

                        End Try
                    Else
                        Try
                            ' A frequency already in the table makes Add throw. The empty Catch
                            ' swallows the exception, so no row is added and the timer is not
                            ' re-armed.
                            newsingleSensorCal.Add(freq, val)
                            newSingleListItem = New ListViewItem((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                            newSingleListItem.SubItems.Add(val.ToString(POWER_FORMAT))
                            lvCal.Items.Add(newSingleListItem)
                            tmrCalibrationMeasurements.Enabled = True
                        Catch ex As Exception

                        End Try
                    End If
                    Exit Sub
                ElseIf _measType > MEASUREMENT_TYPE.NOT_SET And _measType <= MEASUREMENT_TYPE.LOSS Then
                    ' Each sensor overwrites only its own half of the pair, so the latest reading
                    ' from each sensor is what gets paired.
                    If IsRefSensor(snsr) Then
                        Me.candidateCalDataSet.RefValue = val
                    ElseIf IsMeasSensor(snsr) Then
                        Me.candidateCalDataSet.MeasValue = val
                    Else
                        Exit Sub
                    End If

                    If Me.CandidateDataIsComplete(Me.candidateCalDataSet) Then
                        Dim singleCalListItem As New ListViewItem
                        Dim val2add As Double

                        ' The stored calibration value is measured minus reference, in dB.
                        val2add = Me.candidateCalDataSet.MeasValue - Me.candidateCalDataSet.RefValue
                        If blnCalSinglePoint Then
                            Try
                                ' As in the single-sensor path, an unknown frequency leaves the
                                ' pair and the flags untouched.
                                If newsingleSensorCal.ContainsKey(freq) Then
                                    Dim singleCalPtIdx As Integer
                                    singleCalPtIdx = Me.newsingleSensorCal.IndexOfKey(freq)
                                    Me.newsingleSensorCal(freq) = val2add
                                    singleCalListItem = New ListViewItem((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                                    singleCalListItem.SubItems.Add(val2add.ToString(POWER_FORMAT))
                                    Me.lvCal.Items.Item(singleCalPtIdx) = singleCalListItem
                                    singleCalListItem.Selected = True
                                    blnCalSinglePoint = False
                                    blnPointCalibrated = True
                                    Me.candidateCalDataSet.RefValue = Nothing
                                    Me.candidateCalDataSet.MeasValue = Nothing
                                    tmrCalibrationMeasurements.Enabled = True
                                End If
                            Catch ex As Exception

                            End Try
                        Else
                            Try
                                ' The pair is cleared only after a successful Add. After a
                                ' duplicate-key failure, the pair keeps its values.
                                Me.newsingleSensorCal.Add(freq, val2add)
                                singleCalListItem = New ListViewItem((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                                singleCalListItem.SubItems.Add(val2add.ToString(POWER_FORMAT))
                                Me.lvCal.Items.Add(singleCalListItem)
                                Me.candidateCalDataSet.RefValue = Nothing
                                Me.candidateCalDataSet.MeasValue = Nothing
                                tmrCalibrationMeasurements.Enabled = True
                            Catch ex As Exception
                            End Try
                        End If
                        Exit Sub
                    Else
                        'do nothing for now
                    End If
                End If
            End If
            ' Logging only runs when not paused. On the calibration tab it is reached only when no
            ' calibration value was stored above.
            If Not _blnPaused Then
                If _measType >= MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR And _measType <= MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR Then
                    ' In single-sensor mode, readings from the reference sensor or any other
                    ' source are dropped.
                    If IsMeasSensor(snsr) Then ' only do something if the data is from the respeved source
                        ' A re-measure replaces an existing log row. The new row keeps the old
                        ' index, idxOfSinglePointREMEAS + 1, and _cntr is not advanced.
                        If blnSinglePointREMEAS Then
                            blnSinglePointREMEAS = False

                            itm = New ListViewItem((Me.idxOfSinglePointREMEAS + 1).ToString(INDEX_FMT))

                            itm.SubItems.Add((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                            ' Receives the correction through ByRef. It stays 0 when correction is
                            ' off, and otherwise holds the value from the last CalCor call.
                            Dim clCorr_dB As Double
                            ' The three CalCor calls repeat the same lookup. Only the output
                            ' conversion differs between them.
                            If chkEnableCalCorr.Checked Then
                                If Me._measType = MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR Then
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR).ToString("F3"))  'VSWR
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.RETURN_LOSS_SINGLE_SENSOR).ToString("F3"))    'Return Loss
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.RHO_SINGLE_SENSOR).ToString("F3"))     'Rho
                                ElseIf Me._measType = MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR Then
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR).ToString("F3"))    'Gain
                                    itm.SubItems.Add("")
                                    itm.SubItems.Add("")
                                ElseIf Me._measType = MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR Then
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR).ToString("F3"))     'Loss
                                    itm.SubItems.Add("")
                                    itm.SubItems.Add("")
                                End If
                            Else
                                ' Blank result cells keep the later columns in place: serial, raw
                                ' value, two reference columns, correction, date and time.
                                itm.SubItems.AddRange({"", "", ""})
                            End If
                            itm.SubItems.Add(_measSnsr.SN.Trim.ToUpper)
                            itm.SubItems.Add(val.ToString("F3"))
                            ' The two reference columns are filled with dashes, since only one
                            ' sensor takes part.
                            itm.SubItems.Add("-")
                            itm.SubItems.Add("-")

                            itm.SubItems.Add(clCorr_dB.ToString("F3"))

                            'timestamp items
                            itm.SubItems.Add(localTimeCopy.ToShortDateString)
                            ' The time format adds milliseconds as three digits, for example
                            ' 14:05:09.042.
                            itm.SubItems.Add(localTimeCopy.ToString("H:mm:ss") & "." & localTimeCopy.Millisecond.ToString("D3"))


                            ' Collection.Add throws on a duplicate key, so a row with the same
                            ' index that is still in the buffer is removed first.
                            If _buff.Contains((Me.idxOfSinglePointREMEAS + 1).ToString(INDEX_FMT)) Then
                                _buff.Remove((Me.idxOfSinglePointREMEAS + 1).ToString(INDEX_FMT))
                            End If

                            ' Removes whichever lvMeas row is selected, which requires one to be
                            ' selected. The replacement row is appended at the end of the list by
                            ' tmrBuff_Tick, not put back in the old position.
                            Me.lvMeas.Items.RemoveAt(Me.lvMeas.SelectedIndices(0))


                            _buff.Add(itm, itm.Text)

                            ' Re-armed only after a row has been queued, so a dropped reading does
                            ' not re-arm this timer.
                            tmrAutoMeasurements.Enabled = True ' All single Point Auto measurments, white tabbed or CT2 TAB 
                        Else

                            ' The counter gives each new row a unique index, which is also its key
                            ' in _buff. ClearMeasurements resets it to 0.
                            _cntr += 1

                            ' first tag it and track the line item
                            itm = New ListViewItem(_cntr.ToString(INDEX_FMT))

                            ' location and cable loss related items
                            'add the frequency
                            itm.SubItems.Add((freq / DBL_GIGA).ToString(FREQ_FORMAT))

                            Dim clCorr_dB As Double
                            If chkEnableCalCorr.Checked Then
                                If Me._measType = MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR Then
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR).ToString("F3"))  'VSWR
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.RETURN_LOSS_SINGLE_SENSOR).ToString("F3"))    'Return Loss
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.RHO_SINGLE_SENSOR).ToString("F3"))     'Rho
                                ElseIf Me._measType = MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR Then
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR).ToString("F3"))    'Gain
                                    itm.SubItems.Add("")
                                    itm.SubItems.Add("")
                                ElseIf Me._measType = MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR Then
                                    itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val, clCorr_dB, MEASUREMENT_TYPE.LOSS_SINGLE_SENSOR).ToString("F3"))     'Loss
                                    itm.SubItems.Add("")
                                    itm.SubItems.Add("")
                                End If
                            Else
                                itm.SubItems.AddRange({"", "", ""})
                            End If
                            itm.SubItems.Add(_measSnsr.SN.Trim.ToUpper)
                            itm.SubItems.Add(val.ToString("F3"))
                            itm.SubItems.Add("-")
                            itm.SubItems.Add("-")

                            itm.SubItems.Add(clCorr_dB.ToString("F3"))

                            'timestamp items
                            itm.SubItems.Add(localTimeCopy.ToShortDateString)
                            itm.SubItems.Add(localTimeCopy.ToString("H:mm:ss") & "." & localTimeCopy.Millisecond.ToString("D3"))

                            ' The row is only queued here. It reaches lvMeas on the next tmrBuff
                            ' tick.
                            _buff.Add(itm, itm.Text)

                            tmrAutoMeasurements.Enabled = True ' All single Point Auto measurments, white tabbed or CT2 TAB 
                        End If
                    End If
                ElseIf _measType > MEASUREMENT_TYPE.NOT_SET And _measType < MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR Then

                    ' Two-sensor logging uses candidateDataSet, which is separate from
                    ' candidateCalDataSet used on the calibration tab.
                    If IsRefSensor(snsr) Then
                        Me.candidateDataSet.RefValue = val
                    ElseIf IsMeasSensor(snsr) Then
                        Me.candidateDataSet.MeasValue = val
                    Else
                        Exit Sub
                    End If

                    ' Nothing is logged until both halves of the pair are present.
                    If Me.CandidateDataIsComplete(Me.candidateDataSet) Then
                        ' The measured and reference readings are subtracted in dB, and the
                        ' difference is corrected as if it were a single reading.
                        Dim val2use As Double = Me.candidateDataSet.MeasValue.Value - Me.candidateDataSet.RefValue.Value

                        If blnSinglePointREMEAS Then
                            blnSinglePointREMEAS = False

                            itm = New ListViewItem((Me.idxOfSinglePointREMEAS + 1).ToString(INDEX_FMT))

                            itm.SubItems.Add((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                            Dim clCorr_dB As Double
                            ' Correction is applied here whatever the state of chkEnableCalCorr.
                            If Me._measType = MEASUREMENT_TYPE.VSWR Then
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.VSWR).ToString("F3"))  'VSWR
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.RETURN_LOSS).ToString("F3"))    'Return Loss
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.RHO).ToString("F3"))     'Rho
                            ElseIf Me._measType = MEASUREMENT_TYPE.GAIN Then
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.GAIN).ToString("F3"))    'Gain
                                itm.SubItems.Add("")
                                itm.SubItems.Add("")
                            ElseIf Me._measType = MEASUREMENT_TYPE.LOSS Then
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.LOSS).ToString("F3"))     'Loss
                                itm.SubItems.Add("")
                                itm.SubItems.Add("")
                            End If

                            ' Both sensors' serial numbers and raw readings are logged, so the
                            ' difference can be traced back to the two inputs.
                            itm.SubItems.Add(Me._measSnsr.SN.Trim.ToUpper)
                            itm.SubItems.Add(Me.candidateDataSet.MeasValue.Value.ToString("F3"))
                            itm.SubItems.Add(Me._refSnsr.SN.Trim.ToUpper)
                            itm.SubItems.Add(Me.candidateDataSet.RefValue.Value.ToString("F3"))

                            itm.SubItems.Add(clCorr_dB.ToString("F3"))

                            'timestamp items
                            itm.SubItems.Add(localTimeCopy.ToShortDateString)
                            itm.SubItems.Add(localTimeCopy.ToString("H:mm:ss") & "." & localTimeCopy.Millisecond.ToString("D3"))

                            If _buff.Contains((Me.idxOfSinglePointREMEAS + 1).ToString(INDEX_FMT)) Then
                                _buff.Remove((Me.idxOfSinglePointREMEAS + 1).ToString(INDEX_FMT))
                            End If

                            ' As in the single-sensor re-measure, the selected row is removed and
                            ' its replacement is appended by tmrBuff_Tick.
                            Me.lvMeas.Items.RemoveAt(Me.lvMeas.SelectedIndices(0))

                            _buff.Add(itm, itm.Text)

                            tmrAutoMeasurements.Enabled = True ' All single Point Auto measurments, white tabbed or CT2 TAB 
                        Else

                            _cntr += 1

                            ' first tag it and track the line item
                            itm = New ListViewItem(_cntr.ToString(INDEX_FMT))

                            ' location and cable loss related items
                            'add the frequency
                            itm.SubItems.Add((freq / DBL_GIGA).ToString(FREQ_FORMAT))
                            Dim clCorr_dB As Double
                            If Me._measType = MEASUREMENT_TYPE.VSWR Then
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.VSWR).ToString("F3"))  'VSWR
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.RETURN_LOSS).ToString("F3"))    'Return Loss
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.RHO).ToString("F3"))     'Rho
                            ElseIf Me._measType = MEASUREMENT_TYPE.GAIN Then
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.GAIN).ToString("F3"))    'Gain
                                itm.SubItems.Add("")
                                itm.SubItems.Add("")
                            ElseIf Me._measType = MEASUREMENT_TYPE.LOSS Then
                                itm.SubItems.Add(CalCor_Value_1_Sensor(freq, val2use, clCorr_dB, MEASUREMENT_TYPE.LOSS).ToString("F3"))     'Loss
                                itm.SubItems.Add("")
                                itm.SubItems.Add("")
                            End If

                            itm.SubItems.Add(Me._measSnsr.SN.Trim.ToUpper)
                            itm.SubItems.Add(Me.candidateDataSet.MeasValue.Value.ToString("F3"))
                            itm.SubItems.Add(Me._refSnsr.SN.Trim.ToUpper)
                            itm.SubItems.Add(Me.candidateDataSet.RefValue.Value.ToString("F3"))

                            itm.SubItems.Add(clCorr_dB.ToString("F3"))

                            'timestamp items
                            itm.SubItems.Add(localTimeCopy.ToShortDateString)
                            itm.SubItems.Add(localTimeCopy.ToString("H:mm:ss") & "." & localTimeCopy.Millisecond.ToString("D3"))

                            _buff.Add(itm, itm.Text)

                            ' Clearing the pair makes the next row wait for a fresh reading from
                            ' each sensor.
                            Me.candidateDataSet.RefValue = Nothing
                            Me.candidateDataSet.MeasValue = Nothing
                            tmrAutoMeasurements.Enabled = True ' All single Point Auto measurments, white tabbed or CT2 TAB (in development)
                        End If
                    End If
                End If
            End If ' Not _blnPaused

        End If
    End Sub

    ''' <summary>
    ''' Moves every queued row into lvMeas in one batch on each tick, so bursts of readings redraw
    ''' the list once per tick rather than once per reading.
    ''' </summary>
    Private Sub tmrBuff_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrBuff.Tick
        ' avoid reentry when processing this timer's event (normal approach for boomer timer programming)
        tmrBuff.Enabled = False

        ' EnsureVisible is reached only after at least one row has been added, so Count - 1 is a
        ' valid index.
        If _buff.Count > 0 Then
            ' temporarily disable listview refreshing while we add
            Me.lvMeas.BeginUpdate()

            For Each itm As ListViewItem In _buff
                ' The buffered rows themselves are added (the buffer is cleared below): under Mono a
                ' clone's values are laid out on the first row, not on their own.
                lvMeas.Items.Add(itm)
            Next itm ' item in the buffer

            ' clear the buffer (fresh start for next timed dataset)
            _buff.Clear()

            ' we are done now - reenable listview refresh and drawing
            Me.lvMeas.EndUpdate()

            ' ensure last one added is viewable in the listview
            Me.lvMeas.EnsureVisible(Me.lvMeas.Items.Count - 1)
        End If

        ' enable the timer when ready for the next delay interval
        tmrBuff.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds no separate cleanup: whatever RemoveMeasSource does is applied to the reference source
    ''' too.
    ''' </summary>
    Public Sub RemoveRefSource(ByVal source As IMeasSource) Implements IMeasSink.RemoveRefSource
        ' A reference source is joined as a measurement source is, and leaves the same way.
        RemoveMeasSource(source)
    End Sub

#End Region

End Class
