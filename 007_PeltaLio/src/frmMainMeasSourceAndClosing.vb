' Exposes one connected sensor to other forms through several measurement-source interfaces,
' turning their address, serial number, frequency and trigger requests into clicks on this form's
' own menu items and buttons so the normal UI handlers run. It also converts dBm readings into
' other units and builds padded display strings for them. When the form closes it hides the log
' forms, saves state and stops the timers. It then signals the CW, pulse and recorder-out worker
' threads through their exit and gate events, waiting briefly for each before the sensor is
' uninitialized. Ctrl+minus and Ctrl+plus step the update-rate menu one notch at a time.
Imports System.Threading
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ISource, ICWMeasurementSource, IPulseMeasurementSource, IBurstMeasurementSource, IMeasSource

#Region "Emulating Individual Sensor Interface"

    Private WithEvents m_CWMeas As CCW  ' Class to handle CW gating and measurements
    Private WithEvents m_PulseMeas As CPulse    'Class to handle Pulse gating and measurements
    ''' <summary>
    ''' Declared WithEvents so this form can handle events raised by the three measurement objects.
    ''' </summary>
    Private WithEvents m_RecorderOutMeas As CRcdrOut    ' Class that holds the Recorder Out Pulse that is going to record, ie gates and acts like a pulse meas but is not displayed or markered

#End Region

#Region "ICWMeasSource Members"
#End Region

#Region "IPulseMeasSource Members"
#End Region

#Region "IBurstMeasSource Members"
#End Region

#Region "ISource and IMeasSource Events"
#End Region

#Region "IMeasSource and ISource Shared Members"
    ''' <summary>
    ''' Reports the Device's DeviceAddress
    ''' </summary>
    ''' <value>Device's DeviceAddress</value>
    Public ReadOnly Property Addr() As Integer Implements ICWMeasurementSource.Addr, IPulseMeasurementSource.Addr, IBurstMeasurementSource.Addr, IMeasSource.Addr
        Get
            ' One property serves the Addr member of four interfaces, so every interface reports
            ' the same currDevNet device.
            Return currDevNet.DeviceAddress
        End Get
    End Property

    ''' <summary>
    ''' Reports the Device's SerialNumber
    ''' </summary>
    ''' <value>Device's SerialNumber</value>
    Public ReadOnly Property SN() As String Implements ICWMeasurementSource.SN, IPulseMeasurementSource.SN, IBurstMeasurementSource.SN, IMeasSource.SN
        Get
            Return currDevNet.SerialNumber
        End Get
    End Property

    ''' <summary>
    ''' Implements the trigger member of both ISource and IMeasSource. It clicks Internal Single
    ''' only when single trigger is not already active, so repeated calls do not run the click
    ''' handler again.
    ''' </summary>
    Public Sub SetToSingleTrigger_IMeasSource() Implements ISource.SetToSingleTrigger, IMeasSource.SetToSingleTrigger_IMeasSource
        If IsSingleTrigger() = False Then
            tsmiTrgInternalSingle.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Sets the current measurement to a specific frequency
    ''' </summary>
    ''' <param name="freq">Frequency to set the sensor to</param>
    ''' <returns>Always False</returns>
    Public Function SetFreq(ByVal freq As Double) As Boolean Implements IMeasSource.SetFreq
        ' Clamps the request into MIN_FREQ..MAX_FREQ before storing it: anything above MAX_FREQ
        ' becomes MAX_FREQ and anything below MIN_FREQ becomes MIN_FREQ. UpdateFrequency then
        ' applies dblFrequency, and the result is False whatever happens.
        If freq > LB2_Declarations.MAX_FREQ Then freq = LB2_Declarations.MAX_FREQ
        If freq < LB2_Declarations.MIN_FREQ Then freq = LB2_Declarations.MIN_FREQ
        dblFrequency = freq
        UpdateFrequency()
        Return False
    End Function


    Public Function MaxFreqGHz() As Double Implements ISource.MaxFreqGHz
        ' Divides the stored limit by 1e9 to give the GHz value this interface member reports;
        ' MinFreqGHz below scales MIN_FREQ the same way.
        Return LB2_Declarations.MAX_FREQ / 1000000000.0
    End Function
    Public Function MinFreqGHz() As Double Implements ISource.MinFreqGHz
        Return LB2_Declarations.MIN_FREQ / 1000000000.0
    End Function

    ''' <summary>
    ''' True for either single-trigger mode, internal or external; both continuous modes give False.
    ''' </summary>
    Public Function SingleTrigger() As Boolean Implements IMeasSource.SingleTrigger
        Return TriggerMode = GblThreadDecls.TRIG_MODE.EXT_SNGL Or
            TriggerMode = GblThreadDecls.TRIG_MODE.INT_SNGL
    End Function

    ''' <summary>
    ''' Clicks Measure only in a single-trigger mode and only while the button is enabled, so calls
    ''' during a running measurement do nothing. The return value is False whether or not a click
    ''' happened.
    ''' </summary>
    Public Function FireTrigger() As Boolean Implements IMeasSource.FireTrigger
        If (TriggerMode = GblThreadDecls.TRIG_MODE.EXT_SNGL Or
            TriggerMode = GblThreadDecls.TRIG_MODE.INT_SNGL) AndAlso
           btnMeasure.Enabled = True Then
            btnMeasure.PerformClick()
        End If
        Return False
    End Function
#End Region

#Region "I'm sure this should be refactored"
    ''' <summary>
    ''' Disables all the measurement timers
    ''' </summary>
    Public Sub DisableAllMeasurementTimeres()
        ' Stores the current trigger mode before switching to Internal Single, so
        ' ReenableAllMeasurementTimes can later click the matching menu item.
        savedTriggerMode = Me.TriggerMode
        mnuInternalSingle.PerformClick()
    End Sub

    ''' <summary>
    ''' Re-Enables the measurement timers for the measurement type
    ''' </summary>
    Public Sub ReenableAllMeasurementTimes()
        ' Blocks the calling thread for ten seconds before restoring the trigger mode; if called
        ' on the UI thread, the form does not respond during that time.
        Threading.Thread.Sleep(10000)       ' Arbitrary time, meant to allow the UI calls to queue up then clean out each other before they are re-enabled and cause problems
        Select Case savedTriggerMode
            Case GblThreadDecls.TRIG_MODE.INT_CONT : mnuInternalContinuous.PerformClick()
            Case GblThreadDecls.TRIG_MODE.INT_SNGL : mnuInternalSingle.PerformClick()
            Case GblThreadDecls.TRIG_MODE.EXT_CONT : mnuExternalContinuous.PerformClick()
            Case GblThreadDecls.TRIG_MODE.EXT_SNGL : mnuExternalSingle.PerformClick()
            ' SHUTTING_DOWN and any unlisted mode leave the trigger mode as it is.
            Case GblThreadDecls.TRIG_MODE.SHUTTING_DOWN
            Case Else
        End Select
    End Sub


#End Region

#Region "local function copies from dsp thread"
    ''' <summary>
    ''' Translates from alternate unit to aid DSP thread
    ''' </summary>
    ''' <param name="Value">the conversion</param>
    ''' <param name="desiredUnits">What to convert the sensor to as needed by the DSP</param>
    ''' <returns>Value in the alternate units</returns>
    Private Function ConvertDBMTo(ByVal Value As Double, ByVal desiredUnits As GblThreadDecls.DSP_UNITS, Optional ByVal optionalRef As Double = Double.MinValue) As Double
        ' The logarithmic units are fixed offsets from dBm, for example 0 dBm gives -30 dBW. WATTS
        ' gives 10^(0/10)*0.001 = 0.001 W, and VOLTS takes the square root of watts times 50 ohms,
        ' so 0 dBm gives sqrt(0.05) ≈ 0.2236 V. RELATIVE returns the difference in dB from
        ' optionalRef, so -10 dBm against a -13 dBm reference gives 3.
        Select Case desiredUnits
            Case GblThreadDecls.DSP_UNITS.DBM : Return Value
            Case GblThreadDecls.DSP_UNITS.DBW : Return Value - 30
            Case GblThreadDecls.DSP_UNITS.DBKW : Return Value - 60
            Case GblThreadDecls.DSP_UNITS.DBUV : Return Value + 106.99
            Case GblThreadDecls.DSP_UNITS.DBMV : Return Value + 46.99
            Case GblThreadDecls.DSP_UNITS.DBV : Return Value - 13.01
            Case GblThreadDecls.DSP_UNITS.WATTS : Return (10 ^ (Value / 10)) * 0.001
            Case GblThreadDecls.DSP_UNITS.VOLTS : Return ((10 ^ (Value / 10)) * 0.001 * 50) ^ 0.5
            Case GblThreadDecls.DSP_UNITS.RELATIVE : Return Value - optionalRef
            Case Else : Return Value
        End Select
    End Function

    ''' <summary>
    ''' Converts the current measurement value to a string representation
    ''' </summary>
    ''' <param name="value">Value to be converted to a string representation</param>
    ''' <param name="dspUnits">Units in which the value is to be displayed</param>
    ''' <returns>String representing the value with units identifier</returns>
    Private Function DisplayString(ByVal Value As Double, ByVal dspUnits As GblThreadDecls.DSP_UNITS) As String
        ' Each unit appends a literal suffix through the format string, so -12.3456 in DBM becomes
        ' "-12.346 dBm". The result is left-padded to the length of mdsDisplayPwr so values
        ' right-align in the display.
        Dim tmpval As Double
        Select Case dspUnits
            Case GblThreadDecls.DSP_UNITS.DBM : Return (Value.ToString("###0.000 dBm").PadLeft(Me.mdsDisplayPwr.Length))           ' dBm
            Case GblThreadDecls.DSP_UNITS.DBW : Return (Value.ToString("###0.000 dBW").PadLeft(Me.mdsDisplayPwr.Length))
            Case GblThreadDecls.DSP_UNITS.DBKW : Return (Value.ToString("###0.000 dBkW").PadLeft(Me.mdsDisplayPwr.Length))
            Case GblThreadDecls.DSP_UNITS.DBUV : Return (Value.ToString("###0.000 dBuV").PadLeft(Me.mdsDisplayPwr.Length))
            Case GblThreadDecls.DSP_UNITS.DBMV : Return (Value.ToString("###0.000 dBmV").PadLeft(Me.mdsDisplayPwr.Length))
            Case GblThreadDecls.DSP_UNITS.DBV : Return (Value.ToString("###0.000 dBV").PadLeft(Me.mdsDisplayPwr.Length))
            Case GblThreadDecls.DSP_UNITS.WATTS
                ' Uses the first prefix whose threshold the value exceeds and scales to it: 0.0025
                ' W passes "> 0.001" and shows "2.500 mW". The tests are strict, so exactly 1 W
                ' fails "> 1" and shows "1000.000 mW". Zero and negative values reach Case Else
                ' and are scaled by 1e21 into zW.
                Select Case Value
                    Case Is > 1000000000000000000 : tmpval = Value / 1000000000000000000.0 : Return (tmpval.ToString("###0.000 EW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 1000000000000000 : tmpval = Value / 1000000000000000.0 : Return (tmpval.ToString("###0.000 PW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 1000000000000 : tmpval = Value / 1000000000000.0 : Return (tmpval.ToString("###0.000 TW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 1000000000 : tmpval = Value / 1000000000.0 : Return (tmpval.ToString("###0.000 GW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 1000000 : tmpval = Value / 1000000.0 : Return (tmpval.ToString("###0.000 MW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 1000 : tmpval = Value / 1000 : Return (tmpval.ToString("###0.000 kW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 1 : Return (Value.ToString("###0.000 W").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 0.001 : tmpval = Value * 1000 : Return (tmpval.ToString("###0.000 mW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 0.000001 : tmpval = Value * 1000000 : Return (tmpval.ToString("###0.000 uW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 0.000000001 : tmpval = Value * 1000000000 : Return (tmpval.ToString("###0.000 nW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 0.000000000001 : tmpval = Value * 1000000000000 : Return (tmpval.ToString("###0.000 pW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 0.000000000000001 : tmpval = Value * 1000000000000000 : Return (tmpval.ToString("###0.000 fW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Is > 0.000000000000000001 : tmpval = Value * 1000000000000000000 : Return (tmpval.ToString("###0.000 aW").PadLeft(Me.mdsDisplayPwr.Length))
                    Case Else : tmpval = Value * 1.0E+21 : Return (tmpval.ToString("###0.000 zW").PadLeft(Me.mdsDisplayPwr.Length))
                End Select
            Case GblThreadDecls.DSP_UNITS.VOLTS
                ' Uses the same prefix ladder as the watts branch; 0.2236 V falls in the "> 0.001"
                ' band and shows "223.607 mV".
                Select Case Value
                    Case Is > 1000000000000000000 : Return (Value / 1000000000000000000.0).ToString("###0.000 EV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 1000000000000000 : Return (Value / 1000000000000000.0).ToString("###0.000 PV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 1000000000000 : Return (Value / 1000000000000.0).ToString("###0.000 TV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 1000000000 : Return (Value / 1000000000.0).ToString("###0.000 GV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 1000000 : Return (Value / 1000000.0).ToString("###0.000 MV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 1000 : Return (Value / 1000).ToString("###0.000 kV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 1 : Return (Value).ToString("###0.000 V").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 0.001 : Return (Value * 1000).ToString("###0.000 mV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 0.000001 : Return (Value * 1000000).ToString("###0.000 uV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 0.000000001 : Return (Value * 1000000000).ToString("###0.000 nV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 0.000000000001 : Return (Value * 1000000000000).ToString("###0.000 pV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 0.000000000000001 : Return (Value * 1000000000000000).ToString("###0.000 fV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Is > 0.000000000000000001 : Return (Value * 1000000000000000000).ToString("###0.000 aV").PadLeft(Me.mdsDisplayPwr.Length)
                    Case Else : Return (Value * 1.0E+21).ToString("###0.000 zV").PadLeft(Me.mdsDisplayPwr.Length)
                End Select
            ' The "dB " suffix ends in a space, so relative strings are one character longer
            ' before padding than the dBm ones.
            Case GblThreadDecls.DSP_UNITS.RELATIVE : Return (Value.ToString("###0.000 dB ").PadLeft(Me.mdsDisplayPwr.Length))
            Case Else : Return (Value.ToString("###0.000").PadLeft(Me.mdsDisplayPwr.Length))
        End Select
    End Function
#End Region

#Region "FormClose: Main's Close Event Handler"
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Sets the closing flag and hides the main form first, so the shutdown steps below run
        ' with the form no longer visible.
        IAmClosing = True
        Me.Visible = False

        ' Each log form is hidden, closed and released only if it exists. Setting the reference to
        ' Nothing makes a second pass skip it.
        If IsNothing(frmPulseLog1) = False Then
            frmPulseLog1.Visible = False
            frmPulseLog1.Close()
            frmPulseLog1 = Nothing
        End If
        If IsNothing(frmCWLog1) = False Then
            frmCWLog1.Visible = False
            frmCWLog1.Close()
            frmCWLog1 = Nothing
        End If
        ' Both shutdown markers are set before state is saved and the timers and threads are
        ' stopped.
        MeasMode = GblThreadDecls.MEAS_MODE.SHUTTING_DOWN
        shuttingdown = True
        'used to save state
        LB_WriteStateToINI(currDevNet.DeviceAddress)

        ' Each timer is disabled before it is disposed, and the IsNothing checks skip timers that
        ' were never created.
        If IsNothing(tmrCW) = False Then
            tmrCW.Enabled = False
            tmrCW.Dispose()
        End If

        If IsNothing(tmrPls) = False Then
            tmrPls.Enabled = False
            tmrPls.Dispose()
        End If
        If IsNothing(tmrRO) = False Then
            tmrRO.Enabled = False
            tmrRO.Dispose()
        End If
        'Turn Off trigger!

        For Each pmForm As frmMain In pmForms
            If pmForm.SN = SN Then
                pmForm.DisableAllMeasurementTimeres()
                Exit For
            End If
        Next pmForm

        ' Sets the exit event and then the gate event. The loop polls up to ten times at 100 ms,
        ' about one second in all, leaving early once the thread is dead and setting the gate
        ' again on each pass while it is alive.
        m_exitCW.Set()
        m_gateCW.Set()
        For i As Long = 1 To 10
            Threading.Thread.Sleep(100)
            If m_threadCW.IsAlive = False Then Exit For
            m_gateCW.Set()
        Next i

        ' Uses the same exit, gate and poll sequence for the pulse thread.
        m_exitPls.Set()
        m_gatePls.Set()
        For i As Long = 1 To 10
            Threading.Thread.Sleep(100)
            If m_threadPls.IsAlive = False Then Exit For
            m_gatePls.Set()
        Next i

        ' The recorder-out gate is reset before exit and gate are set, and unlike the CW and pulse
        ' loops, this loop does not set the gate again while waiting.
        m_gateRO.Reset()
        m_exitRO.Set()
        m_gateRO.Set()
        For i As Long = 1 To 10
            Threading.Thread.Sleep(100)
            If m_threadRO.IsAlive = False Then Exit For
        Next i

        ' The sensor is uninitialized by serial number only after each worker thread has had its
        ' wait, and the application settings are saved last.
        LB_UninitializeSensor_SN(currDevNet.SerialNumber)
        My.Settings.Save()
    End Sub
#End Region

#Region "Keyboard shortcuts for UI"
    Private Sub frmMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 opens the user's guide by clicking its menu item.
        If e.KeyCode = Keys.F1 Then
            UsersGuideToolStripMenuItem.PerformClick()
        End If
        If e.Control = True Then
            ' Ctrl+minus moves one step slower through Fastest, Fast, Medium, Slow and Very Slow,
            ' for example Medium to Slow. Very Slow, or no checked rate, leaves the rate
            ' unchanged.
            If e.KeyCode = Keys.OemMinus Then
                If mnuFastestUpdateRate.Checked Then
                    mnuFastUpdateRate.PerformClick()
                ElseIf mnuFastUpdateRate.Checked Then
                    mnuMediumUpdateRate.PerformClick()
                ElseIf mnuMediumUpdateRate.Checked Then
                    mnuSlowUpdateRate.PerformClick()
                ElseIf mnuSlowUpdateRate.Checked Then
                    mnuVerySlowUpdateRate.PerformClick()
                ElseIf mnuVerySlowUpdateRate.Checked Then
                Else
                End If
            ElseIf e.KeyCode = Keys.Oemplus Then
                ' Ctrl+plus moves one step faster, for example Medium to Fast, and does nothing
                ' when Fastest is already checked.
                If Not mnuFastestUpdateRate.Checked Then
                    If mnuFastUpdateRate.Checked Then
                        mnuFastestUpdateRate.PerformClick()
                    ElseIf mnuMediumUpdateRate.Checked Then
                        mnuFastUpdateRate.PerformClick()
                    ElseIf mnuSlowUpdateRate.Checked Then
                        mnuMediumUpdateRate.PerformClick()
                    ElseIf mnuVerySlowUpdateRate.Checked Then
                        mnuSlowUpdateRate.PerformClick()
                    End If
                End If
            End If
        End If
    End Sub
#End Region
End Class
