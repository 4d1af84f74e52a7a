' Declares the designer-held controls and the state fields of the main power-meter window, which
' is also a measurement source that other forms can subscribe to. Menus, toolbar buttons and a
' context menu offer mode, trigger, unit, averaging, max-hold and update-rate choices, several of
' them in more than one place. Timers, background workers and thread fields for CW, pulse and
' recorder work sit beside two mutex fields. Current and last reading fields hold CW and pulse
' values. Events for CW, pulse, burst and generic measurement data are exposed through the
' implemented interfaces, and logger forms are held as fields.
Imports System.Drawing
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ISource, ICWMeasurementSource, IPulseMeasurementSource, IBurstMeasurementSource, IMeasSource

    ''' <summary>
    ''' Container for the designer's non-visual components; disposing a Container disposes every
    ''' component added to it, so anything placed there needs no separate Dispose call.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents spcMain As System.Windows.Forms.SplitContainer
    ''' <summary>
    ''' WithEvents on each control field lets methods bind to its events with a Handles clause;
    ''' assigning a different object to the field moves those bindings to the new object, and
    ''' assigning Nothing drops them.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeasurement As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeasAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuModePeakPwr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrigger As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These Trigger menu items are one of three trigger choice sets, alongside
    ''' mnuInternalContinuous and its siblings and the items under btnTriggerIn, so a trigger choice
    ''' added or renamed in one set has counterparts to match in the others.
    ''' </summary>
    Friend WithEvents mnuTrgContinuous As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrgSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTrgExternal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPowerUnits As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Power unit items here have twins in the cmsPwrUnits context menu, tsmidBm and its siblings,
    ''' so a unit added to one list needs an item in the other if both are to offer the same
    ''' choices.
    ''' </summary>
    Friend WithEvents mnuPwrUnitsdBm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPwrUnitsdBW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPwrUnitsdBkW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPwrUnitsWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPwrUnitsVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPwrUnitsdBRel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrequencyUnits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFreqUnitsMHz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFreqUnitsGHz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOffsetsAndLimits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeasDisableOffsets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeasOffset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMeasResponse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMeasLimits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOffsetEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOffsetSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResponseEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuResponseSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExternalTrgEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExternalTrgSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLimitsEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLimitsSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPwrUnitsdBuV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFrequency As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlDisplay As System.Windows.Forms.Panel
    Friend WithEvents mnuViewDigital As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewAnalog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewSwitchDisplays As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSetupRecorder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTriggerOutEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTriggerInInverted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTriggerOutInverted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Five update-rate items, from very slow to fastest; the order of these field declarations
    ''' does not set their order on screen, which follows the order the items are added to the
    ''' drop-down.
    ''' </summary>
    Friend WithEvents mnuUpdateRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSlowUpdateRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFastUpdateRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFastestUpdateRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVerySlowUpdateRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMediumUpdateRate As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A ToolStripButton toggles its Checked state on click only when CheckOnClick is True;
    ''' otherwise any checked look must be set in code.
    ''' </summary>
    Friend WithEvents btnMeasurementMode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A BackgroundWorker's DoWork handler runs on a thread-pool thread and must not touch
    ''' controls; ProgressChanged and RunWorkerCompleted come back on the UI thread when
    ''' RunWorkerAsync was called from it. Calling RunWorkerAsync while IsBusy is True throws
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents bwStartCW As System.ComponentModel.BackgroundWorker
    Friend WithEvents bwStartPulse As System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Windows Forms timers raise Tick on the UI thread through the message loop, so a Tick handler
    ''' may update controls directly, but a slow handler stalls the whole window while it runs.
    ''' </summary>
    Friend WithEvents tmrCW As System.Windows.Forms.Timer
    Friend WithEvents tmrPls As System.Windows.Forms.Timer
    Friend WithEvents tmrRO As System.Windows.Forms.Timer
    Friend WithEvents mnuSetAddress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewCompactDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewVeryCompactDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSingleMeas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPreset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetRef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The context menu shows only on controls whose ContextMenuStrip property points at it.
    ''' </summary>
    Friend WithEvents cmsPwrUnits As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmidBm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmidBW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmidBKW As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmidbuV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWatts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiVolts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmidbRelative As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator41 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StoreRecallToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiStore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRecall As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Extended averaging appears both as this drop-down button with its tsmiExtAvg items and as
    ''' the mnuExtAvg menu items, and max hold likewise as btnMaxHold and mnuMaxHoldEnabled, giving
    ''' two entry points per setting.
    ''' </summary>
    Friend WithEvents btnExtendedAveraging As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiExtAvgEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExtAvgSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator43 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator44 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExtAvg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator45 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuExtAvgReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtAvgEnabled As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtAvgSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiExtAvgReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMaxHold As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator46 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMaxHoldEnabled As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Unlike the other toolbar controls, this reset is a plain Button, so it sits on a panel or
    ''' form surface rather than inside a ToolStrip.
    ''' </summary>
    Friend WithEvents btnResetMaxHoldExtAvg As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuMLP As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDBMV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsDBV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPwrUnitsdBmV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPwrUnitsdBV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnTriggerIn As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiTrgInternalContinuous As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrgExternalContinuous As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiTrgInternalSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTrgExternalSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QuickStartGuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsersGuideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A HelpProvider shows help for a control when F1 is pressed, using the HelpNamespace and the
    ''' keyword and navigator set for that control.
    ''' </summary>
    Friend WithEvents hlpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents tsmidbmV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmidbV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator47 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInternalContinuous As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExternalContinuous As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator48 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInternalSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExternalSingle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BurstLoggerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListOfSensorsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As ToolStripSeparator

    Private currDev As SensorDescription_Struct

    ''' <summary>
    ''' Both names begin with a backslash, so they fit after a folder path with no trailing
    ''' separator: a folder Docs joined with this gives Docs\Power Meter Product Manual 4_5.pdf,
    ''' while a folder already ending in a backslash would give a doubled separator.
    ''' </summary>
    Private Const PRODUCT_MANUAL_FILE_NAME As String = "\Power Meter Product Manual 4_5.pdf"
    Private Const QUICK_START_GUIDE_FILE_NAME As String = "\Power Meter Quick Start Guide 4_5.pdf"

    'The current measurement mode
    ''' <summary>
    ''' Like MeasMode above, this holds the enum's zero value until assigned, whichever member that
    ''' is.
    ''' </summary>
    Private ModelAndOption As GblThreadDecls.MODEL_OPT

    'Store the display power units used when measuring in CW or leveled power

    'Used to remember the CW display power units when selecting/deselecting "rel dB"

    'The current display frequency units

    'The limit style we prefer to have displayed

    'The current state of the displayed power limits
    Private m_LLStyle As LB2_Declarations.LIMIT_STYLE

    'Last Power measurement
    Private cwMeas As Double
    ''' <summary>
    ''' Doubles start at 0.0, so until a first value is stored here any comparison with the current
    ''' reading sees zero rather than an empty value.
    ''' </summary>
    Private lastCWMeas As Double

    'Last Pulse measurements: PkPwr, AvgPwr, PulsePwr, DCPct, CKF
    Private plsAvg As Double
    Private plsPk As Double
    Private plsPulse As Double
    Private plsDC As Double
    Private plsCrf As Double

    ''' <summary>
    ''' The last-value set mirrors the five current pulse fields one for one; another pulse quantity
    ''' would need a field in each set.
    ''' </summary>
    Private lastPlsPulse As Double
    Private lastPlsAvg As Double
    Private lastPlsDC As Double
    Private lastPlsPk As Double
    Private lastPlsCrf As Double

    'Last Pulse units
    Private lastPlsUnits As LB2_Declarations.PWR_UNITS

    'The dB Offset value

    ' Response Correction

    ' Duty Cycle Correction

    'What is the last frequency

    'Has the RSCR been created
    Private blnRscrCreated As Boolean

    'The output pathg & filename to use when logging
    Private strLoggerPathAndFileName As String

    'Log data or not

    'Create a new file or just update

    'Overwrite the existing file

    'Write the header before the next line
    Private blnSupressNumUP As Boolean

    'Multi-threading declarations
    Public measMtx As System.Threading.Mutex
    ''' <summary>
    ''' Public, so other forms and classes can read and set them; both start False.
    ''' </summary>
    Public blnLoggerSetup As Boolean
    Public RcdrIsOn As Boolean

    'Measurement Objects
    ''' <summary>
    ''' A Thread runs its procedure once. Calling Start again after it has finished throws
    ''' ThreadStateException, so a restart needs a new Thread object.
    ''' </summary>
    Dim m_threadCW As Thread

    ''' <summary>
    ''' Holds Nothing until a thread is assigned, so code testing IsAlive or calling Join on it must
    ''' check for Nothing first.
    ''' </summary>
    Dim m_threadPls As Thread

    ' The thread used to monitor the KeySight Recorder
    ' Multi-threading declarations
    ''' <summary>
    ''' m_gateRO is a ManualResetEvent, not an AutoResetEvent like m_gateCW and m_gatePls, so one
    ''' Set stays visible to every later wait until Reset.
    ''' </summary>
    Dim m_threadRO As Thread

    ' Moving average number for display

    Private m_lastNamedState As String

    ' Flags to turn the timers on once presetting is complete
    Private blnReenable_tmrCW As Boolean
    ''' <summary>
    ''' All four flags start False, so no timer is turned back on unless something sets its flag
    ''' before presetting ends.
    ''' </summary>
    Private blnReenable_tmpPls As Boolean
    Private blnReenable_tmrRO As Boolean
    Private blnReenable_tmrBurst As Boolean
    ''' <summary>
    ''' Holds the enum's zero member until assigned, as savedMeasMode does.
    ''' </summary>
    Private savedTriggerMode As GblThreadDecls.TRIG_MODE

    ' The diaolog box that takes the timeout parameter for the measureReadyForTransfer()
    ' SCPI call
    Private dlgDownloadData As dlgDownloadData

    ' Burst dialog objects
    Friend WithEvents dlgBurst1 As dlgBurst

    ' Logger forms
    Public frmCWLog1 As frmCWLogger
    ''' <summary>
    ''' A form opened with Show is disposed when the user closes it, so calling Show again on the
    ''' same reference throws ObjectDisposedException; a reopen needs a new instance or a check of
    ''' IsDisposed.
    ''' </summary>
    Public frmPulseLog1 As frmPulseLogger
    Public frmBurstLog1 As frmBurstLogger

    ' For testing the Measurement interface
    Public frmMeasLogger As frmMeasurementLogger
    ''' <summary>
    ''' Same form type as frmMeasLogger, held in a second field so two such windows can exist side
    ''' by side.
    ''' </summary>
    Public frmRefLogger As frmMeasurementLogger

    ''' <summary>
    ''' A Mutex belongs to the thread that acquired it: only that thread may call ReleaseMutex, or
    ''' ApplicationException follows; the owner may WaitOne again without blocking but must release
    ''' once per acquisition, and a thread ending while holding it leaves it abandoned, which the
    ''' next waiter sees as AbandonedMutexException.
    ''' </summary>
    Friend gblSysMeasMtx As System.Threading.Mutex

    ''' <summary>
    ''' RaiseEvent with no subscribers does nothing, and each handler runs synchronously on the
    ''' thread that raises the event, so a handler fed from a worker thread must marshal to the UI
    ''' thread with Invoke or BeginInvoke before touching controls.
    ''' </summary>
    Public Event NewCWData As ICWMeasurementSource.NewCWDataEventHandler Implements ICWMeasurementSource.NewCWData
    Public Event Disconnect As ICWMeasurementSource.DisconnectEventHandler
    Public Event NewPulseData As IPulseMeasurementSource.NewPulseDataEventHandler Implements IPulseMeasurementSource.NewPulseData
    ''' <summary>
    ''' The event carries its interface's name because the class already has a Disconnect member;
    ''' the Implements clause maps IPulseMeasurementSource.Disconnect onto it, so subscribers
    ''' holding the interface attach here despite the different name.
    ''' </summary>
    Public Event IPulseMeasurementSource_Disconnect As IPulseMeasurementSource.DisconnectEventHandler Implements IPulseMeasurementSource.Disconnect
    Public Event NewBurstData As IBurstMeasurementSource.NewBurstDataEventHandler Implements IBurstMeasurementSource.NewBurstData
    Public Event IBurstMeasurementSource_Disconnect As IBurstMeasurementSource.DisconnectEventHandler
    ''' <summary>
    ''' Subscribers holding an ISource reference attach to this event under the name
    ''' TriggerModeChanged.
    ''' </summary>
    Public Event IMeasSource_TriggerModeChanged As ISource.TriggerModeChangedEventHandler Implements ISource.TriggerModeChanged
    Public Event IMeasSource_Disconnect As IMeasSource.DisconnectEventHandler Implements IMeasSource.Disconnect
    Public Event NewMeasData As IMeasSource.NewMeasDataEventHandler Implements IMeasSource.NewMeasData

    ''' <summary>
    ''' Friend, so code elsewhere in the assembly can read or store it; like savedTriggerMode it
    ''' holds the enum's zero member until set.
    ''' </summary>
    Friend savedMeasMode As GblThreadDecls.MEAS_MODE

End Class
