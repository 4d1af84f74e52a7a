' Handles the main form's menu and toolbar actions for logging, limits, trigger modes, recorder
' out, reference capture and full instrument preset. Most actions pair a device call through the
' LB_ routines, made while holding the shared mutex gblSysMeasMtx, with updates to matching menu
' checks and button icons so the UI mirrors device state. Preset runs in a fixed order: stop the
' measurement timers, apply every Reset step under the mutex, release it, then re-enter CW
' measurement and restart only the CW timer. Logger state lives in the shared flags
' blnLogDataToFile, blnCreateLogFile, blnOverwriteExistingFile and strLoggerPathAndFileName; the
' setup dialog writes them and the enable handler reads them.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ISource
    Implements ICWMeasurementSource
    Implements IPulseMeasurementSource
    Implements IBurstMeasurementSource
    Implements IMeasSource

    Private Sub mnuSetupLogger_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSetupLogger.Click
        Dim loggerSetupDlg = New dlgLogger
        loggerSetupDlg.CAC.lclSystemMtx = gblSysMeasMtx
        loggerSetupDlg.lclFrmMain = Me
        ' The three radio buttons are derived from two flags: logging off selects Do Not Log,
        ' logging on selects Overwrite or Append according to the overwrite flag.
        loggerSetupDlg.rbDoNotLog.Checked = Not blnLogDataToFile
        loggerSetupDlg.rbAppend.Checked = blnLogDataToFile And Not blnOverwriteExistingFile
        loggerSetupDlg.rbOverwrite.Checked = blnLogDataToFile And blnOverwriteExistingFile
        loggerSetupDlg.LogFileAndPath = strLoggerPathAndFileName
        loggerSetupDlg.ShowDialog()
        If loggerSetupDlg.DialogResult = Windows.Forms.DialogResult.OK Then
            strLoggerPathAndFileName = loggerSetupDlg.LogFileAndPath
            blnLogDataToFile = loggerSetupDlg.LogToFile
            blnCreateLogFile = loggerSetupDlg.CreateFile
            blnOverwriteExistingFile = loggerSetupDlg.OverwriteExistingFile
            ' Validation runs only when the user chose to log; a dialog result of Do Not Log keeps
            ' whatever path the dialog returned.
            If blnLogDataToFile Then
                Try
                    ' In VB, comparing a string with Nothing treats Nothing as an empty string, so
                    ' an empty path also takes the invalid-path branch.
                    If strLoggerPathAndFileName <> Nothing Then
                        If FileIO.FileSystem.DirectoryExists(FileIO.FileSystem.GetParentPath(strLoggerPathAndFileName)) Then
                            If FileIO.FileSystem.FileExists(strLoggerPathAndFileName) Then
                                If blnOverwriteExistingFile Then
                                    ' GetAttr returns a bit mask; masking with vbReadOnly isolates
                                    ' the read-only bit, so a read-only file is refused only when
                                    ' overwrite was requested. Appending to it falls through to
                                    ' the Else branch below.
                                    If (GetAttr(strLoggerPathAndFileName) And vbReadOnly) <> vbReadOnly Then
                                        blnLogDataToFile = True
                                        blnOverwriteExistingFile = True
                                    Else
                                        MsgBox("Selected file is read only. Unable to overwrite file. Change file name and retry.", vbCritical, "Setup Logger")
                                    End If
                                Else
                                    blnLogDataToFile = True
                                    blnCreateLogFile = True
                                End If
                            Else
                                blnLogDataToFile = True
                                blnCreateLogFile = True
                            End If
                        Else
                            MsgBox("Invalid path...logging cancelled.", vbCritical, "Setup Logger")
                        End If
                    Else
                        MsgBox("Invalid path...logging cancelled.", vbCritical, "Setup Logger")
                    End If
                    'everything check out set up the system
                    strLoggerPathAndFileName = IIf(blnLogDataToFile, strLoggerPathAndFileName, Nothing)
                Catch
                    MsgBox("Invalid path and/or file name", vbOKOnly, "Setup Logger")
                End Try
            End If
        End If


    End Sub

    Private Sub mnuEnableLogger_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEnableLogger.Click
        ' Cleared on every toggle, before any branch is taken, so each enable attempt starts with
        ' no header marked as written.
        blnHeaderWritten = False
        ' No path while file logging is on cannot work, so both logger menu checks are forced off
        ' and the final step turns the logger off.
        If strLoggerPathAndFileName = Nothing And blnLogDataToFile = True Then
            MsgBox("Invalid path and file name...logging cannot begin.", vbCritical, "Setup Logger")
            blnCreateLogFile = False
            mnuLogger.Checked = False
            mnuEnableLogger.Checked = False
        ElseIf strLoggerPathAndFileName = Nothing Then
            blnCreateLogFile = False
            mnuLogger.Checked = Not mnuLogger.Checked
            mnuEnableLogger.Checked = mnuLogger.Checked
        ElseIf FileIO.FileSystem.DirectoryExists(FileIO.FileSystem.GetParentPath(strLoggerPathAndFileName)) Then
            'directory exists
            If FileIO.FileSystem.FileExists(strLoggerPathAndFileName) Then
                'file exists
                If blnOverwriteExistingFile Then
                    'all of the prep for overwriting the file is done 
                    If Not blnLogDataToFile Then
                        MsgBox("Logging cannot begin...unknown problem.", vbCritical, "Setup Logger")
                        strLoggerPathAndFileName = Nothing
                        blnCreateLogFile = False
                        mnuLogger.Checked = False
                        mnuEnableLogger.Checked = False
                    End If
                Else
                    If Not blnCreateLogFile Then
                        MsgBox("File exists and file overwrite was not enabled...logging cannot begin.", vbCritical, "Setup Logger")
                        strLoggerPathAndFileName = Nothing
                        blnCreateLogFile = False
                        mnuLogger.Checked = False
                        mnuEnableLogger.Checked = False
                    End If
                End If
            Else
                'write a file and then append
                Dim fs As IO.StreamWriter
                ' The file does not exist here, so the StreamWriter creates it; writing one blank
                ' line and closing leaves an existing file for later appends and releases the
                ' handle.
                fs = New IO.StreamWriter(strLoggerPathAndFileName)
                fs.WriteLine()
                fs.Flush()
                fs.Close()
                blnCreateLogFile = True
                mnuLogger.Checked = True
                mnuEnableLogger.Checked = True
            End If
        Else
            MsgBox("Invalid path...logging cannot begin.", vbCritical, "Setup Logger")
            strLoggerPathAndFileName = Nothing
            blnCreateLogFile = False
            mnuLogger.Checked = False
            mnuEnableLogger.Checked = False
        End If
        ' The logger window is set up for CW or pulse mode only; in any other mode no setup call
        ' is made while the menu stays checked.
        If mnuEnableLogger.Checked Then
            If MeasMode = MEAS_MODE.CW Then
                SetupLoggerFormForCW()
            ElseIf MeasMode = MEAS_MODE.PULSE Then
                SetupLoggerFormForPulse()
            End If
        Else
            TurnOffLogger()
        End If
    End Sub

    Public Sub TurnOffLogger()
        mnuLogger.Checked = False
        mnuEnableLogger.Checked = False
        ' Checks the My.Forms backing field instead of frmLogger itself, because reading the
        ' default-instance property would create a new logger form only to unload it.
        If My.Forms.m_frmLogger IsNot Nothing Then
            frmLogger.UnloadMe()
        End If
        blnLoggerSetup = False
    End Sub

    Private Sub btnAvg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAvg.Click
        Dim avgDlg As New dlgAveraging
        avgDlg.lclFrmMain = Me
        avgDlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' Turns limit checking on or off in the device, both limit menus, the limit button icon and
    ''' the pass/fail indicators. It remembers the last style used so that switching back on
    ''' restores it.
    ''' </summary>
    Private Sub SetupLimitBtnMnus(ByVal val As Boolean)
        Dim dspUnits As DSP_UNITS

        'sets both buttons and menu items
        mnuLimitsEnabled.Checked = val
        drpMnuLimitsEnabled.Checked = mnuLimitsEnabled.Checked
        mnuMeasLimits.Checked = val
        ' Icon 27 marks limits on and icon 26 marks them off.
        btnLimits.Image = CType(IIf(val, imgIcons.Images(27), imgIcons.Images(26)), Image)
        ' Pass and fail indicators are hidden when limits go off. Turning limits on leaves their
        ' visibility unchanged.
        If Not val Then
            mdsPass.Visible = val
            mdsFail.Visible = val
        End If
        If val Then
            gblSysMeasMtx.WaitOne()
            LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, dspUnits)
            gblSysMeasMtx.ReleaseMutex()
            ' When the display is in relative units, enabling limits switches the power units back
            ' to lastCWUnits.
            If dspUnits = DSP_UNITS.RELATIVE Then
                SetPwrUnits(lastCWUnits)
            End If

            ' With no remembered style, such as right after ResetLimits, enabling falls back to
            ' single-sided limits and records that as the last style.
            If m_LastLLStyle = LIMIT_STYLE.LIMITS_OFF Then
                m_LastLLStyle = LIMIT_STYLE.SINGLE_SIDED
                m_LLStyle = LIMIT_STYLE.SINGLE_SIDED
            Else
                m_LLStyle = m_LastLLStyle
            End If
            ' The style is copied into both the CW and pulse result objects so that either mode
            ' judges readings against the same limit setting.
            measRsltCW.llStyle = m_LLStyle
            measRsltPls.llStyle = m_LLStyle

            gblSysMeasMtx.WaitOne()
            LB_SetLimitEnabled(currDevNet.DeviceAddress, m_LLStyle)
            gblSysMeasMtx.ReleaseMutex()
        Else
            ' Saves the active style before forcing LIMITS_OFF, so the next enable restores it
            ' through the branch above.
            m_LastLLStyle = m_LLStyle
            m_LLStyle = LIMIT_STYLE.LIMITS_OFF

            gblSysMeasMtx.WaitOne()
            measRsltCW.llStyle = m_LLStyle
            measRsltPls.llStyle = m_LLStyle
            LB_SetLimitEnabled(currDevNet.DeviceAddress, LIMIT_STYLE.LIMITS_OFF)
            gblSysMeasMtx.ReleaseMutex()

        End If
    End Sub

    Private Sub btnLimits_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLimits.Click
    End Sub

    Private Sub btnFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFilter.Click
        ' Ignores clicks once shutdown has started, so anti-aliasing is not sent to the device
        ' during teardown.
        If Gbl.shuttingdown = True Then
            Exit Sub
        End If
        mnuAntiAlias.Checked = Not mnuAntiAlias.Checked
        SetAntiAliasing()
    End Sub

    Private Sub mnuAntiAlias_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAntiAlias.Click
        ' The menu item routes through the toolbar button, so the toggle and the guard above live
        ' in one place.
        btnFilter.PerformClick()
    End Sub

    Private Sub bwStartup_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwStartup.DoWork
        ' ShowDialog blocks this background worker's thread until the download dialog closes, so
        ' the worker counts as finished only then.
        dlgDownloadData = New dlgDownloadData
        dlgDownloadData.myFrmMain = Me
        dlgDownloadData.ShowDialog()
    End Sub

    ''' <summary>
    ''' Captures the current reading as the new measurement reference for CW or pulse mode. In
    ''' relative display mode the new reference is built on the existing one, so the value now shown
    ''' becomes the new zero point.
    ''' </summary>
    Private Sub SetRef()
        unitsChangedCntr = 5
        If MeasMode = MEAS_MODE.CW Then
            Dim dblTmp As Double
            Dim tmpUnits As PWR_UNITS

            gblSysMeasMtx.WaitOne()
            LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, displayPwrUnits)
            If displayPwrUnits = DSP_UNITS.RELATIVE Then
                'the referenced is always treated ass DBM
                ' the computations just get a lot easier 
                LB_GetCWReference(currDevNet.DeviceAddress, lastCWMeas, tmpUnits)
                dblTmp = ToDBM(lastCWMeas, tmpUnits)
                dblTmp = dblTmp + cwMeas
                dblTmp = FromDBM(dblTmp, tmpUnits)
                lastCWMeas = dblTmp
                LB_SetCWReference(currDevNet.DeviceAddress, lastCWMeas, tmpUnits)
            Else
                ' In absolute units the displayed reading becomes the reference directly, in the
                ' units currently shown.
                LB_SetCWReference(currDevNet.DeviceAddress, cwMeas, displayPwrUnits)
            End If
            gblSysMeasMtx.ReleaseMutex()
        Else
            Dim dblTmp1 As Double
            Dim dblTmp2 As Double
            Dim dblTmp3 As Double
            Dim tmpUnits As PWR_UNITS

            gblSysMeasMtx.WaitOne()
            LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, displayPwrUnits)
            If displayPwrUnits = DSP_UNITS.RELATIVE Then
                LB_GetPulseReference(currDevNet.DeviceAddress, lastPlsPulse,
                                     lastPlsPk, lastPlsAvg, lastPlsDC, tmpUnits)
                ' Pulse width, peak and average power are each rebased in dBm, the same way as the
                ' CW reference above.
                dblTmp1 = ToDBM(lastPlsPulse, tmpUnits)
                dblTmp1 = dblTmp1 + plsPulse
                dblTmp1 = FromDBM(dblTmp1, tmpUnits)
                lastPlsPulse = dblTmp1

                dblTmp2 = ToDBM(lastPlsPk, tmpUnits)
                dblTmp2 = dblTmp2 + plsPk
                dblTmp2 = FromDBM(dblTmp2, tmpUnits)
                lastPlsPk = dblTmp2

                dblTmp3 = ToDBM(lastPlsAvg, tmpUnits)
                dblTmp3 = dblTmp3 + plsAvg
                dblTmp3 = FromDBM(dblTmp3, tmpUnits)
                lastPlsAvg = dblTmp3

                Dim dblTmp4 As Double
                ' Duty cycle is added directly without any dBm conversion, and only the local sum
                ' is sent to the device; lastPlsDC keeps the value read from it.
                dblTmp4 = lastPlsDC + plsDC

                LB_SetPulseReference(currDevNet.DeviceAddress, dblTmp1,
                                     dblTmp2, dblTmp3, dblTmp4, tmpUnits)
            Else
                LB_SetPulseReference(currDevNet.DeviceAddress, plsPulse,
                                     plsPk, plsAvg, plsDC, displayPwrUnits)
            End If
            gblSysMeasMtx.ReleaseMutex()

        End If
        unitsChangedCntr = 5
    End Sub

    Private Sub btnPreset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPreset.Click, mnuPreset.Click
        Preset()
    End Sub

    ''' <summary>
    ''' Restores defaults after leaving recorder out mode. Unlike Preset, it keeps the physical
    ''' layout, recorder settings, references, extended averaging and max hold.
    ''' </summary>
    Private Sub ReturnFromROPreset()
        tmrCW.Enabled = False
        tmrPls.Enabled = False
        tmrRO.Enabled = False
        ' Acquiring and releasing at once waits until any measurement in progress lets go of the
        ' mutex, so the resets below do not overlap it. The lock is not held while they run.
        gblSysMeasMtx.WaitOne()
        gblSysMeasMtx.ReleaseMutex()
        ResetFrequency()
        ResetPowerUntits()
        ResetAveraging()
        ResetMeasMode()
        ResetAntiAlias()
        ResetOffsetsAndResponse()
        ResetTrigger()
        ResetLogger()
        ResetLimits()
        ResetUpdateRate()
        SetMeasurementMode(MEAS_MODE.CW, TriggerMode)
        tmrCW.Enabled = True
    End Sub

    Private Sub Preset()
        ' All three timers stop before anything is reset, so no tick can measure or update the
        ' display with half-applied settings.
        tmrCW.Enabled = False
        tmrPls.Enabled = False
        tmrRO.Enabled = False
        m_blnPresetting = True
        ' The mutex stays held across every reset step. Steps that take it again, such as
        ' ResetAveraging and ResetUpdateRate, run on the same thread, which already owns it.
        gblSysMeasMtx.WaitOne()
        ResetFrequency()
        ResetPowerUntits()
        ResetAveraging()
        ResetMeasMode()
        ResetAntiAlias()
        ResetPhysicalLayout()
        ResetOffsetsAndResponse()
        ResetTrigger()
        ResetLogger()
        ResetLimits()
        ResetUpdateRate()
        ResetRecorderOut()
        ResetReferences()
        EnableExtendedAveraging(False)
        If mnuMaxHoldEnabled.Checked Then
            ToggleMaxHold()
        End If
        gblSysMeasMtx.ReleaseMutex()
        ' Called only after the mutex is released. Measurement restarts in CW with the trigger
        ' mode that ResetTrigger just stored, and only the CW timer is re-enabled.
        SetMeasurementMode(MEAS_MODE.CW, TriggerMode)
        tmrCW.Enabled = True
    End Sub

    Private Sub ResetRecorderOut()
        ' Recorder out default maps -20 dBm to 0 V and -10 dBm to 1 V.
        Dim dblOneVoltLevel As Double = -10
        Dim dblZeroVoltLevel As Double = -20

        ' Any option state other than ST_OFF counts as present.
        If ModelAndOption.Opt1 <> FEATURE_STATE.ST_OFF Then
            LB_SetRecorderOutSetup(currDevNet.DeviceAddress, dblZeroVoltLevel, dblOneVoltLevel, PWR_UNITS.DBM)
            ' Recorder controls are enabled only when the option is present; when it is absent
            ' they are left in their current state.
            RecorderToolStripMenuItem.Enabled = True
            tsmiEnableRecorder.Enabled = True
            tsmiSetupRecorder.Enabled = True
            btnRec.Enabled = True
        End If
    End Sub

    Private Sub ResetReferences()
        ' Both the CW and the pulse references go back to zero in dBm.
        LB_SetCWReference(currDevNet.DeviceAddress, 0, PWR_UNITS.DBM)
        LB_SetPulseReference(currDevNet.DeviceAddress, 0, 0, 0, 0, PWR_UNITS.DBM)
    End Sub

    Private Sub ResetUpdateRate()
        mnuSlowUpdateRate.Checked = False
        mnuVerySlowUpdateRate.Checked = False
        mnuFastestUpdateRate.Checked = False
        mnuFastUpdateRate.Checked = False

        gblSysMeasMtx.WaitOne()
        mnuMediumUpdateRate.Checked = True
        ' The medium item is checked together with the medium interval for both CW and pulse, while
        ' holding the lock.
        m_CWMeas.Latency = TIMER_INTERVALS(TMR_INTERVALS.MEDIUM)
        m_PulseMeas.Latency = TIMER_INTERVALS(TMR_INTERVALS.MEDIUM)
        gblSysMeasMtx.ReleaseMutex()
    End Sub

    Private Sub ResetFrequency()
        dblFrequency = 1.0E+9
        tsGHZ.PerformClick()
        displayFrqUnits = FRQ_UNITS.GHZ
        ' The slider is in GHz, so the 1e9 Hz default becomes 1 on the slider.
        slFreq.Value = dblFrequency / 1.0E+9
        UpdateFrequency()
    End Sub

    Private Sub ResetPowerUntits()
        tsDBM.PerformClick()
    End Sub

    Private Sub ResetAveraging()
        ' Preset number of averages sent to the device.
        Dim averaging As Integer = 75

        gblSysMeasMtx.WaitOne()
        LB_SetAverages(currDevNet.DeviceAddress, averaging)
        gblSysMeasMtx.ReleaseMutex()
    End Sub

    Private Sub ResetMeasMode()
        ' CW mode with average power selected; pulse setup is disabled because it applies only to
        ' pulse mode.
        mnuPulseSetup.Enabled = False
        btnDutyCycle.Enabled = True
        mnuMeasDC.Enabled = True
        MeasMode = MEAS_MODE.CW
        mnuAvgPwr.Checked = True
        mnuModePeakPwr.Checked = False
    End Sub

    Private Sub ResetLimits()
        m_LLStyle = LIMIT_STYLE.LIMITS_OFF
        ' Setting the remembered style to off as well makes the next limits enable start
        ' single-sided in SetupLimitBtnMnus.
        m_LastLLStyle = m_LLStyle
        LB_SetLimitEnabled(currDevNet.DeviceAddress, m_LLStyle)
        ' Both limit kinds are cleared to 0 dBm: single-sided passes above the limit, and
        ' double-sided passes strictly between its two bounds.
        LB_SetSingleSidedLimit(currDevNet.DeviceAddress, 0, PWR_UNITS.DBM, SS_RULE.PASS_GT)
        LB_SetDoubleSidedLimit(currDevNet.DeviceAddress, 0, 0, PWR_UNITS.DBM, DS_RULE.PASS_BETWEEN_EXC)
        SetupLimitBtnMnus(False)
    End Sub

    Private Sub ResetAntiAlias()
        mnuAntiAlias.Checked = False
        SetAntiAliasing()
    End Sub

    Private Sub ResetPhysicalLayout()
        mnuDefaultConfig.PerformClick()
    End Sub

    Private Sub ResetOffsetsAndResponse()
        mnuMeasDisableOffsets.PerformClick()
        dbOffSet = 0
        ' ReDim with upper bound 201 gives 202 zeroed entries. The device call passes the first
        ' entry with a count of 0.
        ReDim responseCorrection(201)
        LB_SetResponse(currDevNet.DeviceAddress, responseCorrection(0), 0)
        ' Duty cycle preset is 0.1 expressed as a percentage, 10.
        dblDutyCyclePerCent = 0.1 * 100
        LB_SetDutyCyclePerCent(currDevNet.DeviceAddress, dblDutyCyclePerCent)
    End Sub

    Private Sub ResetTrigger()
        ' The preset trigger state is internal continuous, with trigger out disabled and neither
        ' TTL line inverted.
        SetupTriggerMenusButtons(TRIG_MODE.INT_CONT)
        SetupTriggerOutMenusButtons(FEATURE_STATE.ST_OFF)
        SetupTriggerInInvertButtons(FEATURE_STATE.ST_OFF)
        SetupTriggerOutInvertButtons(FEATURE_STATE.ST_OFF)
    End Sub

    Private Sub SetupTriggerInInvertButtons(ByVal triggerInInverted As FEATURE_STATE)
        LB_SetTTLTriggerInInverted(currDevNet.DeviceAddress, triggerInInverted)
        ' Any state other than ST_OFF counts as inverted.
        If triggerInInverted = FEATURE_STATE.ST_OFF Then
            mnuTriggerInInverted.Checked = False
        Else
            mnuTriggerInInverted.Checked = True
        End If
    End Sub

    Private Sub SetupTriggerOutInvertButtons(ByVal triggerOutInverted As FEATURE_STATE)
        LB_SetTTLTriggerOutInverted(currDevNet.DeviceAddress, triggerOutInverted)
        If triggerOutInverted = FEATURE_STATE.ST_OFF Then
            mnuTriggerOutInverted.Checked = False
        Else
            mnuTriggerOutInverted.Checked = True
        End If
    End Sub

    Private Sub ResetLogger()
        frmLogger.Close()
    End Sub

    Private Sub SetupTriggerOutMenusButtons(ByVal triggerOutState As FEATURE_STATE)
        LB_SetTTLTriggerOutEnabled(currDevNet.DeviceAddress, triggerOutState)
        ' Only ST_ON counts as enabled here; icon 12 marks trigger out on and icon 13 marks it
        ' off.
        mnuTriggerOutEnabled.Checked = IIf(triggerOutState = FEATURE_STATE.ST_ON, True, False)
        If triggerOutState = FEATURE_STATE.ST_ON Then
            'it is enabled
            btnTriggerOut.Image = imgIcons.Images(12)
        Else
            btnTriggerOut.Image = imgIcons.Images(13)
        End If
    End Sub

    ''' <summary>
    ''' Both branches pick the same mode, so the resulting trigger is always internal. Only the
    ''' Single check decides between single and continuous.
    ''' </summary>
    Private Sub mnuTrgInternal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTrgInternal.Click
        If mnuTrgInternal.Checked Then
            If mnuTrgSingle.Checked Then
                SetupTriggerMenusButtons(TRIG_MODE.INT_SNGL)
            Else
                SetupTriggerMenusButtons(TRIG_MODE.INT_CONT)
            End If
        Else
            If mnuTrgSingle.Checked Then
                SetupTriggerMenusButtons(TRIG_MODE.INT_SNGL)
            Else
                SetupTriggerMenusButtons(TRIG_MODE.INT_CONT)
            End If
        End If
    End Sub

    Private Sub mnuTrgExternal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTrgExternal.Click
        ' Called with False before the trigger input changes.
        SetUpRecorderStuff(False)

        gblSysMeasMtx.WaitOne()
        ' The TTL input is set here from the menu check, and SetupTriggerMenusButtons sets it
        ' again for the chosen mode.
        If mnuTrgExternal.Checked Then
            LB_SetTTLTriggerInEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_ON)
        Else
            LB_SetTTLTriggerInEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_OFF)
        End If
        gblSysMeasMtx.ReleaseMutex()

        If mnuTrgExternal.Checked Then
            If mnuTrgSingle.Checked Then
                SetupTriggerMenusButtons(TRIG_MODE.EXT_SNGL)
            Else
                SetupTriggerMenusButtons(TRIG_MODE.EXT_CONT)
            End If
        Else
            ' Unchecking external falls back to the internal handler, which picks internal single
            ' or continuous from the Single check.
            mnuTrgInternal_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Stores the trigger mode and sets up everything tied to it: icon, four menu checks, device
    ''' TTL input and the single-measurement controls. It ends by refreshing the status indicator.
    ''' </summary>
    Private Sub SetupTriggerMenusButtons(ByVal tm As TRIG_MODE)
        TriggerMode = tm
        Dim i As Long
        Select tm
            Case TRIG_MODE.INT_CONT
                btnTriggerIn.Image = imgIcons.Images(32)
                mnuTrgInternal.Checked = True
                mnuTrgExternal.Checked = False
                mnuTrgContinuous.Checked = True
                mnuTrgSingle.Checked = False

                gblSysMeasMtx.WaitOne()
                ' The return code is stored in i but not checked.
                i = LB_SetTTLTriggerInEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_OFF)
                gblSysMeasMtx.ReleaseMutex()

                ' The Measure button and Single Measurement menu are enabled only in single-shot
                ' modes, where each measurement is started by hand.
                btnMeasure.Enabled = False
                mnuSingleMeas.Enabled = False
            Case TRIG_MODE.INT_SNGL
                btnTriggerIn.Image = imgIcons.Images(33)
                mnuTrgInternal.Checked = True
                mnuTrgExternal.Checked = False
                mnuTrgContinuous.Checked = False
                mnuTrgSingle.Checked = True

                gblSysMeasMtx.WaitOne()
                i = LB_SetTTLTriggerInEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_OFF)
                gblSysMeasMtx.ReleaseMutex()

                btnMeasure.Enabled = True
                mnuSingleMeas.Enabled = True
            Case TRIG_MODE.EXT_CONT
                btnTriggerIn.Image = imgIcons.Images(34)
                mnuTrgInternal.Checked = False
                mnuTrgExternal.Checked = True
                mnuTrgContinuous.Checked = True
                mnuTrgSingle.Checked = False

                gblSysMeasMtx.WaitOne()
                ' External modes enable the device's TTL trigger input; internal modes disable it.
                i = LB_SetTTLTriggerInEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_ON)
                gblSysMeasMtx.ReleaseMutex()

                btnMeasure.Enabled = False
                mnuSingleMeas.Enabled = False
            Case TRIG_MODE.EXT_SNGL
                btnTriggerIn.Image = imgIcons.Images(35)
                mnuTrgInternal.Checked = False
                mnuTrgExternal.Checked = True
                mnuTrgContinuous.Checked = False
                mnuTrgSingle.Checked = True

                gblSysMeasMtx.WaitOne()
                i = LB_SetTTLTriggerInEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_ON)
                gblSysMeasMtx.ReleaseMutex()

                btnMeasure.Enabled = True
                mnuSingleMeas.Enabled = True
        End Select

        SetupStatusIndicator()
    End Sub

    Private Sub btnTriggerIn_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Each click advances the cycle INT_CONT, INT_SNGL, EXT_CONT, EXT_SNGL and back to
        ' INT_CONT, keeping the current measurement mode.
        Select Case TriggerMode
            Case TRIG_MODE.INT_CONT
                SetMeasurementMode(MeasMode, TRIG_MODE.INT_SNGL)
            Case TRIG_MODE.INT_SNGL
                SetMeasurementMode(MeasMode, TRIG_MODE.EXT_CONT)
            Case TRIG_MODE.EXT_CONT
                SetMeasurementMode(MeasMode, TRIG_MODE.EXT_SNGL)
            Case TRIG_MODE.EXT_SNGL
                SetMeasurementMode(MeasMode, TRIG_MODE.INT_CONT)
        End Select
    End Sub

    Private Sub mnuTriggerTimeout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTriggerTimeout.Click
        Dim caC As CChangeAttributeController = New CChangeAttributeController
        caC.lclSystemMtx = gblSysMeasMtx
        caC.myFrmMain = Me
        ' Measurements are paused only while the timeout is read or written, not while the dialog
        ' is open.
        caC.PauseMeasurements()

        ' The current device timeout is loaded into the dialog before it is shown, so Cancel
        ' leaves the device unchanged.
        LB_GetTTLTriggerInTimeOut(currDevNet.DeviceAddress, dlgTriggerTimeout.TimeOut)

        caC.ResumeMeasurements()
        dlgTriggerTimeout.ShowDialog()
        If dlgTriggerTimeout.DialogResult = System.Windows.Forms.DialogResult.OK Then
            caC.PauseMeasurements()

            LB_SetTTLTriggerInTimeOut(currDevNet.DeviceAddress, dlgTriggerTimeout.TimeOut)

            caC.ResumeMeasurements()
        End If
    End Sub

    Private Sub tmrMeasurementCycler_Tick(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tsmiSetupRecorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiSetupRecorder.Click
        Dim dlgRecorderOut As New dlgRecorder
        Dim changeAttributes As New CChangeAttributeController()
        Dim dblZeroLevel As Double
        Dim dblOneLevel As Double
        Dim pwrUnits As PWR_UNITS

        changeAttributes.lclSystemMtx = gblSysMeasMtx

        gblSysMeasMtx.WaitOne()
        ' Current recorder levels and units are read under the mutex to fill the dialog.
        LB_GetRecorderOutSetup(currDevNet.DeviceAddress, dblZeroLevel, dblOneLevel, pwrUnits)
        gblSysMeasMtx.ReleaseMutex()

        dlgRecorderOut.Units = pwrUnits
        dlgRecorderOut.OneVoltLevel = dblOneLevel
        dlgRecorderOut.ZeroVoltLevel = dblZeroLevel
        changeAttributes.myFrmMain = Me
        ' Measurements stay paused for as long as the dialog is open and resume before any new
        ' values are written.
        changeAttributes.PauseMeasurements()
        dlgRecorderOut.myFrmMain = Me
        dlgRecorderOut.ShowDialog()
        changeAttributes.ResumeMeasurements()
        ' New levels are sent only on OK; otherwise the device keeps the values read above.
        If dlgRecorderOut.DialogResult = Windows.Forms.DialogResult.OK Then
            dblOneLevel = dlgRecorderOut.OneVoltLevel
            dblZeroLevel = dlgRecorderOut.ZeroVoltLevel
            pwrUnits = dlgRecorderOut.Units

            gblSysMeasMtx.WaitOne()
            LB_SetRecorderOutSetup(currDevNet.DeviceAddress, dblZeroLevel, dblOneLevel, pwrUnits)
            gblSysMeasMtx.ReleaseMutex()
        End If
    End Sub

    Private Sub tsmiEnableRecorder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiEnableRecorder.Click


        ' Chr(13) & Chr(10) is a carriage return and line feed. Cancel unchecks the menu item and
        ' leaves recorder out without calling SetUpRecorderStuff.
        If MsgBox("You have selected recorder out mode. Recorder out requires " & Chr(13) & Chr(10) &
                  "rapid updates. This performance requirement will make the " & Chr(13) & Chr(10) &
                  "user interface unavailable." & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                  "Recorder out may be exited at any time with a single click." & Chr(13) & Chr(10) & Chr(13) & Chr(10) &
                  "Select ""OK"" to enter recorder out mode." & Chr(13) & Chr(10) &
                  "Select ""Cancel"" to return to normal mode", vbOKCancel + vbInformation, "Entering Recorder Out") = vbCancel Then
            tsmiEnableRecorder.Checked = False
            Exit Sub
        End If

        ' Recorder out starts with the menu's current check state. The next modal message box
        ' stays open for the whole session, and clicking OK on it is the exit.
        SetUpRecorderStuff(tsmiEnableRecorder.Checked)
        MsgBox("Recorder out is on. To exit recorder out" & Chr(13) & Chr(10) & "click ""OK""",
               vbExclamation, "Recorder Out - SN:" & currDevNet.SerialNumber.ToString & " " &
                                "Addr: " & currDevNet.DeviceAddress.ToString)
        ' After the user clicks OK the item is unchecked and recorder out is turned off again
        ' before the reset notice appears.
        tsmiEnableRecorder.Checked = False
        SetUpRecorderStuff(tsmiEnableRecorder.Checked)
        MsgBox("The sensor has been reset.", vbExclamation, "Exit Recorder Out")


    End Sub

End Class
