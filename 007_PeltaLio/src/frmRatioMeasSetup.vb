''' <summary>
''' A dialog for setting up a reflection or through ratio measurement between a reference sensor and
''' a measured sensor, with an optional single-sensor mode that uses no reference. When shown, it
''' reads the open sensors into snsrList and fills four combos with text that encodes each sensor's
''' address and serial number. Every tab or combo change re-checks whether OK may be enabled, and
''' the ID buttons parse the address back out of the selected text to blink that sensor's LED. On
''' OK, combo index plus one picks the matching sensor form from the 1-based Collection. That form
''' becomes a source for a new frmMeasurementLogger and receives the logger before it is shown and
''' the dialog closes.
''' </summary>
Public Class frmRatioMeasSetup


    ''' <summary>
    ''' These values are tabMeasurements page indices, and EvaluateSelections and cmdOk_Click branch
    ''' on them, so they must follow the tab order.
    ''' </summary>
    Friend Const REFL_MEAS_TAB As Integer = 0
    Friend Const THRU_MEAS_TAB As Integer = 1

    Friend frmMain As frmMain
    ''' <summary>
    ''' Its items are frmMain forms in the same order as the combo entries, so combo index i maps to
    ''' Collection item i + 1.
    ''' </summary>
    Friend snsrList As Collection

    ''' <summary>
    ''' OK is enabled only when both sensor combos on the active tab are selected with different
    ''' indices, and on the through tab a measurement type must also be chosen. The "No Reference
    ''' Sensor Selected" entry sits at the index equal to the sensor count, so it never equals a
    ''' measurement index. With 3 sensors, for example, reference 3 with measurement 1 passes.
    ''' </summary>
    Private Sub EvaluateSelections()
        If tabMeasurements.SelectedIndex = REFL_MEAS_TAB Then
            If (cboReflectionReferenceSensor.SelectedIndex <> cboReflectionMeasurementSensor.SelectedIndex) And _
                cboReflectionReferenceSensor.SelectedIndex >= 0 And cboReflectionMeasurementSensor.SelectedIndex >= 0 Then
                cmdOk.Enabled = True
            Else
                cmdOk.Enabled = False
            End If
        ElseIf tabMeasurements.SelectedIndex = THRU_MEAS_TAB Then
            If (cboThroughReferenceSensor.SelectedIndex <> cboThroughMeasurementSensor.SelectedIndex) And _
                cboThroughReferenceSensor.SelectedIndex >= 0 And cboThroughMeasurementSensor.SelectedIndex >= 0 And _
                cboThroughMeasurement.SelectedIndex >= 0 Then
                cmdOk.Enabled = True
            Else
                cmdOk.Enabled = False
            End If
        Else
            ' Any other tab index leaves OK disabled.
            cmdOk.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all five combos, so the OK state follows every selection change.
    ''' </summary>
    Private Sub setupSelectionsChanged_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReflectionMeasurementSensor.SelectedIndexChanged, cboReflectionReferenceSensor.SelectedIndexChanged, cboThroughReferenceSensor.SelectedIndexChanged, cboThroughMeasurementSensor.SelectedIndexChanged, cboThroughMeasurement.SelectedIndexChanged
        EvaluateSelections()
    End Sub

    Private Sub tabMeasurements_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMeasurements.SelectedIndexChanged
        EvaluateSelections()
    End Sub

    Private Sub cmdIDReferenceSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIDReferenceSensor.Click

        Dim snsr As SensorDesc
        Dim snsrName As String
        ' The address comes from the displayed text, not from snsrList. Choosing "No Reference
        ' Sensor Selected" has no "Addr" in it, so the parse throws inside SensorFromDescription
        ' and nothing is set.
        If Me.cboReflectionReferenceSensor.SelectedIndex >= 0 Then
            snsrName = CType(Me.cboReflectionReferenceSensor.Items(Me.cboReflectionReferenceSensor.SelectedIndex), String)
            snsr = SensorFromDescription(snsrName)
            ' Only addresses from 1 to 254 are blinked, so a parse that set no address does not
            ' reach the blink call unless its default falls in that range.
            If snsr.Addr > 0 And snsr.Addr < 255 Then
                LB_BlinkLED_Addr(snsr.Addr)
            End If
        End If
    End Sub

    Private Sub cmdIDReflectedSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIDReflectedSensor.Click
        Dim snsr As SensorDesc
        Dim snsrName As String
        If Me.cboReflectionMeasurementSensor.SelectedIndex >= 0 Then
            snsrName = CType(Me.cboReflectionMeasurementSensor.Items(Me.cboReflectionMeasurementSensor.SelectedIndex), String)
            snsr = SensorFromDescription(snsrName)
            If snsr.Addr > 0 And snsr.Addr < 255 Then
                LB_BlinkLED_Addr(snsr.Addr)
            End If
        End If
    End Sub

    Private Sub cmdIDInputSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIDInputSensor.Click

        Dim snsr As SensorDesc
        Dim snsrName As String
        If Me.cboThroughReferenceSensor.SelectedIndex >= 0 Then
            snsrName = CType(Me.cboThroughReferenceSensor.Items(Me.cboThroughReferenceSensor.SelectedIndex), String)
            snsr = SensorFromDescription(snsrName)
            If snsr.Addr > 0 And snsr.Addr < 255 Then
                LB_BlinkLED_Addr(snsr.Addr)
            End If
        End If
    End Sub

    Private Sub cmdIDOutputSensor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIDOutputSensor.Click
        Dim snsr As SensorDesc
        Dim snsrName As String
        If Me.cboThroughMeasurementSensor.SelectedIndex >= 0 Then
            snsrName = CType(Me.cboThroughMeasurementSensor.Items(Me.cboThroughMeasurementSensor.SelectedIndex), String)
            snsr = SensorFromDescription(snsrName)
            If snsr.Addr > 0 And snsr.Addr < 255 Then
                LB_BlinkLED_Addr(snsr.Addr)
            End If
        End If
    End Sub

    ''' <summary>
    ''' This reverses the text built in PopulateCombos. For "Addr: 12    SN: ab34", addrIndex is 0
    ''' and SNIndex is 12, so Substring(0, 11) gives "Addr: 12   ". Its last part after ":" trims to
    ''' 12, and the SN part gives "AB34". Any exception is swallowed, returning whatever fields were
    ''' set before it.
    ''' </summary>
    Private Function SensorFromDescription(ByVal descStr As String) As SensorDesc

        Dim addrIndex As Integer
        Dim SNIndex As Integer
        Dim sensorDelim As String
        Dim strParts() As String
        Dim snsr As SensorDesc

        sensorDelim = ":"

        snsr = New SensorDesc

        Try
            addrIndex = descStr.IndexOf("Addr")
            SNIndex = descStr.IndexOf("SN")
            ' Subtracting one more stops the slice before the space in front of "SN".
            strParts = descStr.Substring(addrIndex, SNIndex - addrIndex - 1).Split(CChar(sensorDelim))
            snsr.Addr = CType(strParts(strParts.Length - 1).Trim, Integer)
            strParts = descStr.Substring(SNIndex).Split(CChar(sensorDelim))
            snsr.SN = strParts(strParts.Length - 1).ToUpper.Trim
        Catch ex As Exception

        End Try
        Return snsr

    End Function

    ''' <summary>
    ''' Selections are checked again here, and a failed check shows a message and exits. The logger
    ''' built just below is then never shown.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click


        Dim measLogger As New frmMeasurementLogger()
        Dim measSink As IMeasSink = measLogger
        Dim measType As MEASUREMENT_TYPE = MEASUREMENT_TYPE.NOT_SET

        If tabMeasurements.SelectedIndex = REFL_MEAS_TAB Then
            'reflection measurement...
            If cboReflectionReferenceSensor.SelectedIndex < 0 Or cboReflectionMeasurementSensor.SelectedIndex < 0 Then
                MessageBox.Show("A reference sensor, reflected sensor and reflection measurement must be selected", "Ratio Measurement Setup", _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' PopulateCombos appends the "No Reference Sensor Selected" entry last, so index Count
            ' - 1 selects single-sensor mode.
            If cboReflectionReferenceSensor.SelectedIndex = cboReflectionReferenceSensor.Items.Count - 1 Then
                'No Reference Sensor Selected
                measType = MEASUREMENT_TYPE.VSWR_SINGLE_SENSOR
                measSink.SetMeasType(measType)
                measSink.AddRefSource(Nothing)                                                        'refSource null
                ' Adding one turns the zero-based combo index into the 1-based Collection
                ' position.
                measSink.AddMeasSource(CType(Me.snsrList.Item(Me.cboReflectionMeasurementSensor.SelectedIndex + 1), IMeasSource))
                ' In single-sensor mode only the measured sensor's form is given the logger.
                CType(Me.snsrList.Item(Me.cboReflectionMeasurementSensor.SelectedIndex + 1), frmMain).frmMeasLogger = measLogger
            Else
                If cboReflectionReferenceSensor.SelectedIndex = cboReflectionMeasurementSensor.SelectedIndex Then
                    MessageBox.Show("Reference sensor and measurment sensors must be different", "Ratio Measuremnt Setup", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                measType = MEASUREMENT_TYPE.VSWR
                measSink.SetMeasType(measType)
                measSink.AddRefSource(CType(Me.snsrList.Item(Me.cboReflectionReferenceSensor.SelectedIndex + 1), IMeasSource))
                measSink.AddMeasSource(CType(Me.snsrList.Item(Me.cboReflectionMeasurementSensor.SelectedIndex + 1), IMeasSource))
                'Measurement can be written to two loggers.
                CType(snsrList.Item(cboReflectionReferenceSensor.SelectedIndex + 1), frmMain).frmRefLogger = measLogger
                ' The reference form gets the logger as frmRefLogger and the measured form gets it
                ' as frmMeasLogger.
                CType(snsrList.Item(cboReflectionMeasurementSensor.SelectedIndex + 1), frmMain).frmMeasLogger = measLogger
            End If
        ElseIf tabMeasurements.SelectedIndex = THRU_MEAS_TAB Then
            'through measurement...
            If cboThroughReferenceSensor.SelectedIndex < 0 Or cboThroughMeasurementSensor.SelectedIndex < 0 Or cboThroughMeasurement.SelectedIndex < 0 Then
                MessageBox.Show("A reference sensor, through sensor and through measurement must be selected", "Ratio Measurement Setup", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' This check runs before the no-reference test. The no-reference index exceeds every
            ' measurement index, so that mode is never rejected here.
            If cboThroughReferenceSensor.SelectedIndex = cboThroughMeasurementSensor.SelectedIndex Then
                MessageBox.Show("Reference sensor and through sensors must be different", "Ratio Measuremnt Setup", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If cboThroughReferenceSensor.SelectedIndex = cboThroughReferenceSensor.Items.Count - 1 Then
                'No Reference Sensor Selected
                measType = CType((cboThroughMeasurement.SelectedIndex + MEASUREMENT_TYPE.GAIN_SINGLE_SENSOR), MEASUREMENT_TYPE)
                measSink.SetMeasType(measType)
                measSink.AddRefSource(Nothing)                                                        'refSource null
                measSink.AddMeasSource(CType(Me.snsrList.Item(Me.cboThroughMeasurementSensor.SelectedIndex + 1), IMeasSource))
                CType(Me.snsrList.Item(Me.cboThroughMeasurementSensor.SelectedIndex + 1), frmMain).frmMeasLogger = measLogger
            Else
                ' This uses the same offset scheme based on GAIN, so the same item order must also
                ' match the members that follow GAIN.
                measType = CType((cboThroughMeasurement.SelectedIndex + MEASUREMENT_TYPE.GAIN), MEASUREMENT_TYPE)
                measSink.SetMeasType(measType)
                measSink.AddRefSource(CType(Me.snsrList.Item(Me.cboThroughReferenceSensor.SelectedIndex + 1), IMeasSource))
                measSink.AddMeasSource(CType(Me.snsrList.Item(Me.cboThroughMeasurementSensor.SelectedIndex + 1), IMeasSource))
                'Measurement can be written to two loggers.
                CType(snsrList.Item(cboThroughReferenceSensor.SelectedIndex + 1), frmMain).frmRefLogger = measLogger
                CType(snsrList.Item(cboThroughMeasurementSensor.SelectedIndex + 1), frmMain).frmMeasLogger = measLogger
            End If

        End If

        ' The logger is shown modeless, and the sensor forms assigned above keep their references
        ' to it after this dialog closes.
        measLogger.Show()

        Me.Close()

    End Sub

    ''' <summary>
    ''' Clearing first and adding in snsrList order keeps all four combos index-aligned with the
    ''' Collection. With an empty list, each reference combo holds only the no-reference entry and
    ''' OK stays disabled.
    ''' </summary>
    Private Sub PopulateCombos(ByVal snsrList As Collection)

        Dim aFrmMain As frmMain
        Dim snsrStr As String

        cboReflectionReferenceSensor.Items.Clear()
        cboReflectionMeasurementSensor.Items.Clear()

        cboThroughReferenceSensor.Items.Clear()
        cboThroughMeasurementSensor.Items.Clear()

        For Each aFrmMain In snsrList
            ' SensorFromDescription relies on the "Addr", "SN" and ":" markers in this text.
            snsrStr = "Addr: " & aFrmMain.Addr.ToString & "    SN: " & aFrmMain.SN.ToString
            cboReflectionMeasurementSensor.Items.Add(snsrStr)
            cboReflectionReferenceSensor.Items.Add(snsrStr)
            cboThroughReferenceSensor.Items.Add(snsrStr)
            cboThroughMeasurementSensor.Items.Add(snsrStr)
        Next
        ' Only the reference combos get this entry, and it is appended after all sensors so
        ' cmdOk_Click can detect it at Count - 1.
        cboReflectionReferenceSensor.Items.Add("No Reference Sensor Selected")
        cboThroughReferenceSensor.Items.Add("No Reference Sensor Selected")

    End Sub

    Private Sub frmRatioMeasSetup_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown


        ' The sensor list is read each time the form is shown, so the combos reflect the sensors
        ' open at that moment.
        snsrList = My.Forms.dlgSelectDevice.OpenVisibleSensors()
        PopulateCombos(snsrList)

    End Sub

    ''' <summary>
    ''' Cancel closes without creating a logger or changing any sensor form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

End Class
