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
        logHeader = "Date/Time" & vbTab & "Frequency (Hz)" & vbTab & columns
        frmLogger.lstLog.Items.Add(logHeader)
        frmLogger.Show()
        blnLoggerSetup = True
    End Sub

    Private logHeader As String

    ''' <summary>
    ''' The CW display loop: in continuous triggering each tick lets the CW thread take its next
    ''' reading; each new reading is shown, checked, logged and handed on to the loggers.
    ''' </summary>
    Private Sub tmrCW_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrCW.Tick
        If Not SingleTrigger() Then m_gateCW.Set()
        Dim rslt As CW_MEAS
        SyncLock measRsltCW
            rslt = measRsltCW.Clone()
            measRsltCW.Changed = False
        End SyncLock
        If Not NewReading(rslt.Changed, rslt.Success) Then Exit Sub
        cwMeas = rslt.measCW
        mdsDisplayPwr.DisplayText = DisplayString(cwMeas, displayPwrUnits)
        ShowReading(cwMeas, rslt.llStyle, rslt.PF, cwMeas.ToString())
        RaiseEvent NewCWData(Me, dblFrequency, cwMeas)
        RaiseEvent NewMeasData(Me, dblFrequency, cwMeas)
    End Sub

    ''' <summary>
    ''' The pulse display loop, as the CW one: pulse on the main display, then peak, average, duty
    ''' cycle (percent) and crest factor.
    ''' </summary>
    Private Sub tmrPls_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPls.Tick
        If Not SingleTrigger() Then m_gatePls.Set()
        Dim rslt As PULSE_MEAS
        SyncLock measRsltPls
            ' Clone works the crest factor out in dB from the units of the readings.
            measRsltPls.measUnits = displayPwrUnits
            rslt = measRsltPls.Clone()
            measRsltPls.Changed = False
        End SyncLock
        If Not NewReading(rslt.Changed, rslt.Success) Then Exit Sub
        plsPulse = rslt.measPlsPulse : plsPk = rslt.measPlsPeak : plsAvg = rslt.measPlsAvg : plsDC = rslt.measPlsDC : plsCrf = rslt.measCrF
        mdsDisplayPwr.DisplayText = DisplayString(plsPulse, displayPwrUnits)
        mdsPk.DisplayText = "Pk  " & DisplayString(plsPk, displayPwrUnits).Trim()
        mdsAvg.DisplayText = "Avg " & DisplayString(plsAvg, displayPwrUnits).Trim()
        mdsDC.DisplayText = "DC  " & (plsDC * 100).ToString("##0.000") & " %"
        mdsCrF.DisplayText = "CrF " & plsCrf.ToString("##0.000") & " dB"
        ShowReading(plsPulse, rslt.llStyle, rslt.PF, String.Join(vbTab, plsPulse, plsPk, plsAvg, plsDC * 100, plsCrf))
        RaiseEvent NewPulseData(Me, dblFrequency, plsPulse, plsPk, plsAvg, plsDC * 100, plsCrf)
        RaiseEvent NewMeasData(Me, dblFrequency, plsPulse)
    End Sub

    ''' <summary>
    ''' Recorder-out mode: the recorder thread's gate stays set, so it measures back to back; its
    ''' readings are shown.
    ''' </summary>
    Private Sub tmrRO_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrRO.Tick
        m_gateRO.Set()
        SyncLock measRsltRO
            If measRsltRO.Changed And measRsltRO.Success Then mdsDisplayPwr.DisplayText = DisplayString(measRsltRO.measCW, displayPwrUnits)
            measRsltRO.Changed = False
        End SyncLock
    End Sub

    ''' <summary>
    ''' Whether a reading is to be shown: not in the first ticks after a units change (a reading
    ''' taken before it is in the old units; in single triggering none is taken before it is asked
    ''' for) nor while a measurement is set up. A failed reading checks that the sensor is still there.
    ''' </summary>
    Private Function NewReading(ByVal changed As Boolean, ByVal success As Boolean) As Boolean
        If unitsChangedCntr > 0 AndAlso Not SingleTrigger() Then
            unitsChangedCntr -= 1
            Return False
        End If
        If Not changed Or blnMeasuring Then Return False
        btnMeasure.Text = "Single Meas"
        If Not success AndAlso Not IsDeviceStillValid() Then ClearDisplays()
        Return success
    End Function

    ''' <summary>
    ''' What each reading does beside its own displays: the needle (in the gauge's unit prefix for
    ''' W and V), pass or fail when limits are on, the measure tick, the moving average, and a log
    ''' line when logging is on.
    ''' </summary>
    Private Sub ShowReading(ByVal value As Double, ByVal llStyle As LIMIT_STYLE, ByVal pf As PASS_FAIL_RESULT, ByVal logColumns As String)
        lgAnalog.Value = value / 10 ^ (3 * ("zafpnum kMGTPE".IndexOf(lgAnalog.NotationUnitPrefix.PadRight(1)) - 7))
        mdsPass.Visible = llStyle <> LIMIT_STYLE.LIMITS_OFF
        mdsFail.Visible = mdsPass.Visible
        mdsPass.DisplayText = IIf(pf = PASS_FAIL_RESULT.PASS, "Pass", " Off")
        mdsPass.BackColor = IIf(pf = PASS_FAIL_RESULT.PASS, m_displayForeColor, Color.DimGray)
        mdsFail.DisplayText = IIf(pf = PASS_FAIL_RESULT.FAIL, "Fail", " Off")
        mdsFail.BackColor = IIf(pf = PASS_FAIL_RESULT.FAIL, Color.Red, Color.DimGray)
        mdsMeasTick.DisplayText = "\|/-".Chars(("\|/-".IndexOf(mdsMeasTick.DisplayText.Chars(0)) + 1) Mod 4) & " "
        If m_movingAverageCount < m_MaxMovingAveragesCount Then m_movingAverageCount += 1
        m_movingAverage += (value - m_movingAverage) / Math.Max(1, m_movingAverageCount)
        If mnuEnableLogger.Checked Then LogLine(logColumns)
    End Sub

    ''' <summary>
    ''' Adds a reading to the logger window and, when logging to a file, to the file: the header
    ''' first, on a new file when overwriting.
    ''' </summary>
    Private Sub LogLine(ByVal columns As String)
        Dim line As String = Now.ToString() & vbTab & dblFrequency & vbTab & columns
        Dim lg As frmLogger = My.Forms.m_frmLogger
        If lg IsNot Nothing AndAlso Not lg.IsDisposed Then lg.lstLog.Items.Add(line)
        If Not blnLogDataToFile Or strLoggerPathAndFileName = Nothing Then Exit Sub
        Using w As New IO.StreamWriter(strLoggerPathAndFileName, blnHeaderWritten Or Not blnOverwriteExistingFile)
            If Not blnHeaderWritten Then w.WriteLine(logHeader)
            w.WriteLine(line)
        End Using
        blnHeaderWritten = True
    End Sub

    Private Sub btnMeasurementMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMeasurementMode.Click
        If mnuAvgPwr.Checked Then mnuModePeakPwr.PerformClick() Else mnuAvgPwr.PerformClick()
    End Sub

    Private Sub btnRec_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRec.Click
        tsmiEnableRecorder.PerformClick()
    End Sub

    ''' <summary>
    ''' The power display is the way to the power-units menu.
    ''' </summary>
    Private Sub mdsDisplayPwr_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mdsDisplayPwr.Click
        cmsPwrUnits.Show(Cursor.Position)
    End Sub

    Private Sub mdsDisplayPwr_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles mdsDisplayPwr.MouseMove
        mdsDisplayPwr.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' The units of the power display's menu are those of their twins in the Display menu.
    ''' </summary>
    Private Sub tsmiPwrUnits_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmidBm.Click, tsmidBW.Click, tsmidBKW.Click, tsmidbuV.Click, tsmidbmV.Click, tsmidbV.Click, tsmiWatts.Click, tsmiVolts.Click, tsmidbRelative.Click
        Dim items() As ToolStripMenuItem = {tsmidBm, tsmidBW, tsmidBKW, tsmidbuV, tsmidbmV, tsmidbV, tsmiWatts, tsmiVolts, tsmidbRelative}
        Dim twins() As ToolStripMenuItem = {mnuPwrUnitsdBm, mnuPwrUnitsdBW, mnuPwrUnitsdBkW, mnuPwrUnitsdBuV, mnuPwrUnitsdBmV, mnuPwrUnitsdBV, mnuPwrUnitsWatts, mnuPwrUnitsVolts, mnuPwrUnitsdBRel}
        twins(Array.IndexOf(items, sender)).PerformClick()
    End Sub

    ''' <summary>
    ''' The five update rates, slowest to fastest: the clicked one is checked (Ctrl+ and Ctrl- step
    ''' from it) and sets the measurement threads' pause from TIMER_INTERVALS.
    ''' </summary>
    Private Sub mnuUpdateRate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuVerySlowUpdateRate.Click, mnuSlowUpdateRate.Click, mnuMediumUpdateRate.Click, mnuFastUpdateRate.Click, mnuFastestUpdateRate.Click
        For Each item As ToolStripMenuItem In mnuUpdateRate.DropDownItems
            item.Checked = item Is sender
        Next
        gblSysMeasMtx.WaitOne()
        m_CWMeas.Latency = TIMER_INTERVALS(mnuUpdateRate.DropDownItems.IndexOf(sender))
        m_PulseMeas.Latency = m_CWMeas.Latency
        gblSysMeasMtx.ReleaseMutex()
    End Sub

    ''' <summary>
    ''' Trigger in inverted, trigger out enabled and inverted (checked on click) send their new
    ''' state; the workers call the driver, so they run under the mutex here.
    ''' </summary>
    Private Sub mnuTriggerInOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTriggerInInverted.Click, mnuTriggerOutEnabled.Click, mnuTriggerOutInverted.Click
        Dim st As FEATURE_STATE = IIf(CType(sender, ToolStripMenuItem).Checked, FEATURE_STATE.ST_ON, FEATURE_STATE.ST_OFF)
        gblSysMeasMtx.WaitOne()
        If sender Is mnuTriggerInInverted Then
            SetupTriggerInInvertButtons(st)
        ElseIf sender Is mnuTriggerOutEnabled Then
            SetupTriggerOutMenusButtons(st)
        Else
            SetupTriggerOutInvertButtons(st)
        End If
        gblSysMeasMtx.ReleaseMutex()
    End Sub

    ''' <summary>
    ''' Gives the sensor a new address that no other sensor holds; the caption and the measurement
    ''' threads follow it.
    ''' </summary>
    Private Sub mnuSetAddress_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSetAddress.Click
        Dim dlg As New dlgSetAddress With {.Address = currDevNet.DeviceAddress}
        If dlg.ShowDialog() <> DialogResult.OK OrElse dlg.Address = currDevNet.DeviceAddress Then Exit Sub
        gblSysMeasMtx.WaitOne()
        Dim done As Boolean = LB_WillAddressConflict(dlg.Address) = 0 AndAlso LB_SetAddress_Idx(currDevNet.DeviceIndex, dlg.Address) > 0
        If done Then
            Me.Text = Me.Text.Replace("Addr=" & currDevNet.DeviceAddress, "Addr=" & dlg.Address)
            currDevNet.DeviceAddress = dlg.Address
            currDev.DeviceAddress = dlg.Address
            m_CWMeas.m_ID = dlg.Address
            m_PulseMeas.m_ID = dlg.Address
            m_RecorderOutMeas.m_ID = dlg.Address
        End If
        gblSysMeasMtx.ReleaseMutex()
        If Not done Then MsgBox("Address " & dlg.Address & " is held by another sensor.", vbExclamation, "Set Address")
    End Sub

    ''' <summary>
    ''' Stores the sensor's state in a register, the counterpart of Recall (the dialog counts from
    ''' 1, the driver from 0).
    ''' </summary>
    Private Sub tsmiStore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiStore.Click
        dlgStore.register = 1
        If dlgStore.ShowDialog() <> DialogResult.OK Then Exit Sub
        gblSysMeasMtx.WaitOne()
        LB_Store(currDevNet.DeviceAddress, dlgStore.register - 1)
        gblSysMeasMtx.ReleaseMutex()
    End Sub

    ''' <summary>
    ''' The two smaller layouts, one at a time: Compact keeps the digital display with its slider
    ''' and buttons, Very Compact the display alone without the toolbar. Unchecking either goes
    ''' back to the default layout, which clicks a checked one to leave it.
    ''' </summary>
    Private Sub mnuViewCompactDisplay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewCompactDisplay.Click, mnuViewVeryCompactDisplay.Click
        Dim very As Boolean = sender Is mnuViewVeryCompactDisplay
        ToolStrip2.Visible = Not (very And mnuViewVeryCompactDisplay.Checked)
        ' The slider and buttons cut off below the display give no scroll bars.
        spcMain.Panel1.AutoScroll = ToolStrip2.Visible
        If CType(sender, ToolStripMenuItem).Checked Then
            mnuViewCompactDisplay.Checked = Not very
            mnuViewVeryCompactDisplay.Checked = very
            mnuViewAnalog.Checked = False
            mnuViewDigital.Checked = True
            spcMain.Panel1Collapsed = False
            spcMain.Panel2Collapsed = True
            Me.ClientSize = New Size(ClientSize.Width, IIf(very, pnlDisplay.Bottom, slFreq.Bottom) + 8)
        Else
            mnuDefaultConfig.PerformClick()
        End If
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpAbout.Click
        With My.Application.Info
            MsgBox(.Title & " " & .Version.ToString() & vbCrLf & .Copyright, vbInformation, "About " & .Title)
        End With
    End Sub
End Class
