Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO
Imports System.Threading



<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMeasurementLogger
    Inherits System.Windows.Forms.Form
    Implements IMeasSink

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the component list throws.
        Try
            ' The component list is disposed only on an explicit Dispose, not on a finalizer pass,
            ' where other managed objects may already be gone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Pads an index to at least six digits, so 42 prints as "000042"; values past 999999 print in
    ''' full and are not cut.
    ''' </summary>
    Private Const INDEX_FMT As String = "000000"
    ''' <summary>
    ''' The same one-billion scale in two types. A Long is needed for whole hertz, because 2.4 GHz
    ''' is 2,400,000,000 Hz, which is beyond the Integer maximum of 2,147,483,647.
    ''' </summary>
    Private Const DBL_GIGA As Double = 1000000000
    Private Const LNG_GIGA As Long = 1000000000

    ''' <summary>
    ''' The doubled quotes put literal quote marks around Pause and Resume in the displayed text.
    ''' </summary>
    Private Const HELP_RECORDING_MEAS_ON As String = "Logging ON. ""Pause"" to halt"
    Private Const HELP_RECORDING_MEAS_OFF As String = "Logging OFF. ""Resume"" to continue"

    Private Const HELP_CAL_DATA_NOT_LOADED As String = "Cal Data: Not Loaded"
    ''' <summary>
    ''' The leading space matters because this text is appended directly after another status
    ''' string.
    ''' </summary>
    Private Const HELP_CAL_DATA_CHANGES_NOT_SAVED As String = " (changes not saved)"
    Private Const HELP_CAL_DATA As String = "Cal File: "

    Private Const PAUSE_STRING As String = "Pause"
    ''' <summary>
    ''' The ampersand makes R the access key on the button; the pause text has none.
    ''' </summary>
    Private Const RESUME_STRING As String = "&Resume"
    Private _blnPaused As Boolean = False

    Private _cntr As Integer = 0
    Private _initLocation As Point

    Private _measType As MEASUREMENT_TYPE = MEASUREMENT_TYPE.NOT_SET 'Warning: This is important to set befores use because something must be chosen in event of clear all
    ''' <summary>
    ''' A Visual Basic Collection is indexed from 1, not 0.
    ''' </summary>
    Private _buff As New Collection

    Private _blnCalDataRecieved As Boolean

    Private _blnAutoMeas As Boolean = False

    Public Event CorrectionData As CorrectionDataEventHandler

    Private idxOfSinglePointREMEAS As Integer = 0
    Private blnSinglePointREMEAS As Boolean = False

    Private blnClearingMeasurements As Object = False

    Private enumVisTab As Visible_Tab = Visible_Tab.MEAS_EXEC
    Private candidateDataSet As CandidateMeastData = InitializedCandidateDataStruct()
    Private candidateCalDataSet As CandidateMeastData = InitializedCandidateDataStruct()

    ''' <summary>
    ''' A SortedList keeps its Double keys in ascending order. Add throws on a key that is already
    ''' present, while assigning through the indexer replaces the value. Lookups use exact Double
    ''' equality, so a key must match to the last bit to be found.
    ''' </summary>
    Public singleSensorCal As New SortedList(Of Double, Double)
    Public newsingleSensorCal As New SortedList(Of Double, Double)

    ''' <summary>
    ''' Public, so code outside this form can change these tables directly.
    ''' </summary>
    Public firstPassSingleSensorCal As New SortedList(Of Double, Double) 'Seems out of place, but necessary for this version w/o the GPIB reference meter
    Public blnFirstPassComplete As Boolean = False ' Create Correction Table in SINGLE_SENSOR


    Private idxCalFreqList As Integer = 0
    Private idxMeasFreqList As Integer = 0

    Private idxOfSinglePointCal As Integer = 0
    Private blnCalSinglePoint As Boolean = False

    Private blnPointCalibrated As Boolean = False

    Private lastFreq As Double = 0
    Private beforeLastFreq As Double = 0
    Private nextFreq As Double = 0

#Region " SINGLE_SENSOR: Construction and Initialization of Dockable window "

    ''' <summary>
    ''' Every WithEvents control field is Nothing until InitializeComponent runs, so no control can
    ''' be used before this call.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

End Class
