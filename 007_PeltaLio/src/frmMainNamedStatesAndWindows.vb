' Handles the main window's menu actions for saving, recalling and managing named device states,
' editing CW and pulse references, choosing the display colour and opening logger, ratio and burst
' windows. Most device work follows one pattern: build a CChangeAttributeController on the shared
' gblSysMeasMtx, pause measurements, call LB_ functions with currDevNet.DeviceAddress, then
' resume. Named-state menus share the same name-list parsing before showing their dialogs. A
' recall pulls frequency, units, references, offset, duty cycle, limit, filter and response
' settings back into the form's fields, then refreshes the controls and the measurement mode.
' Closing the window removes it from pmForms and exits the application when no frmMain remains
' open.
Imports System.Threading
Imports System.Threading.Thread

Partial Public Class frmMain
    Inherits Form
    Implements ISource, ICWMeasurementSource, IPulseMeasurementSource, IBurstMeasurementSource, IMeasSource

    ''' <summary>
    ''' Groups the index, bus address and serial number that describe one sensor.
    ''' </summary>
    Public Structure SensorDescription_Struct
        Dim DeviceIndex As Integer
        Dim DeviceAddress As Integer
        Dim SerialNumber As String
    End Structure

    Enum MeasurementMode
        CONTINUOUS_CW
        DISCONTINUOUS_CW
        PULSE_POWER
        PEAK_POWER
    End Enum

    ''' <summary>
    ''' Shows the recall dialog pre-filled with the device's stored state names and the last name
    ''' used, then restores the chosen state on the device and copies its settings back into the
    ''' form.
    ''' </summary>
    Private Sub RecallNamedStateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecallNamedStateToolStripMenuItem.Click
        Dim cac As New CChangeAttributeController

        Dim dlg As New dlgRecallNamedState()
        Dim lReturn As Integer
        Dim nRestoredMode As Integer
        Dim sName As String
        Dim nMaxNameBufSize As Integer = 1000
        ' The buffer is filled with null characters so the first null left after the call marks
        ' where the returned text ends.
        Dim sNameBuf As String = StrDup(nMaxNameBufSize, vbNullChar)

        cac.lclSystemMtx = gblSysMeasMtx
        cac.myFrmMain = Me

        lReturn = LB_GetNamedStateCount(currDevNet.DeviceAddress)

        If lReturn > 0 Then
            lReturn = LB_GetNamedStateNames(currDevNet.DeviceAddress, sNameBuf, nMaxNameBufSize)
            If (nMaxNameBufSize > 0) Then
                ' The reply is clipped to nMaxNameBufSize and then cut at the first null, leaving
                ' a tab-separated list. Example: "A<tab>B<tab>" followed by nulls becomes
                ' "A<tab>B<tab>", which Split turns into {"A","B",""}.
                sNameBuf = Mid$(sNameBuf, 1, nMaxNameBufSize)
                If (InStr(sNameBuf, vbNullChar) > 0) Then
                    sNameBuf = Mid$(sNameBuf, 1, InStr(sNameBuf, vbNullChar) - 1)
                End If
                Dim vNames() As String
                vNames = Split(sNameBuf, vbTab)
                ' A trailing tab leaves an empty last element, and this step drops it, so
                ' {"A","B",""} becomes {"A","B"}.
                If (vNames(vNames.GetUpperBound(0)).Trim.Length = 0) Then
                    ReDim Preserve vNames(vNames.GetUpperBound(0) - 1)
                End If
                dlg.SetNames(vNames)
            Else
                dlg.ClearNames()
            End If
        Else
            dlg.ClearNames()
        End If

        ' Pre-fills the dialog with the name from the previous save or recall in this window.
        If m_lastNamedState <> Nothing Then
            dlg.StateName = m_lastNamedState
        End If

        dlg.ShowDialog()
        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            sName = dlg.StateName
            ' The name is stored before the length check, so even an empty entry replaces the
            ' remembered name.
            m_lastNamedState = sName
            If sName.Length < 1 Then
                MessageBox.Show("State name must be at least one character long...", "Recall Named State", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' Measurements are paused only around the restore call and not while the dialog is
            ' open.
            cac.PauseMeasurements()
            nRestoredMode = LB_RestoreCurrStateFrom(currDevNet.DeviceAddress, sName)
            cac.ResumeMeasurements()

            ' A negative result skips every refresh below, so the form keeps its current settings.
            If nRestoredMode >= 0 Then
                ' All three measurement timers stop before the restored settings are read back
                ' from the device.
                tmrCW.Enabled = False
                tmrPls.Enabled = False
                tmrRO.Enabled = False

                cac.PauseMeasurements()

                lReturn = LB_GetFrequency(currDevNet.DeviceAddress, dblFrequency)
                lReturn = LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, displayPwrUnits)

                lReturn = LB_GetCWReference(currDevNet.DeviceAddress, lastCWMeas, lastCWUnits)
                lReturn = LB_GetPulseReference(currDevNet.DeviceAddress, lastPlsPulse, lastPlsPk, lastPlsAvg, lastPlsDC, lastPlsUnits)
                lReturn = LB_GetDutyCyclePerCent(currDevNet.DeviceAddress, dblDutyCyclePerCent)
                lReturn = LB_GetDutyCycleEnabled(currDevNet.DeviceAddress, blnDutyCycleEnabled)
                lReturn = LB_GetOffset(currDevNet.DeviceAddress, dbOffSet)
                lReturn = LB_GetOffsetEnabled(currDevNet.DeviceAddress, blnOffsetEnabled)

                lReturn = LB_GetLimitEnabled(currDevNet.DeviceAddress, m_LLStyle)
                ' Copies the restored limit style into m_LastLLStyle as well, so both fields agree
                ' after a recall.
                m_LastLLStyle = m_LLStyle

                ' The filter state is read now but applied to btnFilter and mnuAntiAlias only at
                ' the end, after the mode switch.
                Dim fltrState As FEATURE_STATE
                lReturn = LB_GetAntiAliasingEnabled(currDevNet.DeviceAddress, fltrState)

                lReturn = LB_GetResponseEnabled(currDevNet.DeviceAddress, blnResponseEnabled)

                ' Measurements resume before the controls are updated; the steps below only read
                ' the values fetched above.
                cac.ResumeMeasurements()
                If blnDutyCycleEnabled Then
                    btnDutyCycle.Image = imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
                    mnuOffsetEnabled.Checked = blnDutyCycleEnabled
                    drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
                    mnuMeasOffset.Checked = blnDutyCycleEnabled
                Else
                    btnDutyCycle.Image = imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
                    mnuOffsetEnabled.Checked = blnDutyCycleEnabled
                    drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
                    mnuMeasOffset.Checked = blnDutyCycleEnabled
                End If

                OffsetEnableChanged(blnOffsetEnabled)
                ResponseEnableChanged(blnResponseEnabled)

                If m_LLStyle <> LIMIT_STYLE.LIMITS_OFF Then
                    SetupLimitBtnMnus(True)
                Else
                    SetupLimitBtnMnus(False)
                End If

                ' The frequency display is forced to GHz, so the slider takes Hz divided by 1e9.
                ' Example: 2.4e9 Hz gives a slider value of 2.4.
                tsGHZ.PerformClick()
                displayFrqUnits = FRQ_UNITS.GHZ
                slFreq.Value = dblFrequency / 1000000000
                StartFreqChangeTimer()
                SetPwrUnits(displayPwrUnits)

                ' Codes 1 and 2 select CW mode and enable the recorder controls; codes 3 and 4
                ' select pulse mode and disable them. Any other non-negative code leaves the
                ' measurement mode and recorder controls as they were.
                If nRestoredMode = 1 Or nRestoredMode = 2 Then
                    SetMeasurementMode(MEAS_MODE.CW, TriggerMode)
                    RecorderToolStripMenuItem.Enabled = True
                    tsmiEnableRecorder.Enabled = True
                    tsmiSetupRecorder.Enabled = True
                    btnRec.Enabled = True
                ElseIf nRestoredMode = 3 Or nRestoredMode = 4 Then
                    SetMeasurementMode(MEAS_MODE.PULSE, TriggerMode)
                    RecorderToolStripMenuItem.Enabled = False
                    tsmiEnableRecorder.Enabled = False
                    tsmiSetupRecorder.Enabled = False
                    btnRec.Enabled = False
                End If

                If fltrState = FEATURE_STATE.ST_ON Then
                    btnFilter.Image = imgIcons.Images(31)
                    mnuAntiAlias.Checked = True
                Else
                    btnFilter.Image = imgIcons.Images(30)
                    mnuAntiAlias.Checked = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the device's current state under a name the user picks. Measurements stay paused from
    ''' the name lookup until the dialog closes.
    ''' </summary>
    Private Sub SaveNamedStateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveNamedStateToolStripMenuItem.Click
        Dim cac As New CChangeAttributeController
        Dim dlg As New dlgSaveNamedState
        Dim sName As String
        Dim nMaxNameBufSize As Integer = 1000
        Dim sNameBuf As String = StrDup(nMaxNameBufSize, vbNullChar)
        Dim lReturn As Integer

        cac.lclSystemMtx = gblSysMeasMtx
        cac.myFrmMain = Me

        ' The pause covers the dialog as well, so every exit below must call ResumeMeasurements
        ' once.
        cac.PauseMeasurements()
        If LB_GetNamedStateCount(currDevNet.DeviceAddress) > 0 Then
            lReturn = LB_GetNamedStateNames(currDevNet.DeviceAddress, sNameBuf, nMaxNameBufSize)
            If (nMaxNameBufSize > 0) Then
                sNameBuf = Mid$(sNameBuf, 1, nMaxNameBufSize)
                If (InStr(sNameBuf, vbNullChar) > 0) Then
                    sNameBuf = Mid$(sNameBuf, 1, InStr(sNameBuf, vbNullChar) - 1)
                End If
                Dim vNames() As String
                vNames = Split(sNameBuf, vbTab)
                ' Drops the empty element that a trailing tab leaves after the split, as in the
                ' recall handler.
                If (vNames(vNames.GetUpperBound(0)).Trim.Length = 0) Then
                    ReDim Preserve vNames(vNames.GetUpperBound(0) - 1)
                End If
                dlg.SetNames(vNames)
            Else
                dlg.ClearNames()
            End If
        Else
            dlg.ClearNames()
        End If

        If m_lastNamedState <> Nothing Then
            dlg.StateName = m_lastNamedState
        End If

        dlg.ShowDialog()

        If dlg.DialogResult = Windows.Forms.DialogResult.OK Then
            sName = dlg.StateName
            m_lastNamedState = sName
            If sName.Length < 1 Then
                MessageBox.Show("State name must be at least one character long...", "Recall Named State", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' This early return resumes measurements itself, because it skips the resume at
                ' the end of the method.
                cac.ResumeMeasurements()
                Return
            End If

            lReturn = LB_SaveCurrStateTo(currDevNet.DeviceAddress, sName)
        End If

        cac.ResumeMeasurements()
    End Sub

    ''' <summary>
    ''' Opens the named-state manager with the current device and its state names, and keeps
    ''' measurements paused until the modal dialog closes.
    ''' </summary>
    Private Sub ManageNamedStatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageNamedStatesToolStripMenuItem.Click
        Dim cac As New CChangeAttributeController
        Dim dlg As New dlgManageNamedStates With {.currDev = currDevNet}
        Dim nMaxNameBufSize As Integer = 1000
        Dim sNameBuf As String = StrDup(nMaxNameBufSize, vbNullChar)
        Dim lReturn As Integer

        cac.lclSystemMtx = gblSysMeasMtx
        cac.myFrmMain = Me

        cac.PauseMeasurements()
        If LB_GetNamedStateCount(currDevNet.DeviceAddress) > 0 Then
            lReturn = LB_GetNamedStateNames(currDevNet.DeviceAddress, sNameBuf, nMaxNameBufSize)
            If (nMaxNameBufSize > 0) Then
                sNameBuf = Mid$(sNameBuf, 1, nMaxNameBufSize)
                If (InStr(sNameBuf, vbNullChar) > 0) Then
                    sNameBuf = Mid$(sNameBuf, 1, InStr(sNameBuf, vbNullChar) - 1)
                End If
                Dim vNames() As String
                vNames = Split(sNameBuf, vbTab)
                If (vNames(vNames.GetUpperBound(0)).Trim.Length = 0) Then
                    ReDim Preserve vNames(vNames.GetUpperBound(0) - 1)
                End If
                dlg.SetNames(vNames)
            Else
                dlg.ClearNames()
            End If
        Else
            dlg.ClearNames()
        End If

        dlg.ShowDialog()
        cac.ResumeMeasurements()
    End Sub

    ''' <summary>
    ''' Edits the reference for the active mode while measurements are paused; any other mode only
    ''' pauses and resumes.
    ''' </summary>
    Private Sub SetReferenceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetReferenceToolStripMenuItem.Click
        Dim cac As New CChangeAttributeController()
        cac.lclSystemMtx = gblSysMeasMtx
        cac.myFrmMain = Me
        cac.PauseMeasurements()
        If MeasMode = MEAS_MODE.CW Then
            Dim dlg As New dlgSetCWRef

            Dim dblNewRef As Double
            Dim uNewRefUnits As PWR_UNITS

            Dim lReturn As Long
            ' Reads the current CW reference and units so the dialog opens with them; the
            ' reference is written back only when the user confirms with OK.
            lReturn = LB_GetCWReference(currDevNet.DeviceAddress, dblNewRef, uNewRefUnits)
            dlg.CWRef = dblNewRef
            dlg.CWRefUnits = uNewRefUnits
            dlg.ShowDialog()

            If dlg.DialogResult = DialogResult.OK Then
                dblNewRef = dlg.CWRef
                uNewRefUnits = dlg.CWRefUnits


                lReturn = LB_SetCWReference(currDevNet.DeviceAddress, dblNewRef, uNewRefUnits)

            End If
        ElseIf MeasMode = MEAS_MODE.PULSE Then
            Dim dlg As New dlgSetPulseRef

            Dim dblNewRef As Double
            Dim dblNewPk As Double
            Dim dblNewAvg As Double
            Dim dblNewDC As Double
            Dim uNewRefUnits As PWR_UNITS


            Dim lReturn As Long
            lReturn = LB_GetPulseReference(currDevNet.DeviceAddress, dblNewRef, dblNewPk, dblNewAvg, dblNewDC, uNewRefUnits)
            dlg.PulseRef = dblNewRef
            dlg.PeakRef = dblNewPk
            dlg.AvgRef = dblNewAvg
            ' The device keeps the duty-cycle reference as a fraction, but the dialog shows a
            ' percentage. Example: 0.25 is shown as 25, and an entered 25 is stored as 0.25.
            dlg.DCRef = dblNewDC * 100.0#
            dlg.PulseRefUnits = uNewRefUnits
            dlg.ShowDialog()

            If dlg.DialogResult = DialogResult.OK Then
                dblNewRef = dlg.PulseRef
                dblNewPk = dlg.PeakRef
                dblNewAvg = dlg.AvgRef
                dblNewDC = dlg.DCRef / 100.0#
                uNewRefUnits = dlg.PulseRefUnits

                lReturn = LB_SetPulseReference(currDevNet.DeviceAddress, dblNewRef, dblNewPk, dblNewAvg, dblNewDC, uNewRefUnits)
            End If
        End If
        cac.ResumeMeasurements()
    End Sub

    ''' <summary>
    ''' A single handler serves all six colour items; the item's Tag picks the colour, which is kept
    ''' both in m_displayForeColor and in saved settings.
    ''' </summary>
    Private Sub tsmiColorGreen_Click(sender As Object, e As EventArgs) Handles tsmiColorGreen.Click, tsmiColorYellow.Click, tsmiColorBlue.Click, tsmiColorRed.Click, tsmiColorGray.Click, tsmiColorWhite.Click

        Dim tsmiColor As ToolStripMenuItem = DirectCast(sender, Global.System.Windows.Forms.ToolStripMenuItem)

        ' UCase makes the Tag match case-insensitive. A Tag with no matching case leaves the
        ' colour unchanged, but the current colour is still applied to every display below.
        Select Case UCase(tsmiColor.Tag)
            Case "GREEN"
                m_displayForeColor = Color.Lime
                My.Settings.DisplayColor = Color.Lime
            Case "RED"
                m_displayForeColor = Color.Red
                My.Settings.DisplayColor = Color.Red
            Case "BLUE"
                m_displayForeColor = Color.FromArgb(64, 64, 255)
                My.Settings.DisplayColor = Color.FromArgb(64, 64, 255)
            Case "YELLOW"
                m_displayForeColor = Color.Yellow
                My.Settings.DisplayColor = Color.Yellow
            Case "GRAY"
                m_displayForeColor = Color.Gray
                My.Settings.DisplayColor = Color.Gray
            Case "WHITE (DEFAULT)"
                m_displayForeColor = Color.White
                My.Settings.DisplayColor = Color.White
        End Select
        mdsAvg.ForeColor = m_displayForeColor
        mdsPk.ForeColor = m_displayForeColor
        mdsCrF.ForeColor = m_displayForeColor
        mdsDC.ForeColor = m_displayForeColor

        mdsDisplayPwr.ForeColor = m_displayForeColor
        mdsDisplayFreq.ForeColor = m_displayForeColor
        mdsOptionalInd.ForeColor = m_displayForeColor
        mdsMeasTick.ForeColor = m_displayForeColor

        ' A fail indicator that is red or dim gray keeps its colour; any other backing is replaced
        ' with a darker shade of the new text colour.
        If mdsFail.BackColor <> Color.Red And mdsFail.BackColor <> Color.DimGray Then
            Select Case m_displayForeColor
                Case Color.Yellow
                    mdsFail.BackColor = Color.Olive
                Case Color.Lime
                    mdsFail.BackColor = Color.DarkGreen
                Case Color.White
                    mdsFail.BackColor = Color.DarkGray
                Case Color.Gray
                    mdsFail.BackColor = Color.DarkGray
                Case Color.Red
                    mdsFail.BackColor = Color.DarkRed
                ' The custom blue made by FromArgb matches none of the named colours above, so it
                ' falls through to DarkBlue.
                Case Else
                    mdsFail.BackColor = Color.DarkBlue
            End Select
        End If
    End Sub

    Private Sub slFreq_MouseLeave(sender As Object, e As EventArgs)
        slFreq.Cursor = Cursors.Default
    End Sub

    Private Sub slFreq_MouseEnter(sender As Object, e As EventArgs)
        slFreq.Cursor = Cursors.Hand
    End Sub

    ''' <summary>
    ''' The drop-down items here and below forward to the matching main-menu item, so each setting
    ''' has one handler.
    ''' </summary>
    Private Sub drpMnuMeasOffsets_Click(sender As Object, e As EventArgs) Handles drpMnuMeasOffsets.Click
        mnuOffsetEnabled.PerformClick()
    End Sub

    Private Sub drpMnuResponseSetup_Click(sender As Object, e As EventArgs) Handles drpMnuResponseSetup.Click
        mnuResponseSetup.PerformClick()
    End Sub

    Private Sub drpMnuResponseEnabled_Click(sender As Object, e As EventArgs) Handles drpMnuResponseEnabled.Click
        mnuResponseEnabled.PerformClick()
    End Sub

    Private Sub EnabledToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles drpMnuDCEnabled.Click
        mnuDCEnabled.PerformClick()
    End Sub


    ''' <summary>
    ''' Makes the device selection dialog visible so another power meter can be chosen.
    ''' </summary>
    Private Sub NewPowerMeterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewPowerMeterToolStripMenuItem.Click
        dlgSelectDevice.Visible = True
    End Sub

    ''' <summary>
    ''' Keeps at most one pulse logger per window. A logger that reports IsClosed is discarded and
    ''' replaced by a new one that takes this form as its data source.
    ''' </summary>
    Private Sub PulseLoggerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PulseLoggerToolStripMenuItem.Click
        If Not (IsNothing(frmPulseLog1)) Then
            If frmPulseLog1.IsClosed Then
                frmPulseLog1 = Nothing
            End If
        End If

        If IsNothing(frmPulseLog1) Then
            frmPulseLog1 = New frmPulseLogger()
            frmPulseLog1.AddSource(Me)
            frmPulseLog1.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same single-instance rule as the pulse logger, for the CW logger.
    ''' </summary>
    Private Sub CWLoggerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CWLoggerToolStripMenuItem.Click
        If Not (IsNothing(frmCWLog1)) Then
            If frmCWLog1.IsClosed Then
                frmCWLog1 = Nothing
            End If
        End If

        If IsNothing(frmCWLog1) Then
            frmCWLog1 = New frmCWLogger()
            frmCWLog1.AddSource(Me)
            frmCWLog1.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same single-instance rule for the burst logger, which is also brought to the front. If one
    ''' is already open, nothing happens.
    ''' </summary>
    Friend Sub OpenBurstLogger()
        If Not (IsNothing(frmBurstLog1)) Then
            If frmBurstLog1.IsClosed Then
                frmBurstLog1 = Nothing
            End If
        End If

        If IsNothing(frmBurstLog1) Then
            frmBurstLog1 = New frmBurstLogger()
            frmBurstLog1.AddSource(Me)
            frmBurstLog1.Show()
            frmBurstLog1.BringToFront()
        End If
    End Sub

    Private Sub BurstLoggerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BurstLoggerToolStripMenuItem.Click
        OpenBurstLogger()
    End Sub

    Private Sub SetupToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SetupToolStripMenuItem1.Click
        mnuDCSetup.PerformClick()
    End Sub

    Private Sub SetupToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles SetupToolStripMenuItem2.Click
        mnuLimitsSetup.PerformClick()
    End Sub

    ''' <summary>
    ''' The visible-sensor list opens first; a new ratio window is then created and shown only if no
    ''' measurement logger form is open.
    ''' </summary>
    Private Sub ListOfSensorsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ListOfSensorsToolStripMenuItem.Click
        dlgSelectDevice.OpenVisibleSensors()

        Dim newRatioMeasWinForm As New frmRatioMeasSetup

        ' If a measurement logger form is already open, it is focused instead and the new form is
        ' never shown.
        For Each f As Form In My.Application.OpenForms
            If TypeOf f Is frmMeasurementLogger Then
                MessageBox.Show("Only one ratio measurement form is permitted", "Ratio Measurements", MessageBoxButtons.OK, MessageBoxIcon.Information)
                f.Select()
                Exit Sub
            End If
        Next

        ' Centres the new form over this window. Example: X = 100 and Width = 800 with a 400-wide
        ' child gives 100 + 400 - 200 = 300.
        newRatioMeasWinForm.Location = New Point(Location.X + (Me.Width / 2) - (newRatioMeasWinForm.Width / 2), Location.Y + (Me.Height / 2) - (newRatioMeasWinForm.Height / 2))
        newRatioMeasWinForm.Show()
    End Sub

    Private Sub drpMnuLimitsEnabled_Click(sender As Object, e As EventArgs) Handles drpMnuLimitsEnabled.Click
        mnuLimitsEnabled.PerformClick()
    End Sub


    ''' <summary>
    ''' Copies the latest readings as text. CW mode copies a single line; pulse mode copies average,
    ''' pulse, peak, duty cycle and crest factor, one per line.
    ''' </summary>
    Private Sub mnuCopy_Click(sender As Object, e As EventArgs) Handles mnuCopy.Click

        If MeasMode = MEAS_MODE.CW Then
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText("CW = " + DisplayString(cwMeas, displayPwrUnits))
        ElseIf MeasMode = MEAS_MODE.PULSE Then
            My.Computer.Clipboard.SetText("Avg = " + DisplayString(plsAvg, displayPwrUnits) +
                                                      vbCrLf + "Pulse = " + DisplayString(plsPulse, displayPwrUnits) +
                                                      vbCrLf + "Peak = " + DisplayString(plsPk, displayPwrUnits) +
                                                      vbCrLf + "DC = " + (plsDC * 100.0).ToString("####0.0000 ") + "%" +
                                                      vbCrLf + "CrF = " + plsCrf.ToString("####0.000 ") + "dB" + vbCrLf)
        End If
    End Sub

    Private Sub CheckProcStart()
        ' Blocks the calling thread for half a second, so on the UI thread the window stops
        ' responding for that time.
        Sleep(500)
    End Sub

    ''' <summary>
    ''' Switches on only the timer that matches MeasMode and switches off the other two; a mode
    ''' outside these three leaves all of them off.
    ''' </summary>
    Friend Sub RestoreMeasurementTimer()
        tmrCW.Enabled = MeasMode = MEAS_MODE.CW
        tmrPls.Enabled = MeasMode = MEAS_MODE.PULSE
        tmrRO.Enabled = MeasMode = MEAS_MODE.RECORDEROUT_MODE

    End Sub

    ''' <summary>
    ''' Remembers the current mode in savedMeasMode and stops all measurement timers before opening
    ''' the modeless burst dialog.
    ''' </summary>
    Private Sub mnuBurstMeasurement_Click(sender As Object, e As EventArgs) Handles mnuBurstMeasurement.Click
        Dim cac As New CChangeAttributeController
        savedMeasMode = MeasMode
        tmrCW.Enabled = False
        tmrPls.Enabled = False
        tmrRO.Enabled = False

        dlgBurst1 = New dlgBurst()
        dlgBurst1.Address = currDevNet.DeviceAddress
        dlgBurst1.lclFrmMain = Me


        cac.lclSystemMtx = gblSysMeasMtx

        ' The burst dialog gets its own controller bound to the shared measurement mutex, so its
        ' device calls use the same lock as this form.
        dlgBurst1.CAC = cac

        dlgBurst1.Show()
    End Sub

    ''' <summary>
    ''' The slider works in GHz and the device in Hz. Example: a slider value of 1.5 sets
    ''' dblFrequency to 1.5e9 before UpdateFrequency runs.
    ''' </summary>
    Private Sub slFreq_ValueChanged(sender As LBSlider, newValue As Double) Handles slFreq.ValueChanged
        dblFrequency = slFreq.Value * 1000000000.0
        UpdateFrequency()
    End Sub

    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Dim myFormCollection As System.Windows.Forms.FormCollection

        Dim i As Integer
        Dim indx1 As Integer

        Dim frmCnt As Integer
        myFormCollection = Application.OpenForms()
        ' The window is hidden at once while the shared form list is updated.
        Me.Hide()

        indx1 = -1
        i = 0
        ' Once this form is found, each later entry moves down one slot. Example: {A, Me, C}
        ' becomes {A, C, C}, and the ReDim below trims it to {A, C}.
        While i < pmForms.Length
            If indx1 < 0 Then
                If Me Is pmForms(i) Then
                    indx1 = i
                End If
            Else
                pmForms(i - 1) = pmForms(i)
            End If
            i += 1
        End While

        ReDim Preserve pmForms(pmForms.Length - 2)

        ' Other windows on the same serial number re-enable their measurement timers once this one
        ' has closed.
        For Each f As frmMain In pmForms
            If f.SN = SN Then
                f.ReenableAllMeasurementTimes()
            End If
        Next

        For i = 0 To myFormCollection.Count - 1
            If TypeOf myFormCollection(i) Is frmMain Then
                frmCnt = frmCnt + 1
            End If
        Next

        ' With no frmMain left open, the application exits and shuttingdown is set; otherwise
        ' shuttingdown is cleared.
        If frmCnt = 0 Then
            Application.Exit()
            shuttingdown = True
        Else
            shuttingdown = False
        End If
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Re-raises each burst result from the dialog with this form as the source, and also as a
    ''' plain measurement that uses the average power as its value.
    ''' </summary>
    Private Sub dlgBurst1_NewBurstData(source As IBurstMeasurementSource, freq As Double, Offset_us As Double, Sweep_us As Double, Peak As Double, Avg As Double, Min As Double) Handles dlgBurst1.NewBurstData
        RaiseEvent NewBurstData(Me, freq, Offset_us, Sweep_us, Peak, Avg, Min)
        RaiseEvent NewMeasData(Me, freq, Avg)
    End Sub

End Class
