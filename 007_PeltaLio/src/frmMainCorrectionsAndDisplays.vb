Imports System.Math
Imports System.Timers
Imports PeltaLio.LB2_Declarations
Imports PeltaLio.GblThreadDecls
Imports PeltaLio.Gbl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ISource, ICWMeasurementSource, IPulseMeasurementSource, IBurstMeasurementSource, IMeasSource

    REM <=================================================================>
    REM <        This method if for Setting the Frequency Units           >
    REM <=================================================================>
    Private Sub SetFreqUnits(ByVal frqUnits As FRQ_UNITS)
        Select Case frqUnits
            Case FRQ_UNITS.MHZ
                Me.mnuFreqUnitsMHz.Checked = True
                Me.mnuFreqUnitsGHz.Checked = False
                displayFrqUnits = FRQ_UNITS.MHZ
                btnFreq.Text = "MHz"
            Case FRQ_UNITS.GHZ
                Me.mnuFreqUnitsMHz.Checked = False
                Me.mnuFreqUnitsGHz.Checked = True
                displayFrqUnits = FRQ_UNITS.GHZ
                btnFreq.Text = "GHz"
        End Select
        ' The tool strip checks copy the menu checks. A value other than MHZ or GHZ changes no
        ' checks but still refreshes the frequency.
        Me.tsMHZ.Checked = Me.mnuFreqUnitsMHz.Checked
        Me.tsGHZ.Checked = Me.mnuFreqUnitsGHz.Checked
        ' This is called last so the display uses the new displayFrqUnits.
        UpdateFrequency()
    End Sub

    REM <=================================================================>
    REM <  Handles the various units setting from the menu and buttons  >
    REM <=================================================================>
    Private Sub tsMHZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsMHZ.Click, tsGHZ.Click
        Dim selection As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' Both items share this handler, and sender is matched by reference.
        If selection Is Me.tsMHZ Then
            SetFreqUnits(FRQ_UNITS.MHZ)
        ElseIf selection Is Me.tsGHZ Then
            SetFreqUnits(FRQ_UNITS.GHZ)
        End If

    End Sub

    REM <=================================================================>
    REM <         Sets up the Duty Cycle Measurement or Correction        >
    REM <=================================================================>
    Private Sub DutyCycleCorrection(ByVal DCEnabled As Boolean)
        'user Selects Duty cycle to be a command 
        If ((DCEnabled = True) And (MeasMode <> MEAS_MODE.DC)) Then
            btnDutyCycle.Image = imgIcons.Images(8)
            mnuMeasDC.Checked = True
            mnuDCEnabled.Checked = True
            drpMnuDCEnabled.Checked = mnuDCEnabled.Checked
            blnDutyCycleEnabled = True
            'Enable DC Correction
            gblSysMeasMtx.WaitOne()
            Dim retVal As Long = LB_SetDutyCycleEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_ON)
            gblSysMeasMtx.ReleaseMutex()
        Else
            ' This branch is also taken in DC measurement mode whatever DCEnabled says, so
            ' correction is always turned off on the sensor there.
            btnDutyCycle.Image = imgIcons.Images(7)
            mnuMeasDC.Checked = False
            mnuDCEnabled.Checked = False
            drpMnuDCEnabled.Checked = mnuDCEnabled.Checked
            blnDutyCycleEnabled = False
            'Disable DC Correction
            gblSysMeasMtx.WaitOne()
            Dim retVal As Long = LB_SetDutyCycleEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_OFF)
            gblSysMeasMtx.ReleaseMutex()

        End If

        'Modified to correct the configuration
        SetupStatusIndicator()
        SetPwrUnits(displayPwrUnits)

    End Sub
    REM <=================================================================>
    REM <                    Selecting the Offset Menu                    >
    REM <=================================================================>
    Private Sub btnOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOffset.Click

    End Sub

    REM <=================================================================>
    REM <                 Selecting the Response Correction               >
    REM <=================================================================>
    Private Sub btnResp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResp.Click

    End Sub

    REM <=================================================================>
    REM <               Button to control Duty Cycle Correction           >
    REM <=================================================================>
    Private Sub btnDutyCycle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDutyCycle.Click

    End Sub

    REM <=================================================================>
    REM <     Toggles between relative units and the last absolute units  >
    REM <=================================================================>
    Private Sub btnSetRef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetRef.Click
        If displayPwrUnits = DSP_UNITS.RELATIVE Then
            ' PerformClick runs the unit item's own handler, so menus and display follow the
            ' change. A lastCWUnits outside these cases clicks nothing, yet mnuSetRef is still
            ' cleared.
            Select Case lastCWUnits
                Case DSP_UNITS.DBKW
                    tsDBKW.PerformClick()
                Case DSP_UNITS.DBM
                    tsDBM.PerformClick()
                Case DSP_UNITS.DBMV
                    tsDBMV.PerformClick()
                Case DSP_UNITS.DBUV
                    tsDBUV.PerformClick()
                Case DSP_UNITS.DBV
                    tsDBV.PerformClick()
                Case DSP_UNITS.DBW
                    tsDBW.PerformClick()
                Case DSP_UNITS.VOLTS
                    tsV.PerformClick()
                Case DSP_UNITS.WATTS
                    tsW.PerformClick()
            End Select
            mnuSetRef.Checked = False
        Else
            ' The absolute units in use are saved before switching to relative, so the next press
            ' can return to them.
            lastCWUnits = displayPwrUnits
            tsdBRel.PerformClick()
            mnuSetRef.Checked = True
        End If
    End Sub

    REM <=================================================================>
    REM <          Pulse Setup Menu Item  Opens the Dialog Box            >
    REM <=================================================================>

    Private Sub mnuPulseSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPulseSetup.Click
        Dim dlgPulseSetup As dlgPulse
        dlgPulseSetup = New dlgPulse

        gblSysMeasMtx.WaitOne()
        ' The dialog is loaded from the sensor first, so it opens showing the current automatic
        ' flag and pulse criteria.
        LB_GetAutoPulseEnabled(Me.currDevNet.DeviceAddress, dlgPulseSetup.AutomaticLevel)
        LB_GetPulseCriteria(Me.currDevNet.DeviceAddress, dlgPulseSetup.PulseLevel)
        gblSysMeasMtx.ReleaseMutex()

        ' The dialog's attribute controller gets the same mutex and main form as this form.
        dlgPulseSetup.CAC.lclSystemMtx = gblSysMeasMtx
        dlgPulseSetup.CAC.myFrmMain = Me
        dlgPulseSetup.lclFrmMain = Me

        dlgPulseSetup.ShowDialog()

        gblSysMeasMtx.WaitOne()
        ' The settings are written back whatever the dialog result was. In automatic mode only the
        ' auto flag is sent and the manual criteria on the sensor are left as they are.
        If dlgPulseSetup.AutomaticLevel Then
            'use automatic
            LB_SetAutoPulseEnabled(Me.currDevNet.DeviceAddress, FEATURE_STATE.ST_ON)

        Else
            'Use manual
            LB_SetAutoPulseEnabled(Me.currDevNet.DeviceAddress, FEATURE_STATE.ST_OFF)
            LB_SetPulseCriteria(Me.currDevNet.DeviceAddress, dlgPulseSetup.PulseLevel)
        End If
        gblSysMeasMtx.ReleaseMutex()

    End Sub

    REM <=================================================================>
    REM <              This Function Checks to see if a Device            >
    REM <           is still valid. The different Threads that run        >
    REM <             call IsDeviceStillValid to find out if the          >
    REM <                      Sensor is still there                      >
    REM <=================================================================>


    Private Function IsDeviceStillValid() As Boolean

        gblSysMeasMtx.WaitOne()
        ' All three checks must hold: no address conflict, the sensor answering at its address,
        ' and the sensor answering at its serial number. AndAlso skips the later library calls
        ' once one fails, and the mutex is released on both branches before returning.
        If CBool(Not LB_AddressConflictExists()) AndAlso (LB_IsSensorConnected_Addr(Me.currDevNet.DeviceAddress) > 0) AndAlso (LB_IsSensorConnected_SN(Me.currDevNet.SerialNumber) > 0) Then
            gblSysMeasMtx.ReleaseMutex()
            Return True
        Else
            gblSysMeasMtx.ReleaseMutex()
            Return False
        End If

    End Function
    REM <=================================================================>
    REM <                    Clear Display Function                       >
    REM <        Clears the Displays when some thing goes wrong           >
    REM <=================================================================>
    Private Sub ClearDisplays()
        blnRscrCreated = False
        Me.mdsDisplayPwr.DisplayText = "Err No Sensor"
        Me.mdsDisplayFreq.DisplayText = ""
        Me.mdsDC.DisplayText = ""
        Me.mdsAvg.DisplayText = ""
        Me.mdsPk.DisplayText = ""
        Me.mdsCrF.DisplayText = ""
        SetupStatusIndicator()

    End Sub

    REM <=================================================================>
    REM <             Initializes the Various settings on the LCD         >
    REM <=================================================================>
    Private Sub InitializeDisplays()
        Me.mdsDisplayPwr.DisplayText = " ---.---- dBm"
        Me.mdsDisplayFreq.DisplayText = " 1.000 GHz"
        Me.mdsDC.DisplayText = "DC   --.--- %"
        Me.mdsAvg.DisplayText = "Avg ---.--- dBM"
        Me.mdsPk.DisplayText = "Pk  ---.--- dBM"
        Me.mdsCrF.DisplayText = "CrF --.--- dB"
        ' 1e9 Hz matches the " 1.000 GHz" text set above.
        dblFrequency = 1000000000.0#
        SetupStatusIndicator()

    End Sub

    REM <=================================================================>
    REM <                 Select Device Function Based Upon GPIB          >
    REM <=================================================================>
    Private Sub SelectDevice()
        Dim dialogDevice As New dlgSelectDevice()
        dialogDevice.ShowDialog()
        ' Cancelling device selection ends the program at once with End, which skips the forms'
        ' closing events.
        If dialogDevice.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            End
        End If

    End Sub

    REM <=================================================================>
    REM <    This Handles the Setup of the Duty Cycle Through the         >
    REM <                           MENU ITEM                             >
    REM <=================================================================>
    Private Sub mnuDCSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDCSetup.Click
        Dim dlgducy As New dlgDutyCycle()
        dlgducy.CAC.lclSystemMtx = gblSysMeasMtx
        dlgducy.lclFrmMain = Me
        dlgducy.DutyCycle = Me.dblDutyCyclePerCent
        dlgducy.ShowDialog()
        ' The dialog's value is taken and sent to the sensor however the dialog was closed.
        dblDutyCyclePerCent = dlgducy.DutyCycle
        'Configure DC to BW device
        gblSysMeasMtx.WaitOne()
        Dim retVal As Long = LB_SetDutyCyclePerCent(currDevNet.DeviceAddress, dblDutyCyclePerCent)
        gblSysMeasMtx.ReleaseMutex()
        SetPwrUnits(displayPwrUnits)
    End Sub
    REM <=================================================================>
    REM <                    To Enable Duty Cycle                         >
    REM <=================================================================>
    Private Sub mnuDCEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDCEnabled.Click
        If MeasMode <> MEAS_MODE.DC Then
            'modified to match checkbox state
            blnDutyCycleEnabled = mnuDCEnabled.Checked
            mnuMeasDC.Checked = mnuDCEnabled.Checked
            DutyCycleCorrection(mnuDCEnabled.Checked)
        Else
            ' In DC measurement mode the check mark is forced off, so a click here always disables
            ' correction.
            mnuDCEnabled.Checked = False
            ' used for correct toggling of checkbox
            blnDutyCycleEnabled = False
            mnuMeasDC.Checked = False
            DutyCycleCorrection(mnuDCEnabled.Checked)
        End If

    End Sub
    REM <=================================================================>
    REM <                   This the Measurement Button on the Form       >
    REM <         You have to single measurement and set the measurement  >
    REM <                         mode to single                          >
    REM <=================================================================>
    Private Sub btnMeasure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMeasure.Click, mnuSingleMeas.Click
        ' A press while blnMeasuring is set does nothing.
        If Not blnMeasuring Then

            Select Case MeasMode
                Case MEAS_MODE.CW, MEAS_MODE.DC
                    Select Case TriggerMode
                        ' Continuous triggering needs no gate. Only the single and external single
                        ' modes release one measurement by setting the gate.
                        Case TRIG_MODE.INT_CONT
                        Case TRIG_MODE.INT_SNGL
                            m_gateCW.Set()
                        Case TRIG_MODE.EXT_SNGL
                            'changes made for External CW and Rec/Rep
                            m_gateCW.Set()


                    End Select
                Case MEAS_MODE.PULSE
                    Select Case TriggerMode
                        Case TRIG_MODE.INT_CONT
                        Case TRIG_MODE.INT_SNGL
                            m_gatePls.Set()
                        Case TRIG_MODE.EXT_SNGL
                            m_gatePls.Set()
                    End Select

                ' Recorder-out mode sets no gate but still reaches Meas().
                Case MEAS_MODE.RECORDEROUT_MODE
            End Select
            btnMeasure.Text = "Measuring..."
            Meas()

        End If

    End Sub

    REM <=================================================================>
    REM <                This Continous Measurement Mode                  >
    REM <                The Single Measurement will be disabled          >
    REM <=================================================================>
    Private Sub mnuCont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnMeasure.Enabled = False
        mnuSingleMeas.Enabled = False
        SetupStatusIndicator()

    End Sub

    REM <=================================================================>
    REM <                          Frequency Dialog Box                   >
    REM <=================================================================>
    Private Sub mnuFrequency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFrequency.Click
        SetFreqDialog()

    End Sub

    REM <=================================================================>
    REM <                Single Measurement Mode                          >
    REM <                The Single Measurement will be Enabled           >
    REM <=================================================================>
    Private Sub mnuSingle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnMeasure.Enabled = True
        mnuSingleMeas.Enabled = True
        SetupStatusIndicator()

    End Sub

    REM <=================================================================>
    REM <     The Set Reference is necessary for the relative units       >
    REM <                          Button click                           >
    REM <=================================================================>
    Private Sub btnSetRefLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetRefLevel.Click

        ' The reference is set only in CW, DC and pulse modes; other modes ignore the button.
        Select Case MeasMode
            Case MEAS_MODE.CW, MEAS_MODE.DC
                SetRef()
            Case MEAS_MODE.PULSE
                SetRef()

        End Select


    End Sub

    REM <=================================================================>
    REM <             These are the Optional Indicators                   >
    REM <          On the LCD Display and the Configuration               >
    REM <=================================================================>

    Private Sub SetupStatusIndicator()
        ' Each field has a fixed width and is blank when off, so indicators stay in the same
        ' columns on the LCD. DC shows only when enabled and not in pulse mode, and INT shows only
        ' for continuous internal triggering.
        Dim Rtmp As String = IIf(displayPwrUnits = DSP_UNITS.RELATIVE, "REL ", "    ") & _
                    IIf(mnuOffsetEnabled.Checked, "OFS ", "    ") & _
                    IIf(mnuMeasResponse.Checked, "RSP ", "    ") & _
                    IIf((blnDutyCycleEnabled And (MeasMode <> MEAS_MODE.PULSE)), "DC ", "   ") & _
                    IIf(mnuTrgContinuous.Checked, "CNT ", "SNG ") & _
                    IIf(mnuTrgExternal.Checked, "EXT ", IIf(mnuTrgContinuous.Checked, "INT ", "    ")) & _
                    IIf(mnuMLP.Checked, "75ohm-MLP", "50ohm")

        If Rtmp <> mdsOptionalInd.DisplayText Then      'this will only change when needed, if needed and save DDD
            mdsOptionalInd.DisplayText = Rtmp
            mdsOptionalInd.Refresh()
        End If

    End Sub

    REM <=================================================================>
    REM <           This is a way to turn on the LED on back             >
    REM <               Of the device to identify the device              >
    REM <=================================================================>

    Private Sub btnID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnID.Click, mnuID.Click

        ' In VB a String compared = Nothing is also True for an empty string, so the LED blinks
        ' only when a serial number is set.
        If Not (currDevNet.SerialNumber = Nothing) Then
            gblSysMeasMtx.WaitOne()
            LB_BlinkLED_Addr(currDevNet.DeviceAddress)
            gblSysMeasMtx.ReleaseMutex()
        End If

    End Sub

    REM <=================================================================>
    REM <          Response Correction Sub to Open the Dialog Box         >
    REM <=================================================================>
    Private Sub mnuResponseSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuResponseSetup.Click
        'PURPOSE: Rewritten to clean up errors and repetition
        Dim CAC As New CChangeAttributeController
        Dim tmpSize As Integer = 201
        Dim dlgCorrectData As New dlgResponse
        ' ReDim (201) gives 202 elements, indices 0 to 201, which covers the 201-entry capacity
        ' offered to the library through tmpSize.
        ReDim responseCorrection(201)

        'Make sure to pass system mutex and mainform to CChangeAttibuteController
        CAC.lclSystemMtx = gblSysMeasMtx
        CAC.myFrmMain = Me
        ' Measurements stay paused until ResumeMeasurements below. The response library calls in
        ' this method run without taking gblSysMeasMtx.
        CAC.PauseMeasurements()

        'Max and Min in dlgResponse come from decimal places, 
        ' so it's possible to set a range of 1000Ghz up to 1005
        ' dlgResponse is constrained by the constraints in this Alias to 1000, so
        ' no need to put in logic to deal with it

        dlgCorrectData.MaxFreqGHz = MAX_FREQ / 1000000000
        ' The dialog works in GHz and the limits are divided by 1e9 to match, so for example 6e9
        ' becomes 6.
        dlgCorrectData.MinFreqGHz = MIN_FREQ / 1000000000
        'Removed unnecessary logic from this GetResponse Call

        LB_GetResponse(Me.currDevNet.DeviceAddress, responseCorrection(0), tmpSize)

        If tmpSize > 0 Then
            ' tmpSize comes back as the count of entries read. Trimming to that count makes Length
            ' the true table size for the dialog and for LB_SetResponse. Zero entries leave
            ' Nothing, so the dialog keeps its own data.
            ReDim Preserve responseCorrection(tmpSize - 1)
        Else
            responseCorrection = Nothing
        End If

        If responseCorrection IsNot Nothing Then
            dlgCorrectData.CorrectionData = responseCorrection
        End If

        dlgCorrectData.ShowDialog()

        ' On Cancel the table read from the sensor is written back unchanged.
        If dlgCorrectData.DialogResult = DialogResult.Cancel Then
            'Don't change anything if the user cancels
        Else
            responseCorrection = dlgCorrectData.CorrectionData
        End If

        If Not IsNothing(responseCorrection) Then
            LB_SetResponse(Me.currDevNet.DeviceAddress, responseCorrection(0), responseCorrection.Length)
        Else
            ' An empty table still needs one element so responseCorrection(0) can be passed by
            ' reference. The count of 0 is what empties the table on the sensor.
            ReDim responseCorrection(0)
            LB_SetResponse(Me.currDevNet.DeviceAddress, responseCorrection(0), 0)
        End If

        CAC.ResumeMeasurements()
        SetPwrUnits(displayPwrUnits)
    End Sub

    REM <=================================================================>
    REM <      This function checks to see if a value  is between         >
    REM <        two other values                                         >
    REM <=================================================================>

    Private Function Between(ByVal testVal As Object, ByVal A As Object, ByVal B As Object) As Boolean

        ' Both ends are inclusive, and A and B may come in either order: Between(5, 10, 1) is
        ' True. The Object parameters make these comparisons late bound.
        If (testVal < Min(A, B)) Or (testVal > Max(A, B)) Then
            Return False    ' its false if its less that the min of A,  greater than max of B
        Else
            Return True     'else its true
        End If

    End Function

    REM <=================================================================>
    REM <      This function interpolates the correction factor     >
    REM <        for response and applies it to the current freq           >
    REM <=================================================================>

    Private Function InterpRespCorr(ByVal freq As Double) As Double
        Dim x1, x2, y1, y2, m As Double
        Dim indx As Long
        Dim tmpReturn As Double
        If responseCorrection Is Nothing Then
            tmpReturn = 0
        Else
            'Make sure it is within our Max and Min
            If (freq < responseCorrection(0).Frequency) Or (freq > responseCorrection(responseCorrection.Length - 1).Frequency) Then
                tmpReturn = 0
            Else
                'Need to find two sensors to draw an interpolation line between
                For indx = 0 To responseCorrection.GetUpperBound(0) - 1
                    x1 = responseCorrection(indx).Frequency
                    x2 = responseCorrection(indx + 1).Frequency
                    ' Bounds are inclusive, so a freq equal to a table point matches the pair
                    ' ending there first and interpolates to that point's own amplitude.
                    If Between(freq, x1, x2) Then
                        If x1 <> x2 Then    'Don't let it divide by 0
                            y1 = responseCorrection(indx).Amplitude
                            y2 = responseCorrection(indx + 1).Amplitude
                            m = (y2 - y1) / (x2 - x1)
                            ' This is a straight-line interpolation between the two bracketing
                            ' points. Example: (1e9 Hz, 0.2) and (2e9 Hz, 0.6) at 1.5e9 Hz give m
                            ' = 0.4 / 1e9 and 0.2 + 0.4 * 0.5 = 0.4.
                            tmpReturn = m * (freq - x1) + y1
                            Exit For
                        ElseIf x1 = x2 Then 'If its the same point, just return it
                            ' Two points at the same frequency form a zero-width segment, so the
                            ' first amplitude is returned instead of dividing by zero.
                            Return responseCorrection(indx).Amplitude
                        End If
                    End If

                    ' This resets on every pair that does not bracket freq. A match leaves through
                    ' Exit For or Return, so a found value is never overwritten here.
                    tmpReturn = 0   'Turns out it was outside the range given
                Next
            End If
        End If
        Return tmpReturn
    End Function

    REM <=================================================================>
    REM <      New Format from the ON10 GUI This Routine will merely       >
    REM <                         Put down GUI                            >
    REM <=================================================================>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        gblSysMeasMtx.WaitOne()
        ' The flag is set while holding the mutex, before the dialogs are closed and before
        ' Me.Close().
        shuttingdown = True
        If Not dlgAveraging Is Nothing Then
            dlgAveraging.Close()
            dlgAveraging = Nothing
        End If
        If Not dlgDutyCycle Is Nothing Then
            dlgDutyCycle.Close()
            dlgDutyCycle = Nothing
        End If
        If Not dlgLimitsSetup Is Nothing Then
            dlgLimitsSetup.Close()
            dlgLimitsSetup = Nothing
        End If
        If Not dlgOffset Is Nothing Then
            dlgOffset.Close()
            dlgOffset = Nothing
        End If
        If Not dlgPulse Is Nothing Then
            dlgPulse.Close()
            dlgPulse = Nothing
        End If
        If Not dlgResponse Is Nothing Then
            dlgResponse.Close()
            dlgResponse = Nothing
        End If
        If Not dlgSelectDevice Is Nothing Then
            dlgSelectDevice.Close()
            dlgSelectDevice = Nothing
        End If
        If Not dlgSetFrequency Is Nothing Then
            dlgSetFrequency.Close()
            dlgSetFrequency = Nothing
        End If

        ' The mutex is released before Me.Close(), so closing runs without this thread holding it.
        gblSysMeasMtx.ReleaseMutex()

        Me.Close()

    End Sub

    Private Sub DutyCycleEnableChaned()
        'moved from display and offset button setting state to function
        If Me.mnuModePeakPwr.Checked = True Then
            ' In peak power mode the flag is forced off rather than toggled.
            blnDutyCycleEnabled = False
            'Not aloud to turn on DC while in Peak pwr mode
            btnDutyCycle.Image = imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
            Me.mnuDCEnabled.Checked = blnDutyCycleEnabled
            drpMnuDCEnabled.Checked = mnuDCEnabled.Checked
            Me.mnuMeasDC.Checked = blnDutyCycleEnabled
        Else
            'Toggle's enabling back on and off
            blnDutyCycleEnabled = Not blnDutyCycleEnabled
            btnDutyCycle.Image = imgIcons.Images(IIf(blnDutyCycleEnabled, 8, 7))
            Me.mnuDCEnabled.Checked = blnDutyCycleEnabled
            drpMnuDCEnabled.Checked = mnuDCEnabled.Checked
            Me.mnuMeasDC.Checked = blnDutyCycleEnabled
        End If
    End Sub

    REM <=================================================================>
    REM <                    Offset Enable Changed                        >
    REM <=================================================================>
    Private Sub OffsetEnableChanged(ByVal val As Boolean)
        ' This updates only the button image and menu checks. Unlike the parameterless overload,
        ' nothing is sent to the sensor.
        blnOffsetEnabled = val
        btnOffset.Image = imgIcons.Images(IIf(blnOffsetEnabled, 4, 3))
        mnuOffsetEnabled.Checked = blnOffsetEnabled
        drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
        mnuMeasOffset.Checked = blnOffsetEnabled

    End Sub

    REM <=================================================================>
    REM <                    Offset Enable Changed                        >
    REM <=================================================================>
    Private Sub OffsetEnableChanged()
        'moved from display and offset button setting state to function
        blnOffsetEnabled = Not blnOffsetEnabled
        btnOffset.Image = imgIcons.Images(IIf(blnOffsetEnabled, 4, 3))

        'Enabling Offsite on device
        If blnOffsetEnabled Then
            gblSysMeasMtx.WaitOne()
            LB_SetOffsetEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_ON)
            gblSysMeasMtx.ReleaseMutex()
        Else
            gblSysMeasMtx.WaitOne()
            LB_SetOffsetEnabled(currDevNet.DeviceAddress, FEATURE_STATE.ST_OFF)
            gblSysMeasMtx.ReleaseMutex()
        End If

        mnuOffsetEnabled.Checked = blnOffsetEnabled
        drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
        mnuMeasOffset.Checked = blnOffsetEnabled

    End Sub

    REM <=================================================================>
    REM <                    Response Enable Changed                      >
    REM <=================================================================>
    Private Sub ResponseEnableChanged(ByVal val As Boolean)
        ' This updates only the button image and menu checks. Unlike the parameterless overload,
        ' nothing is sent to the sensor.
        blnResponseEnabled = val
        btnResp.Image = imgIcons.Images(IIf(blnResponseEnabled, 6, 5))
        mnuResponseEnabled.Checked = blnResponseEnabled
        drpMnuResponseEnabled.Checked = mnuResponseEnabled.Checked
        mnuMeasResponse.Checked = blnResponseEnabled

    End Sub

    REM <=================================================================>
    REM <                	    Response Enable Changed                  >
    REM <=================================================================>
    Private Sub ResponseEnableChanged()
        ' The current state is toggled here and then sent to the sensor below.
        blnResponseEnabled = Not blnResponseEnabled
        btnResp.Image = imgIcons.Images(IIf(blnResponseEnabled, 6, 5))
        mnuResponseEnabled.Checked = blnResponseEnabled
        drpMnuResponseEnabled.Checked = mnuResponseEnabled.Checked
        mnuMeasResponse.Checked = blnResponseEnabled

        'Enables Repsonse Correction
        gblSysMeasMtx.WaitOne()
        LB_SetResponseEnabled(currDevNet.DeviceAddress, IIf(blnResponseEnabled, FEATURE_STATE.ST_ON, FEATURE_STATE.ST_OFF))
        gblSysMeasMtx.ReleaseMutex()

    End Sub

    REM <=================================================================>
    REM<                Shut Down Function                                >
    REM <=================================================================>
    Private Sub ShutDown()

        ' Unlike mnuExit_Click, this path neither takes gblSysMeasMtx nor sets shuttingdown.
        mdsDisplayPwr.DisplayText = "Sensor?"
        lgAnalog.Value = 0
        REM Close All open Dialogs that are sill running
        If Not dlgAveraging Is Nothing Then
            dlgAveraging.Close()
            dlgAveraging = Nothing
        End If
        If Not dlgDutyCycle Is Nothing Then
            dlgDutyCycle.Close()
            dlgDutyCycle = Nothing
        End If
        If Not dlgLimitsSetup Is Nothing Then
            dlgLimitsSetup.Close()
            dlgLimitsSetup = Nothing
        End If
        If Not dlgOffset Is Nothing Then
            dlgOffset.Close()
            dlgOffset = Nothing
        End If
        If Not dlgPulse Is Nothing Then
            dlgPulse.Close()
            dlgPulse = Nothing
        End If
        If Not dlgResponse Is Nothing Then
            dlgResponse.Close()
            dlgResponse = Nothing
        End If
        If Not dlgSelectDevice Is Nothing Then
            dlgSelectDevice.Close()
            dlgSelectDevice = Nothing
        End If
        If Not dlgSetFrequency Is Nothing Then
            dlgSetFrequency.Close()
            dlgSetFrequency = Nothing
        End If
        Me.Close()
    End Sub

    REM <=================================================================>
    REM <              Restores the default window layout                 >
    REM <=================================================================>
    Private Sub mnuDefaultConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefaultConfig.Click
        Dim winSz As Size
        ' Static keeps the flag across calls. A call arriving while one is still running, for
        ' example from a PerformClick below, returns at once.
        Static Reentry As Boolean = False
        If Not Reentry Then
            Reentry = True
            winSz = New Size
            ' Clicking the checked compact view item leaves that view before the size is set.
            If mnuViewCompactDisplay.Checked Then
                Me.mnuViewCompactDisplay.PerformClick()

            ElseIf mnuViewVeryCompactDisplay.Checked Then
                Me.mnuViewVeryCompactDisplay.PerformClick()
            End If
            Me.WindowState = FormWindowState.Normal
            ' Both panels are shown again before the splitter is placed.
            Me.spcMain.Panel1Collapsed = False : Me.spcMain.Panel2Collapsed = False 'Turn Back ON the Panels
            Me.spcMain.SplitterDistance = 235
            winSz.Width = 904 : winSz.Height = 418
            Me.Size = winSz
            ' Resizing the form can move the splitter, so its distance is set again after each
            ' Size assignment.
            Me.spcMain.SplitterDistance = 257
            'Fixed the default size to compensate for windows 7
            Me.Refresh()
            Me.Size = winSz
            Me.spcMain.SplitterDistance = 257
            Me.mnuViewDigital.Checked = True
            Me.mnuViewAnalog.Checked = True
            Reentry = False
        End If
    End Sub

End Class
