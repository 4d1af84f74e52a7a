Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the measurement and trigger modes: the trigger items and icon, the mode items and
    ''' button, the pulse-only menus, and the timer of the new mode. Load, recall and preset switch
    ''' every timer off and rely on this to start the right one.
    ''' </summary>
    Private Sub SetMeasurementMode(ByVal mm As MEAS_MODE, ByVal tm As TRIG_MODE)
        MeasMode = mm
        SetupTriggerMenusButtons(tm)
        tsmiTrgInternalContinuous.Checked = (tm = TRIG_MODE.INT_CONT)
        tsmiTrgExternalContinuous.Checked = (tm = TRIG_MODE.EXT_CONT)
        tsmiTrgInternalSingle.Checked = (tm = TRIG_MODE.INT_SNGL)
        tsmiTrgExternalSingle.Checked = (tm = TRIG_MODE.EXT_SNGL)
        mnuInternalContinuous.Checked = tsmiTrgInternalContinuous.Checked
        mnuExternalContinuous.Checked = tsmiTrgExternalContinuous.Checked
        mnuInternalSingle.Checked = tsmiTrgInternalSingle.Checked
        mnuExternalSingle.Checked = tsmiTrgExternalSingle.Checked

        mnuAvgPwr.Checked = (mm <> MEAS_MODE.PULSE)
        mnuModePeakPwr.Checked = (mm = MEAS_MODE.PULSE)
        ' The CW-only models keep their CW_Only image on the hidden button.
        If btnMeasurementMode.Available Then btnMeasurementMode.Image = imgIcons.Images(IIf(mm = MEAS_MODE.PULSE, 38, 37))
        ' Pulse criteria apply to pulse readings only, duty-cycle correction to CW readings only.
        mnuPulseSetup.Enabled = (mm = MEAS_MODE.PULSE)
        btnDutyCycle.Enabled = (mm <> MEAS_MODE.PULSE)
        mnuMeasDC.Enabled = btnDutyCycle.Enabled
        Meas()
        RestoreMeasurementTimer()
    End Sub

    ''' <summary>
    ''' Enters or leaves recorder-out mode. Entering switches the sensor's recorder output on and
    ''' keeps the recorder thread measuring; leaving switches it off and presets the meter to CW.
    ''' </summary>
    Private Sub SetUpRecorderStuff(ByVal enable As Boolean)
        If enable Then
            gblSysMeasMtx.WaitOne()
            LB_SetRecorderOutEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_ON)
            gblSysMeasMtx.ReleaseMutex()
            MeasMode = MEAS_MODE.RECORDEROUT_MODE
            RestoreMeasurementTimer()
            m_gateRO.Set()
        ElseIf MeasMode = MEAS_MODE.RECORDEROUT_MODE Then
            m_gateRO.Reset()
            gblSysMeasMtx.WaitOne()
            LB_SetRecorderOutEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_OFF)
            gblSysMeasMtx.ReleaseMutex()
            ReturnFromROPreset()
        End If
    End Sub

    ''' <summary>
    ''' Sends the anti-alias filter state of the menu check; image 31 shows it on, 30 off.
    ''' </summary>
    Private Sub SetAntiAliasing()
        gblSysMeasMtx.WaitOne()
        LB_SetAntiAliasingEnabled(currDevNet.DeviceAddress, IIf(mnuAntiAlias.Checked, FEATURE_STATE.ST_ON, FEATURE_STATE.ST_OFF))
        gblSysMeasMtx.ReleaseMutex()
        btnFilter.Image = imgIcons.Images(IIf(mnuAntiAlias.Checked, 31, 30))
    End Sub

    Private Sub SetupLoggerFormForCW()
        SetupLoggerForm("CW (" & UNIT_STRINGS(displayPwrUnits) & ")")
    End Sub

    Private Sub SetupLoggerFormForPulse()
        SetupLoggerForm("Pulse" & vbTab & "Peak" & vbTab & "Avg (" & UNIT_STRINGS(displayPwrUnits) & ")" & vbTab & "DC (%)" & vbTab & "CrF (dB)")
    End Sub

    ''' <summary>
    ''' Shows the logger window with the log file in its caption and the logged columns.
    ''' </summary>
    Private Sub SetupLoggerForm(ByVal columns As String)
        frmLogger.Text = "Logging: " & strLoggerPathAndFileName & "  SN=" & SN
        frmLogger.lstLog.Items.Clear()
        frmLogger.lstLog.Items.Add("Date/Time" & vbTab & "Frequency (Hz)" & vbTab & columns)
        frmLogger.Show()
        blnLoggerSetup = True
    End Sub
End Class
