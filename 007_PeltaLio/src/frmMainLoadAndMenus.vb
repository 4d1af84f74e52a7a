' Starts the main window for one connected sensor and handles most of its menus. Load reloads
' saved settings and gets or creates a named mutex keyed by the sensor serial number. It then
' reads the model and option flags from the driver and shows or hides menus to match. Last, it
' starts three measurement threads (CW, pulse, recorder), and they all share that mutex. The menu
' handlers turn check-state combinations into calls to SetMeasurementMode, SetPwrUnits and the LB_
' driver functions, and the driver calls made here are wrapped in WaitOne/ReleaseMutex on
' gblSysMeasMtx. Frequency changes go through dblFrequency into UpdateFrequency.
Option Explicit On

Imports System.Windows.Forms
Imports System.Threading
Imports System.Threading.Thread
Imports System.Runtime.InteropServices.Marshal
Imports System.Timers
Imports Microsoft.VisualBasic.FileIO.FileSystem


Imports LB4xx_Common
Imports LBCalibrateStartup
Imports LB_MotorSelection
Imports LB_FW_Update
Imports LB_FW_Download

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Event Declarations"
    Implements ISource
    Implements ICWMeasurementSource
    Implements IPulseMeasurementSource
    Implements IBurstMeasurementSource
    Implements IMeasSource


    ''' <summary>
    ''' Startup runs in a fixed order. First comes the duplicate-launch check, then settings and
    ''' display colour, then the mutex and device identity, then model and options under the mutex,
    ''' then menu visibility, and last the measurement threads. blnRscrCreated is set only after the
    ''' model query, so the UpdateFrequency call further down is the first one that reaches the
    ''' device.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This allows us to determine if TWO processes have tried to launch the Application
        'we dont really care which of the ones got here first, we care only about if two were
        'launched at the like time.
        Call CheckProcStart()

        ' Any exception in the startup steps below lands in the outer Catch, which shows a message
        ' and closes the form.
        Try
            '===========================================================================================================
            'unit specific code goes here. 
            My.Settings.Reload()
            ' Displays are cleared before the colour menu item is clicked, so the restored colour
            ' is applied to blank displays.
            Call ClearDisplays()

            ' The saved colour is matched by value against six fixed colours, and the matching
            ' menu item is clicked so that its own handler applies the colour. A colour that
            ' matches none of the six leaves the display unchanged.
            Select Case My.Settings.DisplayColor
                Case Color.Lime
                    tsmiColorGreen.PerformClick()
                Case Color.Yellow
                    tsmiColorYellow.PerformClick()
                Case Color.FromArgb(64, 64, 255)
                    tsmiColorBlue.PerformClick()
                Case Color.Red
                    tsmiColorRed.PerformClick()
                Case Color.Gray
                    tsmiColorGray.PerformClick()
                Case Color.White
                    tsmiColorWhite.PerformClick()
            End Select
            'Global SystemMEasurement Mutex used to map between all possible
            'meters in this unit. 
            If IsNothing(gblSysMeasMtx) Then
                ' A named Mutex is shared by every process on the machine that uses the same name,
                ' so two instances opened on the same serial number take turns at the driver. It
                ' is created unowned, and it is created only when the global is still Nothing.
                gblSysMeasMtx = New Mutex(False, "LB_MEAS_" & currDevNet.SerialNumber)
            End If
            ' Copies the address, index and serial of the selected network device into currDev, so
            ' code that reads currDev sees the same sensor.
            currDev.DeviceAddress = currDevNet.DeviceAddress
            currDev.DeviceIndex = currDevNet.DeviceIndex
            currDev.SerialNumber = currDevNet.SerialNumber

            validDeviceSelected = True


            ' The startup worker is started before this thread takes the mutex, so the worker runs
            ' alongside the model and option queries below.
            bwStartup.WorkerSupportsCancellation = True
            bwStartup.RunWorkerAsync()

            ' Blocks until no other thread or process holds the measurement mutex. The inner Catch
            ' below releases it as well, so an exception in the driver calls does not leave it
            ' held.
            gblSysMeasMtx.WaitOne()

            ' Each query fills a field of ModelAndOption by reference. Later code reads Model for
            ' the caption, Opt1 for the recorder menus and Opt3 for the trigger menus.
            Try
                Call LB_GetModelNumber_Addr(currDevNet.DeviceAddress, ModelAndOption.Model)
                Call LB_GetRecorderOutOption(currDevNet.SerialNumber, ModelAndOption.Opt1)
                Call LB_GetBestMatchOpt(currDevNet.SerialNumber, ModelAndOption.Opt2)
                Call LB_GetTriggerOpt(currDevNet.SerialNumber, ModelAndOption.Opt3)
                Call LB_GetFilterOpt(currDevNet.SerialNumber, ModelAndOption.Opt4)
                LB_BlinkLED_Addr(currDevNet.DeviceAddress)
                Call LB_InitializeSensor_Addr(currDevNet.DeviceAddress)

                ' Releases the mutex on the success path. The Catch below releases it on the
                ' failure path.
                gblSysMeasMtx.ReleaseMutex()
            Catch ex As Exception
                MsgBox(ex.GetBaseException.ToString & vbCrLf & ex.Message)

                ' After a driver failure the message is shown and startup carries on, with
                ' ModelAndOption holding whatever values were filled before the exception.
                gblSysMeasMtx.ReleaseMutex()
            End Try

            'Now we are good to destroy and recreate Resources. 

            blnRscrCreated = True

            'Set the Form TEXT to the serial number of the sensor connected.
            'To make SN more prominent, include it in the caption.
            Select Case ModelAndOption.Model
                ' Each model case sets a caption with the serial number and address. This case
                ' also sets the analog gauge's lower limit to -40.
                Case MODEL_NUMBER.MODEL_LB478A
                    Me.Text = "LB478A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                    Me.lgAnalog.MinValue = -40

                Case MODEL_NUMBER.MODEL_LB479A
                    Me.Text = "LB479A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                Case MODEL_NUMBER.MODEL_LB480A
                    Me.Text = "LB480A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                ' For this model and the next two, the measurement-mode button gets a fixed icon
                ' and the average, peak and burst menu entries are hidden, so those models offer
                ' no mode switch in the UI.
                Case MODEL_NUMBER.MODEL_LB559A
                    Me.Text = "LB559A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                    btnMeasurementMode.Image = imgIcons.Images(44)
                    btnMeasurementMode.ToolTipText = ""
                    ToolStripSeparator13.Visible = False
                    mnuAvgPwr.Visible = False
                    mnuModePeakPwr.Visible = False
                    btnMeasurementMode.Visible = False
                    ToolStripSeparator22.Visible = False
                    mnuBurstMeasurement.Visible = False

                Case MODEL_NUMBER.MODEL_LB579A
                    Me.Text = "LB579A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                    btnMeasurementMode.Image = imgIcons.Images(44)
                    ToolStripSeparator13.Visible = False
                    btnMeasurementMode.ToolTipText = ""
                    mnuAvgPwr.Visible = False
                    mnuModePeakPwr.Visible = False
                    btnMeasurementMode.Visible = False
                    ToolStripSeparator22.Visible = False
                    mnuBurstMeasurement.Visible = False

                Case MODEL_NUMBER.MODEL_LB589A
                    Me.Text = "LB589A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                    btnMeasurementMode.Image = imgIcons.Images(44)
                    btnMeasurementMode.ToolTipText = ""
                    ToolStripSeparator13.Visible = False
                    mnuAvgPwr.Visible = False
                    mnuModePeakPwr.Visible = False
                    btnMeasurementMode.Visible = False
                    ToolStripSeparator22.Visible = False
                    mnuBurstMeasurement.Visible = False

                Case MODEL_NUMBER.MODEL_LB679A
                    Me.Text = "LB679A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                Case MODEL_NUMBER.MODEL_LB680A
                    Me.Text = "LB680A Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
                Case Else
                    Me.Text = "LB4xx Example Instruments Corp: SN=" & currDevNet.SerialNumber & "  Addr=" & currDevNet.DeviceAddress.ToString
            End Select
            ' Runs after the caption is set. Because blnRscrCreated is now True, UpdateFrequency
            ' sends dblFrequency to the device and refreshes the frequency display and slider.
            Call SetupStatusIndicator()
            Call UpdateFrequency()

            ' The recorder menu, its separator and its button are shown only when option 1 reports
            ' ST_ON.
            Me.RecorderToolStripMenuItem.Visible = (ModelAndOption.Opt1 = FEATURE_STATE.ST_ON)
            Me.ToolStripSeparator30.Visible = (ModelAndOption.Opt1 = FEATURE_STATE.ST_ON)
            Me.btnRec.Visible = (ModelAndOption.Opt1 = FEATURE_STATE.ST_ON)

            ' When option 3 is anything other than ST_ON, every trigger-related menu item,
            ' separator and button is hidden.
            If (ModelAndOption.Opt3 <> FEATURE_STATE.ST_ON) Then
                'Remove all reference to external trigger, no point.
                tsmiTrgExternalContinuous.Visible = False
                tsmiTrgExternalSingle.Visible = False
                ToolStripSeparator14.Visible = False
                ToolStripSeparator16.Visible = False
                ToolStripSeparator18.Visible = False
                ToolStripSeparator47.Visible = False
                Me.mnuTrgInternal.Visible = False
                Me.mnuTrgExternal.Visible = False
                Me.mnuExternalSingle.Visible = False
                Me.mnuExternalContinuous.Visible = False
                Me.mnuTriggerTimeout.Visible = False
                Me.mnuTriggerOutInverted.Visible = False 'inverted
                Me.mnuTriggerInInverted.Visible = False 'inverted
                Me.mnuTriggerOutEnabled.Visible = False 'Enabled
                Me.btnTriggerOut.Visible = False
                Me.ToolStripSeparator29.Visible = False
            End If

            'And finally, make ready all of the timers, etc. 
            m_shutDownMRE.Set()

            '=============================================================================================================
            'Create the continuous measurement process here. This process
            'will do its own thing and do so asynchronously with the rest 
            'of the System Resource Creation specials. 
            '=============================================================================================================
            m_CWMeas = New CCW(currDevNet.DeviceAddress)
            ' The CW worker gets the shared mutex, a back-reference to this form, a result holder
            ' stamped with the serial number, a gate event that starts each measurement, and an
            ' exit event. It then runs ContinuousProc on its own thread.
            m_CWMeas.MeasMutex = gblSysMeasMtx
            m_CWMeas.myMain = Me
            measRsltCW.SN = currDevNet.SerialNumber
            m_CWMeas.measRsltCW = measRsltCW
            m_CWMeas.MeasTrigger = m_gateCW
            m_CWMeas.ExitEvent = m_exitCW
            ' ContinuousProc is started on a new foreground thread, so the process stays alive
            ' until the exit event makes that loop return.
            m_threadCW = New Thread(AddressOf m_CWMeas.ContinuousProc)
            m_threadCW.Start()

            'Pulse Measurements
            m_PulseMeas = New CPulse(currDevNet.DeviceAddress)
            m_PulseMeas.MeasMutex = gblSysMeasMtx
            m_PulseMeas.myMain = Me
            measRsltPls.SN = currDevNet.SerialNumber
            m_PulseMeas.measRsltPls = measRsltPls
            m_PulseMeas.MeasTrigger = m_gatePls
            m_PulseMeas.ExitEvent = m_exitPls
            m_threadPls = New Thread(AddressOf m_PulseMeas.ContinuousProc)
            m_threadPls.Start()

            'Recorder Measurements
            m_RecorderOutMeas = New CRcdrOut(currDevNet.DeviceAddress)
            ' The recorder worker gets only the mutex, gate and exit event. It is given no result
            ' holder and no form reference, unlike the CW and pulse workers.
            m_RecorderOutMeas.gblSysMeasMtx = gblSysMeasMtx
            m_RecorderOutMeas.MeasTrigger = m_gateRO
            m_RecorderOutMeas.ExitEvent = m_exitRO
            m_threadRO = New Thread(AddressOf m_RecorderOutMeas.ContinuousProc)
            m_threadRO.Start()

            'Start the Measuring engine going...
            MeasMode = MEAS_MODE.CW
            ' The CW timer is enabled after all three threads are running, so the timer has a live
            ' worker to drive.
            tmrCW.Enabled = True

            'Get the Trigger Mode/Measurement Type and State info
            Call UpdateCurrStateFromDLL()


            'Dimension the Resources
            Call UpdateFrequencySlider()
            ' Marks calibration data as loaded only when every step above has finished without an
            ' exception.
            CAL_DATA_LOADED.Loaded = True
        Catch ex As Exception
            'we are boned, we need to get outta dodge, and dang quick....
            MessageBox.Show("some kind of start up error occurred")
            ' A failure anywhere in startup closes the main form, which leaves no half-initialised
            ' window.
            Me.Close()

        End Try
    End Sub

#Region "Event Subros"

#Region "View Menu Events"
    ''' <summary>
    ''' By the time Click runs the item's Checked state has already flipped. A check shows the
    ''' digital panel, and an uncheck hides it while the analog panel is visible. When both would be
    ''' hidden, the analog item is checked instead, so at least one view item stays selected.
    ''' </summary>
    Private Sub mnuViewDigital_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewDigital.Click
        With CType(sender, ToolStripMenuItem)
            If .Checked Then
                Me.spcMain.Panel1Collapsed = False
                ' Not (A = D) is True only when the two view items differ. For example, digital
                ' checked with analog unchecked enables Switch Displays, and both checked disables
                ' it.
                mnuViewSwitchDisplays.Enabled = Not (mnuViewAnalog.Checked = mnuViewDigital.Checked)
            ElseIf Not Me.spcMain.Panel2Collapsed Then
                Me.spcMain.Panel1Collapsed = True
                mnuViewSwitchDisplays.Enabled = Not (mnuViewAnalog.Checked = mnuViewDigital.Checked)
            Else
                'bump the other guy
                mnuViewAnalog.Checked = True
                Me.spcMain.Panel1Collapsed = True
                mnuViewSwitchDisplays.Enabled = Not (mnuViewAnalog.Checked = mnuViewDigital.Checked)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Mirror of the digital handler with the panels swapped. Unchecking analog while the digital
    ''' panel is collapsed checks the digital item instead.
    ''' </summary>
    Private Sub mnuViewAnalog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewAnalog.Click
        With CType(sender, ToolStripMenuItem)
            If .Checked Then
                Me.spcMain.Panel2Collapsed = False
                mnuViewSwitchDisplays.Enabled = Not (mnuViewAnalog.Checked = mnuViewDigital.Checked)
            ElseIf Not Me.spcMain.Panel1Collapsed Then
                Me.spcMain.Panel2Collapsed = True
                mnuViewSwitchDisplays.Enabled = Not (mnuViewAnalog.Checked = mnuViewDigital.Checked)
            Else
                'bump the other guy
                mnuViewDigital.Checked = True
                Me.spcMain.Panel2Collapsed = True
                mnuViewSwitchDisplays.Enabled = Not (mnuViewAnalog.Checked = mnuViewDigital.Checked)
            End If

        End With
    End Sub

    ''' <summary>
    ''' Does nothing when both panels are collapsed or both are shown. Otherwise it flips both view
    ''' checks and sets each panel's collapsed state from its item. For example, digital-only
    ''' becomes analog-only.
    ''' </summary>
    Private Sub mnuViewSwitchDisplays_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuViewSwitchDisplays.Click
        If Me.spcMain.Panel1Collapsed = Me.spcMain.Panel2Collapsed Then Exit Sub
        mnuViewAnalog.Checked = Not mnuViewAnalog.Checked
        mnuViewDigital.Checked = Not mnuViewDigital.Checked
        Me.spcMain.Panel1Collapsed = Not mnuViewDigital.Checked
        Me.spcMain.Panel2Collapsed = Not mnuViewAnalog.Checked
    End Sub
#End Region

#Region "Units Menu Events"
    ''' <summary>
    ''' One handler serves all nine power-unit items. The sender is compared by reference to each
    ''' item to pick the DSP_UNITS value passed to SetPwrUnits.
    ''' </summary>
    Private Sub mnuPwrUnitsdBm_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles mnuPwrUnitsWatts.Click, _
                mnuPwrUnitsVolts.Click, _
                mnuPwrUnitsdBuV.Click, _
                mnuPwrUnitsdBmV.Click, _
                mnuPwrUnitsdBV.Click, _
                mnuPwrUnitsdBRel.Click, _
                mnuPwrUnitsdBW.Click, _
                mnuPwrUnitsdBm.Click, _
                mnuPwrUnitsdBkW.Click

        With CType(sender, ToolStripMenuItem)
            If .Equals(mnuPwrUnitsdBm) Then
                SetPwrUnits(DSP_UNITS.DBM)
            ElseIf .Equals(mnuPwrUnitsdBW) Then
                SetPwrUnits(DSP_UNITS.DBW)
            ElseIf .Equals(mnuPwrUnitsdBkW) Then
                SetPwrUnits(DSP_UNITS.DBKW)
            ElseIf .Equals(mnuPwrUnitsdBuV) Then
                SetPwrUnits(DSP_UNITS.DBUV)
            ElseIf .Equals(mnuPwrUnitsdBmV) Then
                SetPwrUnits(DSP_UNITS.DBMV)
            ElseIf .Equals(mnuPwrUnitsdBV) Then
                SetPwrUnits(DSP_UNITS.DBV)
            ElseIf .Equals(mnuPwrUnitsdBRel) Then
                SetPwrUnits(DSP_UNITS.RELATIVE)
            ElseIf .Equals(mnuPwrUnitsVolts) Then
                SetPwrUnits(DSP_UNITS.VOLTS)
            ElseIf .Equals(mnuPwrUnitsWatts) Then
                SetPwrUnits(DSP_UNITS.WATTS)

            End If
        End With
    End Sub

    ''' <summary>
    ''' Maps the MHz or GHz item to its FRQ_UNITS value. Any other sender falls through without a
    ''' change.
    ''' </summary>
    Private Sub mnuFreqUnitsHz_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFreqUnitsMHz.Click, _
                                                                                            mnuFreqUnitsGHz.Click
        With CType(sender, ToolStripMenuItem)
            If .Equals(mnuFreqUnitsMHz) Then
                SetFreqUnits(FRQ_UNITS.MHZ)
            ElseIf .Equals(mnuFreqUnitsGHz) Then
                SetFreqUnits(FRQ_UNITS.GHZ)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The averaging dialog gets this form and the shared mutex before it is shown modally, so its
    ''' own driver calls can use the same mutex.
    ''' </summary>
    Private Sub mnuMeasAvg_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuMeasAvg.Click
        Dim tmpAveragingDialog As dlgAveraging
        tmpAveragingDialog = New dlgAveraging()
        tmpAveragingDialog.lclFrmMain = Me
        tmpAveragingDialog.CAC.lclSystemMtx = gblSysMeasMtx
        tmpAveragingDialog.ShowDialog()
    End Sub


    ''' <summary>
    ''' Average and peak are kept mutually exclusive. SetMeasurementMode is called only when the
    ''' clicked mode was not already the sole selection, and the current TriggerMode is kept.
    ''' Choosing CW enables the recorder controls, and choosing PULSE disables them.
    ''' </summary>
    Private Sub mnuMeasMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAvgPwr.Click, _
                                                                                        mnuModePeakPwr.Click
        With CType(sender, ToolStripMenuItem)
            If .Equals(mnuAvgPwr) Then
                If (mnuModePeakPwr.Checked) Or (Not mnuAvgPwr.Checked) Then
                    mnuAvgPwr.Checked = True
                    mnuModePeakPwr.Checked = False
                    SetMeasurementMode(MEAS_MODE.CW, TriggerMode)
                    Me.RecorderToolStripMenuItem.Enabled = True
                    Me.tsmiEnableRecorder.Enabled = True
                    Me.tsmiSetupRecorder.Enabled = True
                    Me.btnRec.Enabled = True
                End If
            ElseIf .Equals(mnuModePeakPwr) Then
                If (Not mnuModePeakPwr.Checked) Or (mnuAvgPwr.Checked) Then
                    mnuAvgPwr.Checked = False
                    mnuModePeakPwr.Checked = True
                    SetMeasurementMode(MEAS_MODE.PULSE, TriggerMode)
                    Me.RecorderToolStripMenuItem.Enabled = False
                    Me.tsmiEnableRecorder.Enabled = False
                    Me.tsmiSetupRecorder.Enabled = False
                    Me.btnRec.Enabled = False

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Offset and response items call their change routines directly. Disable Offsets calls each
    ''' change routine only for a feature that is currently checked in either of its menu items, and
    ''' it also clears duty-cycle correction if that is on.
    ''' </summary>
    Private Sub mnuMeasOffsets_Clicks(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOffsetEnabled.Click, _
                                                                                mnuResponseEnabled.Click, _
                                                                                mnuMeasDisableOffsets.Click

        With CType(sender, ToolStripMenuItem)
            If .Equals(mnuOffsetEnabled) Then
                OffsetEnableChanged()
            ElseIf .Equals(mnuResponseEnabled) Then
                ResponseEnableChanged()
            Else
                If (mnuOffsetEnabled.Checked) Or (mnuMeasOffset.Checked) Then
                    OffsetEnableChanged()
                End If
                If (mnuMeasResponse.Checked) Or (mnuResponseEnabled.Checked) Then
                    ResponseEnableChanged()
                End If

                ' Duty-cycle correction is cleared in every place that mirrors it: both menu
                ' checks, the blnDutyCycleEnabled flag, and the DutyCycleCorrection call.
                If mnuDCEnabled.Checked Then
                    mnuDCEnabled.Checked = False
                    drpMnuDCEnabled.Checked = mnuDCEnabled.Checked
                    blnDutyCycleEnabled = False
                    mnuMeasDC.Checked = False
                    DutyCycleCorrection(False)
                End If
            End If

            ' After any of the three items, the status indicator is rebuilt and the drop-down
            ' checks are copied from the main menu so both menus agree.
            Call SetupStatusIndicator()

            drpMnuMeasOffsets.Checked = mnuOffsetEnabled.Checked
            drpMnuResponseEnabled.Checked = mnuResponseEnabled.Checked

        End With
    End Sub
#End Region

#Region "Trigger Menu Events"
    ''' <summary>
    ''' The trigger mode is built from two independent choices, continuous or single and internal or
    ''' external, and MeasMode is left unchanged. For example, continuous unchecked with internal
    ''' checked gives INT_SNGL.
    ''' </summary>
    Private Sub mnuTrg_Clicks(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTrgContinuous.Click, _
                                                                                    mnuTrgSingle.Click, _
                                                                                    mnuTrgExternal.Click, _
                                                                                    mnuExternalTrgEnabled.Click

        With CType(sender, ToolStripMenuItem)
            If .Equals(mnuTrgContinuous) Then
                If (mnuTrgContinuous.Checked) Then
                    If mnuTrgInternal.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_CONT)
                    Else
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_CONT)
                    End If
                Else
                    ' When the continuous item is unchecked and neither internal nor external is
                    ' checked, no mode is set.
                    If mnuTrgInternal.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_SNGL)
                    ElseIf mnuTrgExternal.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_SNGL)
                    End If
                End If
            ElseIf .Equals(mnuTrgSingle) Then
                If mnuTrgSingle.Checked Then
                    If mnuTrgInternal.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_SNGL)
                    ElseIf mnuTrgExternal.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_SNGL)
                    End If
                Else
                    If mnuTrgInternal.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_CONT)
                    Else
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_CONT)
                    End If

                End If
            ' mnuTrgExternal and mnuExternalTrgEnabled mirror each other's check. Either one
            ' chooses EXT_ or INT_ and keeps the current continuous/single choice.
            ElseIf .Equals(mnuTrgExternal) Then
                mnuExternalTrgEnabled.Checked = mnuTrgExternal.Checked
                If mnuTrgExternal.Checked Then
                    If mnuTrgContinuous.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_CONT)
                    Else
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_SNGL)
                    End If
                Else
                    If mnuTrgContinuous.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_CONT)
                    Else
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_SNGL)
                    End If
                End If

            ElseIf .Equals(mnuExternalTrgEnabled) Then
                mnuTrgExternal.Checked = mnuExternalTrgEnabled.Checked
                If mnuExternalTrgEnabled.Checked Then
                    If mnuTrgContinuous.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_CONT)
                    Else
                        SetMeasurementMode(MeasMode, TRIG_MODE.EXT_SNGL)
                    End If
                Else
                    If mnuTrgContinuous.Checked Then
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_CONT)
                    Else
                        SetMeasurementMode(MeasMode, TRIG_MODE.INT_SNGL)
                    End If
                End If
            End If

        End With
    End Sub

#End Region

#Region "Offset Menu Events"
    ''' <summary>
    ''' Shared by the main menu and the drop-down item. The dialog opens with the current offset and
    ''' gets the mutex and this form.
    ''' </summary>
    Private Sub mnuOffsetSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOffsetSetup.Click, _
                                                                                            drpMnuOffsetSetup.Click
        Dim tmpOffsetDialog As dlgOffset
        tmpOffsetDialog = New dlgOffset

        tmpOffsetDialog.CAC.lclSystemMtx = gblSysMeasMtx
        tmpOffsetDialog.CAC.myFrmMain = Me

        tmpOffsetDialog.Offset = dbOffSet

        tmpOffsetDialog.ShowDialog()

        ' Whatever the dialog holds on return, OK or Cancel, becomes the new offset and is written
        ' to the device.
        dbOffSet = tmpOffsetDialog.Offset

        'Ok, the possibility still exists that the user pressed the
        'cancel button on the dialog, and thus did not change the value
        'stored in tmpOffsetDialog.Offset, but then that just resubmits
        'the currently active offset (its a NO OP).

        gblSysMeasMtx.WaitOne()
        Dim result As Long
        result = LB2_Declarations.LB_SetOffset(currDevNet.DeviceAddress, dbOffSet)
        gblSysMeasMtx.ReleaseMutex()

        ' Re-applying the current power units refreshes the displays after the offset change.
        Call SetPwrUnits(displayPwrUnits)

    End Sub

#End Region

#Region "Limits Menu Events"

    ''' <summary>
    ''' The item's new check state decides whether the limit buttons and menus are set up as enabled
    ''' or disabled.
    ''' </summary>
    Private Sub mnuLimitsEnabled_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLimitsEnabled.Click

        With CType(sender, ToolStripMenuItem)
            Call SetupLimitBtnMnus(.Checked)
        End With

    End Sub

    ''' <summary>
    ''' Reads the single-sided and double-sided limits from the device to fill the dialog. On OK, it
    ''' writes back only the limits of the chosen style, plus the enable state.
    ''' </summary>
    Private Sub mnuLimitsSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuLimitsSetup.Click
        'Show the Limits Setup Dialog Box...
        Dim tmpLimitsSetup As dlgLimitsSetup
        tmpLimitsSetup = New dlgLimitsSetup()

        ' The mutex is held from the limit reads until the modal dialog closes, and the dialog
        ' gets the same mutex through CAC. A .NET Mutex lets its owning thread call WaitOne again
        ' without blocking.
        gblSysMeasMtx.WaitOne()
        Dim ssLimit As Double
        Dim SSUnits As PWR_UNITS
        Dim SSRule As SS_RULE
        Dim DSLowerLimit As Double
        Dim DSUpperLimit As Double
        Dim DSUnits As PWR_UNITS
        Dim DSRule As DS_RULE
        Dim llEnState As LIMIT_STYLE
        LB_GetSingleSidedLimit(currDevNet.DeviceAddress, ssLimit, SSUnits, SSRule)
        LB_GetDoubleSidedLimit(currDevNet.DeviceAddress, DSLowerLimit, DSUpperLimit, DSUnits, DSRule)
        LB_GetLimitEnabled(currDevNet.DeviceAddress, llEnState)

        tmpLimitsSetup.SSLimit = ssLimit
        tmpLimitsSetup.SSUnits = SSUnits
        tmpLimitsSetup.SSRule = SSRule

        tmpLimitsSetup.DSLowerLimit = DSLowerLimit
        tmpLimitsSetup.DSUpperLimit = DSUpperLimit
        tmpLimitsSetup.DSUnits = DSUnits
        tmpLimitsSetup.DSRule = DSRule

        ' The dialog is preset to the last style chosen here only when that style is single- or
        ' double-sided. Any other value leaves the dialog's default.
        Select Case m_LastLLStyle
            Case LIMIT_STYLE.SINGLE_SIDED
                tmpLimitsSetup.LLStyle = LIMIT_STYLE.SINGLE_SIDED
            Case LIMIT_STYLE.DOUBLE_SIDED
                tmpLimitsSetup.LLStyle = LIMIT_STYLE.DOUBLE_SIDED
        End Select

        tmpLimitsSetup.CAC.lclSystemMtx = gblSysMeasMtx
        tmpLimitsSetup.lclFrmMain = Me

        tmpLimitsSetup.ShowDialog()
        gblSysMeasMtx.ReleaseMutex()

        'Ok, time to use the stuffula'
        If tmpLimitsSetup.DialogResult = Windows.Forms.DialogResult.OK Then

            ' Both the last-used style and the active style take the dialog's choice, so the next
            ' opening of the dialog starts on this style.
            m_LastLLStyle = tmpLimitsSetup.LLStyle
            m_LLStyle = tmpLimitsSetup.LLStyle

            gblSysMeasMtx.WaitOne()
            With tmpLimitsSetup
                If m_LLStyle = LIMIT_STYLE.SINGLE_SIDED Then
                    LB_SetSingleSidedLimit(currDevNet.DeviceAddress, .SSLimit, .SSUnits, .SSRule)
                ElseIf m_LLStyle = LIMIT_STYLE.DOUBLE_SIDED Then
                    LB_SetDoubleSidedLimit(currDevNet.DeviceAddress, .DSLowerLimit, .DSUpperLimit, .DSUnits, .DSRule)
                End If
            End With
            'Ok, so the trick becomes getting the m_lLimitStyle variable to be equal 
            'to the last limit style that was set, and then set the limit style anyway.
            'we just have to take into account whether the limits are enabled.
            If (mnuLimitsEnabled.Checked) Then
                LB_SetLimitEnabled(currDevNet.DeviceAddress, m_LLStyle)
            Else
                LB_SetLimitEnabled(currDevNet.DeviceAddress, LIMIT_STYLE.LIMITS_OFF)
            End If
            gblSysMeasMtx.ReleaseMutex()
        End If
    End Sub


#End Region

    ''' <summary>
    ''' blnMeasuring is True only while the readout visibility is switched. CW and DC hide the four
    ''' pulse readouts, and PULSE shows them.
    ''' </summary>
    Private Sub Meas()
        blnMeasuring = True
        Select Case MeasMode
            Case MEAS_MODE.CW, MEAS_MODE.DC
                mdsDC.Visible = False
                mdsPk.Visible = False
                mdsAvg.Visible = False
                mdsCrF.Visible = False
            Case MEAS_MODE.PULSE
                mdsDC.Visible = True
                mdsPk.Visible = True
                mdsAvg.Visible = True
                mdsCrF.Visible = True
        End Select
        blnMeasuring = False


        Call SetupStatusIndicator()
    End Sub
#End Region

    ''' <summary>
    ''' After the frequency dialog, the current power units are re-applied so the displays reflect
    ''' the new frequency.
    ''' </summary>
    Private Sub mnuSetFrequency_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSetFrequency.Click
        Call SetFreqDialog()
        Call SetPwrUnits(displayPwrUnits)
    End Sub

    ''' <summary>
    ''' Sets the slider range to 0 through 10.05 with a value of 1, and starts the settle timer.
    ''' </summary>
    Private Sub slFreq_Load(sender As Object, e As EventArgs)
        slFreq.Min = 0
        slFreq.Max = 10.05
        slFreq.MajorTick = 1
        slFreq.Value = 1
        Call StartFreqChangeTimer()
    End Sub

    ''' <summary>
    ''' The slider reads in GHz, so it is scaled by 1e9 to Hz. A new reading resets the count. The
    ''' frequency is applied once the reading has stayed the same for five more ticks. For example,
    ''' the slider moves to 2.5, one tick stores 2.5e9, five unchanged ticks bring the count to 5,
    ''' and then dblFrequency becomes 2.5e9.
    ''' </summary>
    Private Sub tmrChangeFreq_Tick(sender As Object, e As EventArgs) Handles tmrChangeFreq.Tick

        ' We are going to use this timer to implement a "Pseudo Busy State" so that the user doesn't change the frequency
        ' by a whole bunch
        If lastFreq = slFreq.Value * 1000000000 Then
            stableFreqCnt += 1

        Else
            stableFreqCnt = 0
            lastFreq = slFreq.Value * 1000000000

        End If
        ' Disabling the timer here stops further ticks until StartFreqChangeTimer is called again.
        If stableFreqCnt >= 5 Then
            tmrChangeFreq.Enabled = False
            stableFreqCnt = 0
            dblFrequency = (lastFreq)
            Call UpdateFrequency()
        End If
    End Sub


    ''' <summary>
    ''' Clicking the frequency readout opens the same frequency dialog as the menu. The enter and
    ''' leave handlers below switch to a hand cursor to show that it can be clicked.
    ''' </summary>
    Private Sub digitalDisplayFreq_Click(sender As Object, e As EventArgs) Handles mdsDisplayFreq.Click
        Call SetFreqDialog()
    End Sub

    Private Sub mdsDisplayFreq_MouseEnter(sender As Object, e As EventArgs) Handles mdsDisplayFreq.MouseEnter
        mdsDisplayFreq.Cursor = Cursors.Hand
    End Sub

    Private Sub mdsDisplayFreq_MouseLeave(sender As Object, e As EventArgs) Handles mdsDisplayFreq.MouseLeave
        mdsDisplayFreq.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does nothing until blnRscrCreated is set. It writes dblFrequency to the device under the
    ''' mutex, then formats the readout. For example, 2.45e9 Hz shows as "2.450 GHz" or as "2450
    ''' MHz".
    ''' </summary>
    Private Sub UpdateFrequency()
        'This function will update everything to do with the frequency 
        'Both digital and analog displays and the back end DSP
        If blnRscrCreated Then
            gblSysMeasMtx.WaitOne()
            Dim result As Long
            result = LB2_Declarations.LB_SetFrequency(currDevNet.DeviceAddress, dblFrequency)
            gblSysMeasMtx.ReleaseMutex()

            If displayFrqUnits = FRQ_UNITS.GHZ Then
                mdsDisplayFreq.DisplayText = (dblFrequency / 1000000000).ToString("##0.000 GHz").PadLeft(mdsDisplayFreq.Length)
                blnSupressNumUP = True
                ' The slider is in GHz in both unit modes. It is moved and the settle timer
                ' restarted only when the value actually differs, and blnSupressNumUP is True only
                ' for the length of that update.
                If slFreq.Value <> dblFrequency / 1000000000 Then
                    slFreq.Value = dblFrequency / 1000000000
                    Call StartFreqChangeTimer()
                End If
                blnSupressNumUP = False
            Else
                mdsDisplayFreq.DisplayText = (dblFrequency / 1000000).ToString("###0 MHz").PadLeft(mdsDisplayFreq.Length)
                blnSupressNumUP = True
                If slFreq.Value <> (dblFrequency / 1000000000) Then
                    slFreq.Value = (dblFrequency / 1000000000)
                    Call StartFreqChangeTimer()
                End If
                blnSupressNumUP = False
            End If
            'Now make the new frequency "stick" by calling the current PWR_UNITS.
            Call SetPwrUnits(displayPwrUnits)
        End If

    End Sub

    ''' <summary>
    ''' The drop-down unit items forward to the matching main-menu unit items through PerformClick,
    ''' so both menus go through one handler. Logarithmic and relative units turn on meter
    ''' auto-range first, and volts and watts leave auto-range as it is.
    ''' </summary>
    Private Sub tsDBKW_Click(sender As Object, e As EventArgs) Handles tsDBM.Click, tsDBUV.Click, tsDBW.Click, tsW.Click, tsV.Click, tsDBKW.Click, tsdBRel.Click, tsDBMV.Click, tsDBV.Click
        With CType(sender, ToolStripMenuItem)
            If .Equals(tsDBM) Then
                lgAnalog.MeterAutoRange = True
                Me.mnuPwrUnitsdBm.PerformClick()
            ElseIf .Equals(tsDBKW) Then
                lgAnalog.MeterAutoRange = True
                Me.mnuPwrUnitsdBkW.PerformClick()
            ElseIf .Equals(tsDBUV) Then
                lgAnalog.MeterAutoRange = True
                Me.mnuPwrUnitsdBuV.PerformClick()
            ElseIf .Equals(tsDBMV) Then
                lgAnalog.MeterAutoRange = True
                Me.mnuPwrUnitsdBmV.PerformClick()
            ElseIf .Equals(tsDBV) Then
                lgAnalog.MeterAutoRange = True
                Me.mnuPwrUnitsdBV.PerformClick()
            ElseIf .Equals(tsDBW) Then
                lgAnalog.MeterAutoRange = True
                Me.mnuPwrUnitsdBW.PerformClick()
            ElseIf .Equals(tsV) Then
                Me.mnuPwrUnitsVolts.PerformClick()
            ElseIf .Equals(tsW) Then
                Me.mnuPwrUnitsWatts.PerformClick()
            ElseIf .Equals(tsdBRel) Then
                lgAnalog.MeterAutoRange = True
                Me.mnuPwrUnitsdBRel.PerformClick()
            End If
        End With
    End Sub

#End Region
End Class
