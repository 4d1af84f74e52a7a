' Pulls instrument settings back from the driver and mirrors them onto the main form's buttons,
' menus and frequency slider, either after recalling a numbered register or after
' LB_ReadStateFromINI. Both paths stop the three measurement timers and put their driver reads
' between PauseMeasurements and ResumeMeasurements on a CChangeAttributeController given the
' form's gblSysMeasMtx. They then update the UI from the shared form fields those reads filled.
' The rest wires menu and toolbar items to extended averaging, max hold, the 75 ohm pad and
' trigger modes, implements ISource so other code can set frequency and fire single measurements,
' and opens help files that sit beside the executable.
Option Strict Off
Option Explicit On

Imports PeltaLio.Gbl_Library
Imports System.Math

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	Implements ISource

    ''' <summary>
    ''' Recalls a saved register chosen in dlgRecall and, if the driver reports success, reloads
    ''' every mirrored setting from the device and refreshes the UI. Nothing changes when the dialog
    ''' is cancelled or the recall returns a negative value.
    ''' </summary>
    Private Sub tsmiRecall_Click(sender As Object, e As EventArgs) Handles tsmiRecall.Click
        Dim cac1 As New CChangeAttributeController
        Dim register As Integer

        ' The controller needs the shared measurement lock and the form before PauseMeasurements
        ' can be called.
        cac1.lclSystemMtx = Me.gblSysMeasMtx
        cac1.myFrmMain = Me

        With dlgRecall
            ' Starts the dialog at register 1 on every open.
            .register = 1

            .ShowDialog()

            If .DialogResult = DialogResult.OK Then
                ' The dialog counts registers from 1 while the driver counts from 0, so choosing
                ' register 1 sends 0.
                register = .register - 1

                ' The recall runs between a pause and a resume so the measurement loop does not
                ' talk to the device while it changes.
                cac1.PauseMeasurements()
                Dim retVal As Long = LB_Recall(currDevNet.DeviceAddress, register)
                cac1.ResumeMeasurements()

                ' A non-negative value means the recall succeeded. The same value is checked again
                ' further down to choose CW or pulse mode.
                Dim drvrerr As Integer = retVal
                If drvrerr >= 0 Then
                    ' The timers are stopped only after a successful recall and are not re-enabled
                    ' here. Code run later, such as SetMeasurementMode, is left to restart them.
                    tmrCW.Enabled = False
                    tmrPls.Enabled = False
                    tmrRO.Enabled = False

                    ' A second pause covers the block of reads that copy the recalled state into
                    ' form fields.
                    cac1.PauseMeasurements()

                    drvrerr = LB_GetFrequency(currDevNet.DeviceAddress, dblFrequency)
                    drvrerr = LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, displayPwrUnits)
                    drvrerr = LB_GetCWReference(currDevNet.DeviceAddress, lastCWMeas, lastCWUnits)
                    drvrerr = LB_GetPulseReference(currDevNet.DeviceAddress, lastPlsPulse, lastPlsPk, lastPlsAvg, lastPlsDC, lastPlsUnits)

                    drvrerr = LB_GetDutyCyclePerCent(currDevNet.DeviceAddress, dblDutyCyclePerCent)
                    drvrerr = LB_GetDutyCycleEnabled(currDevNet.DeviceAddress, blnDutyCycleEnabled)
                    drvrerr = LB_GetOffset(currDevNet.DeviceAddress, dbOffSet)
                    drvrerr = LB_GetOffsetEnabled(currDevNet.DeviceAddress, blnOffsetEnabled)
                    drvrerr = LB_GetLimitEnabled(currDevNet.DeviceAddress, m_LLStyle)
                    ' Records the recalled limit style as the last one as well, so both fields
                    ' match after a recall.
                    m_LastLLStyle = m_LLStyle

                    Dim anflag As Gbl_Library.LB2_Declarations.FEATURE_STATE
                    drvrerr = LB_GetAntiAliasingEnabled(currDevNet.DeviceAddress, anflag)

                    drvrerr = LB_GetResponseEnabled(currDevNet.DeviceAddress, blnResponseEnabled)

                    cac1.ResumeMeasurements()

                    ' Both branches run the same assignments. The IIf picks icon 8 when duty cycle
                    ' is on and 7 when it is off.
                    If blnDutyCycleEnabled Then
                        Me.btnDutyCycle.Image = Me.imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
                        mnuOffsetEnabled.Checked = blnDutyCycleEnabled
                        drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
                        mnuMeasOffset.Checked = blnDutyCycleEnabled
                    Else
                        Me.btnDutyCycle.Image = Me.imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
                        mnuOffsetEnabled.Checked = blnDutyCycleEnabled
                        drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
                        mnuMeasOffset.Checked = blnDutyCycleEnabled
                    End If

                    OffsetEnableChanged(blnOffsetEnabled)

                    ResponseEnableChanged(blnResponseEnabled)

                    ' LS_NONE means limits are off, so the limit buttons and menus are set up as
                    ' disabled.
                    If m_LLStyle = Gbl_Library.LB2_Declarations.LIMIT_STYLE.LS_NONE Then
                        SetupLimitBtnMnus(False)
                    Else
                        SetupLimitBtnMnus(True)
                    End If

                    ' Selects GHz on the toolbar and then sets displayFrqUnits directly, so the
                    ' slider value computed next is read in GHz.
                    tsGHZ.PerformClick()

                    displayFrqUnits = GblThreadDecls.FRQ_UNITS.GHZ
                    ' The driver frequency is in hertz and the slider is in GHz, so 2.45e9 becomes
                    ' 2.45.
                    slFreq.Value = dblFrequency / 1000000000

                    StartFreqChangeTimer()
                    SetPwrUnits(displayPwrUnits)

                    ' Return values 1 and 2 select CW mode and enable the recorder controls.
                    ' Values 3 and 4 select pulse mode and disable them. Any other non-negative
                    ' value leaves the mode and recorder controls as they were.
                    If retVal = 1 Or retVal = 2 Then
                        SetMeasurementMode(GblThreadDecls.MEAS_MODE.CW, Me.TriggerMode)
                        RecorderToolStripMenuItem.Enabled = True
                        tsmiEnableRecorder.Enabled = True
                        tsmiSetupRecorder.Enabled = True
                        btnRec.Enabled = True
                    ElseIf retVal = 3 Or retVal = 4 Then
                        SetMeasurementMode(GblThreadDecls.MEAS_MODE.PULSE, Me.TriggerMode)
                        RecorderToolStripMenuItem.Enabled = False
                        tsmiEnableRecorder.Enabled = False
                        tsmiSetupRecorder.Enabled = False
                        btnRec.Enabled = False
                    End If

                    ' Icon 31 shows anti-aliasing on and icon 30 shows it off, and the menu check
                    ' follows the same flag.
                    If anflag = Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_ON Then
                        Me.btnFilter.Image = Me.imgIcons.Images(31)
                        Me.mnuAntiAlias.Checked = True
                    Else
                        Me.btnFilter.Image = Me.imgIcons.Images(30)
                        Me.mnuAntiAlias.Checked = False
                    End If
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Performs the same reload and UI refresh as a recall, but the state comes from
    ''' LB_ReadStateFromINI. It also sets the duty-cycle enable menus, and it proceeds whatever that
    ''' call returns.
    ''' </summary>
    Private Sub UpdateCurrStateFromDLL()
        Dim cac1 As New CChangeAttributeController

        cac1.lclSystemMtx = Me.gblSysMeasMtx

        ' The timers are stopped before the pause, unlike the recall path, so no timer tick can
        ' start a measurement during the reads.
        tmrCW.Enabled = False
        tmrPls.Enabled = False
        tmrRO.Enabled = False

        cac1.lclSystemMtx = Me.gblSysMeasMtx
        cac1.myFrmMain = Me
        cac1.PauseMeasurements()

        ' The return value drives the CW or pulse choice below in the same way as the value from
        ' LB_Recall.
        Dim retVal As Long = LB_ReadStateFromINI(currDevNet.DeviceAddress)

        Dim drvrerr As Integer = LB_GetFrequency(currDevNet.DeviceAddress, dblFrequency)
        drvrerr = LB_GetMeasurementPowerUnits(currDevNet.DeviceAddress, displayPwrUnits)
        drvrerr = LB_GetCWReference(currDevNet.DeviceAddress, lastCWMeas, lastCWUnits)
        drvrerr = LB_GetPulseReference(currDevNet.DeviceAddress, lastPlsPulse, lastPlsPk, lastPlsAvg, lastPlsDC, lastPlsUnits)

        drvrerr = LB_GetDutyCyclePerCent(currDevNet.DeviceAddress, dblDutyCyclePerCent)
        drvrerr = LB_GetDutyCycleEnabled(currDevNet.DeviceAddress, blnDutyCycleEnabled)
        drvrerr = LB_GetOffset(currDevNet.DeviceAddress, dbOffSet)
        drvrerr = LB_GetOffsetEnabled(currDevNet.DeviceAddress, blnOffsetEnabled)
        drvrerr = LB_GetLimitEnabled(currDevNet.DeviceAddress, m_LLStyle)
        m_LastLLStyle = m_LLStyle

        Dim anflag As Gbl_Library.LB2_Declarations.FEATURE_STATE
        drvrerr = LB_GetAntiAliasingEnabled(currDevNet.DeviceAddress, anflag)

        drvrerr = LB_GetResponseEnabled(currDevNet.DeviceAddress, blnResponseEnabled)

        cac1.ResumeMeasurements()

        ' This branch also syncs mnuDCEnabled, its drop-down twin and mnuMeasDC, which the recall
        ' path does not touch.
        If blnDutyCycleEnabled Then
            Me.btnDutyCycle.Image = Me.imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
            Me.mnuDCEnabled.Checked = True
            drpMnuDCEnabled.Checked = mnuDCEnabled.Checked
            Me.mnuMeasDC.Checked = True
            mnuOffsetEnabled.Checked = blnDutyCycleEnabled
            drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
            mnuMeasOffset.Checked = blnDutyCycleEnabled
        Else
            Me.btnDutyCycle.Image = Me.imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
            Me.mnuDCEnabled.Checked = False
            drpMnuDCEnabled.Checked = mnuDCEnabled.Checked
            Me.mnuMeasDC.Checked = False
            mnuOffsetEnabled.Checked = blnDutyCycleEnabled
            drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
            mnuMeasOffset.Checked = blnDutyCycleEnabled
        End If

        OffsetEnableChanged(blnOffsetEnabled)

        ResponseEnableChanged(blnResponseEnabled)

        If m_LLStyle = Gbl_Library.LB2_Declarations.LIMIT_STYLE.LS_NONE Then
            SetupLimitBtnMnus(False)
        Else
            SetupLimitBtnMnus(True)
        End If

        tsGHZ.PerformClick()

        displayFrqUnits = GblThreadDecls.FRQ_UNITS.GHZ
        slFreq.Value = dblFrequency / 1000000000

        StartFreqChangeTimer()
        SetPwrUnits(displayPwrUnits)

        ' 1 or 2 gives CW with the recorder enabled, 3 or 4 gives pulse with the recorder
        ' disabled, and any other value leaves the mode unchanged.
        If retVal = 1 Or retVal = 2 Then
            SetMeasurementMode(GblThreadDecls.MEAS_MODE.CW, Me.TriggerMode)
            RecorderToolStripMenuItem.Enabled = True
            tsmiEnableRecorder.Enabled = True
            tsmiSetupRecorder.Enabled = True
            btnRec.Enabled = True
        ElseIf retVal = 3 Or retVal = 4 Then
            SetMeasurementMode(GblThreadDecls.MEAS_MODE.PULSE, Me.TriggerMode)
            RecorderToolStripMenuItem.Enabled = False
            tsmiEnableRecorder.Enabled = False
            tsmiSetupRecorder.Enabled = False
            btnRec.Enabled = False
        End If

        If anflag = Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_ON Then
            Me.btnFilter.Image = Me.imgIcons.Images(31)
            Me.mnuAntiAlias.Checked = True
        Else
            Me.btnFilter.Image = Me.imgIcons.Images(30)
            Me.mnuAntiAlias.Checked = False
        End If
    End Sub

    Private Sub mnuSetRef_Click_1(sender As Object, e As EventArgs) Handles mnuSetRef.Click
        btnSetRef.PerformClick()
    End Sub

    ''' <summary>
    ''' Sets the slider scale from the connected model. The slider runs from 0 to MAX_FREQ in GHz,
    ''' with warning needles in GHz.
    ''' </summary>
    Private Sub UpdateFrequencySlider()


        Select Case ModelAndOption.Model
            ' For the three models listed first, MIN_FREQ and MAX_FREQ are not assigned, so they
            ' keep whatever values they already held.
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB478A
                slFreq.LowerNeedleWarningValue = 0.01
                slFreq.UpperNeedleWarningValue = 8
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB479A
                slFreq.LowerNeedleWarningValue = 0.01
                slFreq.UpperNeedleWarningValue = 8
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB480A
                slFreq.LowerNeedleWarningValue = 0.01
                slFreq.UpperNeedleWarningValue = 8
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB559A
                MIN_FREQ = 10000000.0#
                MAX_FREQ = 12500000000.0#
                slFreq.LowerNeedleWarningValue = 0.01
                slFreq.UpperNeedleWarningValue = 12.5
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB579A
                MIN_FREQ = 10000000.0#
                MAX_FREQ = 18000000000.0#
                slFreq.LowerNeedleWarningValue = 0.01
                slFreq.UpperNeedleWarningValue = 18
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB589A
                MIN_FREQ = 10000000.0#
                MAX_FREQ = 26500000000.0#
                slFreq.LowerNeedleWarningValue = 0.01
                slFreq.UpperNeedleWarningValue = 26.5
            ' These two models allow frequencies up to 26.5 GHz, but their warning needles mark a
            ' narrower 0.05 to 20 GHz band.
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB679A
                MIN_FREQ = 10000000.0#
                MAX_FREQ = 26500000000.0#
                slFreq.LowerNeedleWarningValue = 0.05
                slFreq.UpperNeedleWarningValue = 20
            Case Gbl_Library.LB2_Declarations.MODEL_NUMBER.LB680A
                MIN_FREQ = 10000000.0#
                MAX_FREQ = 26500000000.0#
                slFreq.LowerNeedleWarningValue = 0.05
                slFreq.UpperNeedleWarningValue = 20
        End Select

        slFreq.Min = 0
        ' MAX_FREQ is in hertz, so an 18e9 limit gives a slider maximum of 18.
        slFreq.Max = MAX_FREQ / 1000000000.0#
        slFreq.MajorTick = 1
        slFreq.Refresh()
    End Sub

    Private Sub chkMovingAverage_CheckedChanged(sender As Object, e As EventArgs)
        ' Clears the running count so a moving average starts over after the checkbox changes.
        m_movingAverageCount = 0
    End Sub

    ''' <summary>
    ''' Enables tmrChangeFreq unless blnSupressNumUP is already set. The flag is always False when
    ''' this method returns.
    ''' </summary>
    Private Sub StartFreqChangeTimer()
        If blnSupressNumUP = False Then

            tmrChangeFreq.Enabled = True

            blnSupressNumUP = True

            blnSupressNumUP = False
        End If
    End Sub


#Region "Extended averaging setup"
    Private Sub SetExtendedAveraging(ByVal Cnt As Integer)
        Call LB_SetExtendedAveraging(currDevNet.DeviceAddress, Cnt)
    End Sub
    ''' <summary>
    ''' Sends the on or off state to the driver and then keeps both menu checks, the reset button
    ''' and the toolbar icon in step with it.
    ''' </summary>
    Private Sub EnableExtendedAveraging(ByVal Enabled As Boolean)
        Call LB_SetExtendedAveragingEnabled(currDevNet.DeviceAddress, IIf(Enabled, Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_ON, Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_OFF))
        tsmiExtAvgEnabled.Checked = Enabled
        mnuExtAvgEnabled.Checked = Enabled
        ' The shared reset button stays usable while either extended averaging or max hold is on.
        btnResetMaxHoldExtAvg.Enabled = mnuExtAvgEnabled.Checked Or mnuMaxHoldEnabled.Checked
        ' Icon 43 shows the on state and icon 42 the off state.
        btnExtendedAveraging.Image = IIf(Enabled, imgIcons.Images(43), imgIcons.Images(42))
    End Sub
    Private Sub ResetExtendedAverging()
        Call LB_ResetExtendedAveraging(currDevNet.DeviceAddress)
    End Sub
    Private Sub ResetMaxHold()
        Call LB_ResetMaxHold(currDevNet.DeviceAddress)
    End Sub
    ''' <summary>
    ''' Loads the current count and enable state from the driver into dlgExtAvg. The new values are
    ''' sent back only when the user presses OK, and the dialog is disposed either way.
    ''' </summary>
    Private Sub SetupExtendedAveraging()
        Dim dialog As New dlgExtAvg
        Dim CurrCount As Integer
        Dim Enabled As Gbl_Library.LB2_Declarations.FEATURE_STATE = Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_OFF

        ' The dialog's own controller gets the shared measurement lock and the form, so it can
        ' pause measurements too.
        dialog.CAC.lclSystemMtx = Me.gblSysMeasMtx
        dialog.lclFrmMain = Me
        Call LB_GetExtendedAveraging(currDevNet.DeviceAddress, CurrCount)
        Call LB_GetExtendedAveragingEnabled(currDevNet.DeviceAddress, Enabled)
        dialog.ExtendedAveraging = CurrCount
        dialog.ExtendedAveragingEnabled = (Enabled = Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_ON)
        Call dialog.ShowDialog()
        If dialog.DialogResult = DialogResult.OK Then
            SetExtendedAveraging(dialog.ExtendedAveraging)
            ' The count is written before the feature is enabled, so enabling uses the new count.
            EnableExtendedAveraging(dialog.ExtendedAveragingEnabled)
        End If
        dialog.Dispose()
    End Sub
#End Region

#Region "HW_MLP and 75 Ohm setup"
    ''' <summary>
    ''' The name says minimum loss pad, but the driver call made here is the 75 ohm enable.
    ''' </summary>
    Private Sub SetUpForMinimumLossPad(ByVal Enabled As Boolean)
        Dim drvrerr As Integer
        drvrerr = LB_Set75OhmsEnabled(currDevNet.DeviceAddress, IIf(Enabled, Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_ON, Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_OFF))
    End Sub
#End Region

#Region "Message handlers related to measurement control"
    Private Sub mnuExtAvgReset_Click(sender As Object, e As EventArgs) Handles mnuExtAvgReset.Click
        Call Me.ResetExtendedAverging()
    End Sub
    Private Sub tsmiExtAvgReset_Click(sender As Object, e As EventArgs) Handles tsmiExtAvgReset.Click
        Call Me.ResetExtendedAverging()
    End Sub
    Private Sub tsmiExtAvgSetup_Click(sender As Object, e As EventArgs) Handles tsmiExtAvgSetup.Click, mnuExtAvgSetup.Click
        Call Me.SetupExtendedAveraging()
    End Sub
    Private Sub tsmiExtAvgEnabled_Click(sender As Object, e As EventArgs) Handles tsmiExtAvgEnabled.Click, mnuExtAvgEnabled.Click
        ' Both the toolbar and main menu items come here, and the clicked item's Checked value
        ' becomes the new state.
        Call EnableExtendedAveraging(DirectCast(sender, ToolStripMenuItem).Checked)
    End Sub
    ''' <summary>
    ''' The menu check is the stored state. It is inverted first, and the driver and the icon (41
    ''' on, 40 off) then follow it, so the button and the menu both toggle through here.
    ''' </summary>
    Private Sub ToggleMaxHold()
        Dim blnState As Boolean = Me.mnuMaxHoldEnabled.Checked
        mnuMaxHoldEnabled.Checked = Not blnState
        btnResetMaxHoldExtAvg.Enabled = mnuExtAvgEnabled.Checked Or mnuMaxHoldEnabled.Checked
        If mnuMaxHoldEnabled.Checked Then
            LB_SetMaxHoldEnabled(currDevNet.DeviceAddress, Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_ON)
            btnMaxHold.Image = imgIcons.Images(41)
        Else
            LB_SetMaxHoldEnabled(currDevNet.DeviceAddress, Gbl_Library.LB2_Declarations.FEATURE_STATE.ST_OFF)
            btnMaxHold.Image = imgIcons.Images(40)
        End If
    End Sub
    Private Sub mnuMaxHoldEnabled_Click(sender As Object, e As EventArgs) Handles mnuMaxHoldEnabled.Click
        Call ToggleMaxHold()
    End Sub
    Private Sub btnMaxHold_Click(sender As Object, e As EventArgs) Handles btnMaxHold.Click
        Call ToggleMaxHold()
    End Sub
    Private Sub btnResetMaxHoldExtAvg_Click(sender As Object, e As EventArgs) Handles btnResetMaxHoldExtAvg.Click
        ' Both accumulations are reset together whenever either feature is on, even if the other
        ' is off.
        If mnuMaxHoldEnabled.Checked Or mnuExtAvgEnabled.Checked Then
            ResetMaxHold()
            ResetExtendedAverging()
        End If
    End Sub
    Private Sub mnuMLP_Click(sender As Object, e As EventArgs) Handles mnuMLP.Click
        ' Passes the menu's current Checked state, then refreshes the status indicator to show it.
        SetUpForMinimumLossPad(mnuMLP.Checked)
        SetupStatusIndicator()
    End Sub
    Private Sub btnTriggerOut_Click(sender As Object, e As EventArgs) Handles btnTriggerOut.Click
        ' Hands the toolbar click to the menu item so one handler owns the trigger-out toggle.
        mnuTriggerOutEnabled.PerformClick()
    End Sub
#End Region

#Region "ISource interface implementation"
    ''' <summary>
    ''' Both internal and external single-shot modes count as single trigger.
    ''' </summary>
    Public Function IsSingleTrigger() As Boolean Implements ISource.IsSingleTrigger
        Return (Me.TriggerMode = GblThreadDecls.TRIG_MODE.EXT_SNGL) Or (Me.TriggerMode = GblThreadDecls.TRIG_MODE.INT_SNGL)
    End Function

    ''' <summary>
    ''' Switches to internal single trigger through its menu item, so the usual mode-change handler
    ''' and event run. It does nothing if a single mode is already set.
    ''' </summary>
    Public Sub SetToSingleTrigger()
        If Not IsSingleTrigger() Then
            Me.tsmiTrgInternalSingle.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Limits the frequency in hertz to MIN_FREQ through MAX_FREQ before storing and applying it.
    ''' With MAX_FREQ at 18e9, a request of 20e9 is stored as 18e9.
    ''' </summary>
    Public Sub SetFrequency(ByVal freq As Double) Implements ISource.SetFrequency
        If (freq > MAX_FREQ) Then
            freq = MAX_FREQ
        End If
        If (freq < MIN_FREQ) Then
            freq = MIN_FREQ
        End If
        dblFrequency = freq
        UpdateFrequency()
    End Sub

    Public Function GetFrequency() As Double Implements ISource.GetFrequency
        Return dblFrequency
    End Function

    ''' <summary>
    ''' Fires a measurement only in single-trigger modes. In continuous modes it does nothing, since
    ''' those modes keep measuring without a request.
    ''' </summary>
    Public Sub MakeMeasurement() Implements ISource.MakeMeasurement
        If IsSingleTrigger() Then
            Me.btnMeasure.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Eight menu items, a toolbar and a main menu copy of each of four trigger modes, share this
    ''' handler. The current measurement mode is kept and only the trigger mode changes.
    ''' </summary>
    Private Sub tsmiTrgInternalContinuous_Click(sender As Object, e As EventArgs) Handles tsmiTrgInternalContinuous.Click, tsmiTrgExternalContinuous.Click, tsmiTrgInternalSingle.Click, tsmiTrgExternalSingle.Click, mnuInternalContinuous.Click, mnuExternalContinuous.Click, mnuInternalSingle.Click, mnuExternalSingle.Click
        With DirectCast(sender, ToolStripMenuItem)
            If ((.Equals(tsmiTrgInternalContinuous)) Or (.Equals(mnuInternalContinuous))) Then

                Me.SetMeasurementMode(Me.MeasMode, GblThreadDecls.TRIG_MODE.INT_CONT)

            ElseIf ((.Equals(tsmiTrgExternalContinuous)) Or (.Equals(mnuExternalContinuous))) Then

                Me.SetMeasurementMode(Me.MeasMode, GblThreadDecls.TRIG_MODE.EXT_CONT)

            ElseIf ((.Equals(tsmiTrgInternalSingle)) Or (.Equals(mnuInternalSingle))) Then

                Me.SetMeasurementMode(Me.MeasMode, GblThreadDecls.TRIG_MODE.INT_SNGL)

            ElseIf ((.Equals(tsmiTrgExternalSingle)) Or (.Equals(mnuExternalSingle))) Then

                Me.SetMeasurementMode(Me.MeasMode, GblThreadDecls.TRIG_MODE.EXT_SNGL)

            End If
        End With

        ' Raised after every handled click, so listeners are told even when the chosen mode was
        ' already active.
        RaiseEvent IMeasSource_TriggerModeChanged()
    End Sub
#End Region


#Region "Help Menu"

    Private Sub mnuHelpContents_Click(sender As Object, e As EventArgs)
        ' GetDirectoryName returns the folder without a trailing separator, so the file-name
        ' constant has to supply its own leading separator.
        Dim strHelpFilePath As String = Application.ExecutablePath
        strHelpFilePath = System.IO.Path.GetDirectoryName(strHelpFilePath)
        Call Process.Start(strHelpFilePath & Me.PRODUCT_MANUAL_FILE_NAME)
    End Sub

    Private Sub QuickStartGuideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuickStartGuideToolStripMenuItem.Click
        Dim strHelpFilePath As String = Application.ExecutablePath
        strHelpFilePath = System.IO.Path.GetDirectoryName(strHelpFilePath)
        ' HelpNamespace is set first and then passed to ShowHelp, which opens the quick start
        ' guide file.
        hlpProvider.HelpNamespace = strHelpFilePath & Me.QUICK_START_GUIDE_FILE_NAME
        Call Help.ShowHelp(Me, hlpProvider.HelpNamespace)
    End Sub

    Private Sub UsersGuideToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UsersGuideToolStripMenuItem.Click
        Dim strHelpFilePath As String = Application.ExecutablePath
        strHelpFilePath = System.IO.Path.GetDirectoryName(strHelpFilePath)
        hlpProvider.HelpNamespace = strHelpFilePath & Me.PRODUCT_MANUAL_FILE_NAME
        Call Help.ShowHelp(Me, hlpProvider.HelpNamespace)
    End Sub

    Private Sub mnuHelpIndex_Click(sender As Object, e As EventArgs)
        Dim strHelpFilePath As String = Application.ExecutablePath
        strHelpFilePath = System.IO.Path.GetDirectoryName(strHelpFilePath)
        hlpProvider.HelpNamespace = strHelpFilePath & Me.PRODUCT_MANUAL_FILE_NAME
        ' Opens the product manual at its index page, not at its contents.
        Call Help.ShowHelpIndex(Me, hlpProvider.HelpNamespace)
    End Sub

    Private Sub mnuHelpSearch_Click(sender As Object, e As EventArgs)

        Dim strHelpFilePath As String = Application.ExecutablePath
        strHelpFilePath = System.IO.Path.GetDirectoryName(strHelpFilePath)
        hlpProvider.HelpNamespace = strHelpFilePath & Me.PRODUCT_MANUAL_FILE_NAME
        ' HelpNavigator.Find opens the manual's search page.
        Call Help.ShowHelp(Me, hlpProvider.HelpNamespace, HelpNavigator.Find, "")

    End Sub
#End Region

End Class
