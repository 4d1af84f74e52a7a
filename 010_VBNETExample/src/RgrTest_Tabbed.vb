' Partial Windows Forms class that declares the form's buttons, numeric up-downs, labels, tab page
' and two timers, along with display constants and fields describing the current sensor. The
' sensor types used in the fields, such as SDByte, MODEL_NUMBER, CONN_TYPES, FEATURE_STATE and
' OPTION_DATE, come from the imported LB2_Declarations namespace.
Imports LB2_Declarations

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RgrTest_Tabbed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for the form's non-visual components, so they can be disposed together with the
    ''' form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and
    ''' assigning a new control to a field moves those bindings to it.
    ''' </summary>
    Friend WithEvents btnGetRecorderOutEnabled As System.Windows.Forms.Button
    Friend WithEvents btnSetRecorderOutEnabled As System.Windows.Forms.Button
    ''' <summary>
    ''' This and udSetRecorderOutSetup_Zero are the two numeric inputs beside the recorder-out setup
    ''' Get and Set buttons.
    ''' </summary>
    Friend WithEvents udSetRecorderOutSetup_One As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnGetRecorderOutSetup As System.Windows.Forms.Button
    Friend WithEvents btnSetRecorderOutSetup As System.Windows.Forms.Button
    Friend WithEvents lblSetRecorderOutSetup As System.Windows.Forms.Label
    Friend WithEvents udSetRecorderOutSetup_Zero As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnClose As System.Windows.Forms.Button
    ''' <summary>
    ''' Both timers raise Tick events on the UI thread, so their handlers can update controls
    ''' directly.
    ''' </summary>
    Friend WithEvents tmrCW As System.Windows.Forms.Timer
    Friend WithEvents tmrPulse As System.Windows.Forms.Timer
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents cmdContinuousSweep As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

#Region "Constants"
  'Formats
  ''' <summary>
  ''' This format always shows three decimals and at least one integer digit, so 3 shows as "3.000"
  ''' and 12.3456 as "12.346". DFLT_1_NUM_FMT keeps one to four decimals instead, so 3 shows as
  ''' "3.0" and 0.123456 as "0.1235".
  ''' </summary>
  Const DFLT_2_NUM_FMT As String = "###0.000"
  'Legacy Boolean API Error return value
  Const INVALID_RTN_VAL As Integer = 0
  'Status Messages
  Const MSG_PLEASE_WAIT As String = "...please wait..."
  ''' <summary>
  ''' On and Off text is kept separate from True and False and from Yes and No, so each kind of
  ''' value can be shown in its own wording.
  ''' </summary>
  Const MSG_OPT_ON As String = "On"
  Const MSG_OPT_OFF As String = "Off"
  Const MSG_TRUE As String = "True"
  Const MSG_FALSE As String = "False"
  Const MSG_INIT_ERROR As String = "Error: Initialize sensor"
  Const MSG_TAKE_TRACE_ERROR As String = "Error: Take trace"
  Const MSG_SUCCESS As String = "Success"
  'Template messages
  Const MSG_YES As String = "Yes"
  Const MSG_NO As String = "No"
  Const MSG_CANCELLED As String = "Cancelled"
  'Messages specific to this example
  Const MSG_SENSOR_TRYING_TO_INITALIZE As String = "...trying to initialize..."
  Const MSG_SENSOR_IS_NOT_CONNECTED As String = "Sensor is not connected"
  Const MSG_SENSOR_FAILED_TO_INITIALIZE As String = "Sensor failed to initilize"
#End Region

#Region "Declarations"

  'Sensor address
  Dim sensDesc() As SDByte
  ''' <summary>
  ''' Until they are assigned, these fields hold their type defaults: 0 for the Integer fields,
  ''' Nothing for currSN, and the zero value for each enumeration.
  ''' </summary>
  Dim currAddr As Integer
  Dim currIdx As Integer
  Dim currSN As String
  Dim currMN As MODEL_NUMBER
  Dim currConnType As CONN_TYPES
  Dim currTriggerOpt As FEATURE_STATE
  Dim currRecorderOutOpt As FEATURE_STATE
  Dim currCalAndWtyOpt As FEATURE_STATE
  Dim currFilterOpt As FEATURE_STATE
  ''' <summary>
  ''' These three dates share the OPTION_DATE type.
  ''' </summary>
  Dim currWtyExpDate As OPTION_DATE
  Dim currCalExpDate As OPTION_DATE
  Dim currCalDueDate As OPTION_DATE
  'String Builder
  Dim sbCopyString As System.Text.StringBuilder
  'Trace
  Dim tr() As Double

#End Region
End Class
