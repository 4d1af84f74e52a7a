Option Strict Off
Option Explicit On

Imports System.IO
Imports System.ComponentModel
Imports System.Collections.Concurrent
Imports System
Imports System.Threading
Imports PeltaLio.ReadWriteCal

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ISource
    Implements ICWMeasurementSource
    Implements IPulseMeasurementSource
    Implements IBurstMeasurementSource
    Implements IMeasSource

    ' the currently selected sensor
    Public currDevNet As New SensorDescription_NET

    Dim MeasMode As GblThreadDecls.MEAS_MODE = GblThreadDecls.MEAS_MODE.CW

    ' the units to display
    Dim displayPwrUnits As GblThreadDecls.DSP_UNITS = GblThreadDecls.DSP_UNITS.DBM
    Dim lastCWUnits As GblThreadDecls.DSP_UNITS = GblThreadDecls.DSP_UNITS.DBM
    Dim displayFrqUnits As GblThreadDecls.FRQ_UNITS = GblThreadDecls.FRQ_UNITS.GHZ

    Dim m_LastLLStyle As LB2_Declarations.LIMIT_STYLE = LB2_Declarations.LIMIT_STYLE.LIMITS_OFF


    ' module level flags used to track if offset or cal factor is on
    Dim blnOffsetEnabled As Boolean = False   'toggle for CW offset
    Dim dbOffSet As Double = 0.0              'value of CW offset
    Dim plsOffset As Double = 0.0             'value of Pulse offset
    Dim blnResponseEnabled As Boolean = False 'toggle for response correction
    Dim blnDutyCycleEnabled As Boolean = False      'toggle for Duty Cycle% correction
    Dim dblDutyCyclePerCent As Double = 100.0 'value of duty cycle %

    ' Frequency variables
    Friend dblFrequency As Double = 1000000000.0    'frequency used in setting cal factor
    ''' <summary>
    ''' Starts at the same 1 GHz as dblFrequency; change one default without the other and the two
    ''' no longer match at startup.
    ''' </summary>
    Dim lastFreq As Double = 1000000000.0           'used to track for frequency change
    Dim stableFreqCnt As Long = 0                   ' skip first read after frequency change

    'array containing the current response correction data
    Dim responseCorrection(201) As LB2_Declarations.ResponsePoints
    Dim blnLogDataToFile As Boolean = False         'flag turns on/off logging at current update rate
    Dim blnCreateLogFile As Boolean = False         'flag signals need to creat new log file (non append case)
    Dim blnOverwriteExistingFile As Boolean = False ' flag set when we ask about overwrite the first time
    Dim blnHeaderWritten As Boolean = False         'no point in writing same header twice
    Public triggerTimeOut As Integer = 500          'define the longest time we allow for a valid measurement (microsec)
    Public blnMeasuring As Boolean = False          'used by the DisplayEventHandler() to wait while an important measurement happens
    ' tracks the number of times a display units change command has been sent to the thread.  It is decremented in Display_MREvent
    ' it helps us avoid confusion when the user changes the units twice before the thread has been able to properly process the change
    Public unitsChangedCntr As Long = 5

    Friend TriggerMode As GblThreadDecls.TRIG_MODE = GblThreadDecls.TRIG_MODE.INT_CONT


    ' global variables used to communicate with the display / measure worker thread subroutine
    Dim m_shutDownMRE As New Threading.ManualResetEvent(False)
    Dim measRsltCW As New GblThreadDecls.CW_MEAS
    ''' <summary>
    ''' An AutoResetEvent lets one waiting thread through per Set and then resets itself, so each
    ''' Set gates a single pass.
    ''' </summary>
    Dim m_gateCW As New Threading.AutoResetEvent(False)
    ''' <summary>
    ''' Exit events are ManualResetEvents so a single Set stays visible to every later check.
    ''' </summary>
    Dim m_exitCW As New Threading.ManualResetEvent(False)

    Dim measRsltPls As New GblThreadDecls.PULSE_MEAS
    Dim m_gatePls As New Threading.AutoResetEvent(False)
    Dim m_exitPls As New Threading.ManualResetEvent(False)

    ''' <summary>
    ''' Unlike the CW and pulse gates, this is a ManualResetEvent: once set it stays signalled for
    ''' every waiter until it is explicitly reset.
    ''' </summary>
    Dim m_gateRO As New Threading.ManualResetEvent(False)
    Dim m_exitRO As New Threading.ManualResetEvent(False)

    Dim m_MaxMovingAveragesCount As Integer = 0
    Dim m_movingAverageCount As Integer = 0
    Dim m_movingAverage As Double = 0.0

    Dim m_blnPresetting As Boolean = False

    Dim m_displayForeColor As Color = Color.Lime

    Friend IAmClosing As Boolean = False

    Public CAL_DATA_LOADED As New CLoaded

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Marks the method so the debugger steps over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is only created when the designer adds container-held components, so it
            ' can be Nothing here.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
