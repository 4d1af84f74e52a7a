/*
 * Holds the message templates, form state and control references for a Windows Forms test form
 * that exercises a sensor library through its tab pages. The constants are composite-format
 * strings that get filled with sensor addresses, point counts and power readings. The state fields
 * hold the sensor descriptor array, the current marker and gate indices, the current serial
 * number, the power units, a trace array, two flags, two diagnostic counters and a code form. None
 * of them has an initializer, so each starts at its type's default value. Because the class is
 * partial, its methods are declared in other parts of the same class.
 */
using System.Windows.Forms;
using static LB_API2_Declarations;

namespace Dallaren_TestHarness
{
	public partial class RgrTest_Tabbed : Form
	{
		/// <summary>
		/// Exactly four space characters, a fixed-width padding string.
		/// </summary>
		private const string MSG_4_SPC				= "    ";
		/// <summary>
		/// Ends with a space after the dash, so text concatenated after it reads as a separate
		/// phrase.
		/// </summary>
		private const string MSG_ERROR_START		= "Error - ";
		private const string MSG_FAILED				= "Failed";
		private const string MSG_SUCCESS			= "Success";
		private const string MSG_PLEASE_WAIT		= "...please wait...";
		/// <summary>
		/// Used where no count has been read; its counterpart below ends in a space so a number can
		/// be appended directly.
		/// </summary>
		private const string MSG_COUNT_UNKNOWN		= "Count = ?";
		private const string MSG_COUNT_KNOWN		= "Count = ";
		private const string MSG_NO_SENSOR_CONNECTED= "No sensor connected";
		/// <summary>
		/// The "d" format specifier accepts only integral arguments, so passing a double or decimal
		/// throws FormatException; String.Format(MSG_SENSOR_IS_NOT_CONNECTED, 5) gives "Sensor at
		/// address 5 is not connected".
		/// </summary>
		private const string MSG_SENSOR_IS_NOT_CONNECTED			= "Sensor at address {0:d} is not connected";
		/// <summary>
		/// This text and the initialization prompt below ask the user to act and then click OK, so
		/// they belong in a dialog that blocks until the user confirms.
		/// </summary>
		private const string MSG_DISCONNECT_RECONNECT_SENSOR		= "Please disconnect and reconnect sensor...then click OK";
		private const string MSG_ADDRESS_CHANGE_SUCCESSFUL			= "The new address was successfully changed";
		private const string MSG_ADDRESS_CHANGE_UNSUCCESSFUL		= "The new address was not successfully changed";
		private const string MSG_INITIALIZING_SENSOR				= "The sensor must be initialized...click OK then wait";
		private const string MSG_INITIALIZATION_FAILED				= "Sensor initialization failed";
		/// <summary>
		/// These three strings cover the failed, true and false outcomes of the address-conflict
		/// check that their constant names describe, so a three-way result maps onto them one to
		/// one.
		/// </summary>
		private const string MSG_ADRESSCONFLICTEXISTS_FAILED		= "Unknown error";
		private const string MSG_ADRESSCONFLICTEXISTS_TRUE			= "Yes";
		private const string MSG_ADRESSCONFLICTEXISTS_FALSE			= "No";
		/// <summary>
		/// Has one integer placeholder for the address; the leading and trailing ellipses mark it
		/// as an in-progress status line.
		/// </summary>
		private const string MSG_SENSOR_TRYING_TO_INITALIZE			= "...initializing sensor at addr={0:d}...";
		/// <summary>
		/// Takes only the address, unlike the success message below, which needs three arguments.
		/// </summary>
		private const string MSG_GET_TRACE_ERROR					= "Unable to take a sweep and get the trace from addr {0:d}";
		/// <summary>
		/// Takes three integers in order: address, allocated array length and retrieved point
		/// count. For example, arguments 3, 1000 and 998 produce "Sweep taken at addr 3 array sized
		/// to 1000 points and 998 points were retrived". Reordering the arguments silently swaps
		/// the reported numbers.
		/// </summary>
		private const string MSG_GET_TRACE_SUCCEEDED				= "Sweep taken at addr {0:d} array sized to {1:d} points and {2:d} points were retrived";
		private const string MSG_SENSOR_FAILED_INITIALIZATION       = "Sensor at address {0:d} had an error during initialization";
		private const string MSG_TRACE_LENGTH_ERROR					= "Unable to determine trace len at addr {0:d}";
		/// <summary>
		/// Takes the address first and the point count second, both integral because of the "d"
		/// specifier.
		/// </summary>
		private const string MSG_TRACE_LENGTH						= "Trace len at addr {0:d} is: {1:d} points";
		/// <summary>
		/// The index is right-aligned in 6 characters with no decimals, and the power is
		/// right-aligned in 10 characters with two decimals. An index of 12 and a power of -3.456
		/// give "    12     -3.46 dBm", so the columns line up in a fixed-width list.
		/// </summary>
		private const string FMT_INDEX_POWER						= "{0,6:0}{1,10:0.00} dBm";

		/// <summary>
		/// Null until an array is assigned, so indexing it before then throws
		/// NullReferenceException.
		/// </summary>
		private SDByte[] sensDesc;
		/// <summary>
		/// Starts at 0, and so does the gate index below, so the first marker and gate are selected
		/// until either value is changed.
		/// </summary>
		private int currMarkerIdx;
		private int currGateIdx;
		/// <summary>
		/// Null rather than empty until assigned, so string operations on it need a null check
		/// first.
		/// </summary>
		private string currSN;
		/// <summary>
		/// As a field, the builder keeps its contents between uses, so each new message must begin
		/// by clearing it or the previous text stays in front.
		/// </summary>
		private System.Text.StringBuilder sb;							// used for constructing outputs and concatenating strings
		/// <summary>
		/// Defaults to the enum value whose underlying number is zero, which need not be a named
		/// PWR_UNITS member.
		/// </summary>
		private PWR_UNITS CURR_UNITS;
		/// <summary>
		/// Null until a trace is stored; once it is, its Length is the number of points held.
		/// </summary>
		private double[] trAry;
		/// <summary>
		/// Both flags start false.
		/// </summary>
		private bool inMeasurement;
		private bool overWriteComplete;

		/// <summary>
		/// 64-bit pass and fail tallies that start at zero, so a long continuous run will not
		/// overflow them in practice.
		/// </summary>
		private long diagSweepPassCntr;
		private long diagSweepFailCntr;
		/// <summary>
		/// Null until a frmCode instance is assigned to it.
		/// </summary>
		private frmCode frm;

		/// <summary>
		/// Components added to this container are disposed together with it, which is how
		/// non-visual parts such as timers and the tooltip get released.
		/// </summary>
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// A TabPage appears only after it has been added to this control's TabPages collection;
		/// the TabPage fields below are the pages of this form.
		/// </summary>
		private TabControl tabMain;
		private TabPage tabIndexAddress;
		private TabPage tabInitCW;
		private Button btnCloseAll;
		private ListBox lstLB_SensorList;
		private Button btnLB_SensorList;
		private Label lblLB_SensorCount;
		private Button btnLB_SensorCount;
		private Label label1;
		private Label lblLB_WillAddressConflict;
		private NumericUpDown udLB_WillAddressConflict;
		private Button btnLB_WillAddressConflict;
		private Label lblLB_AddressConflictExists;
		private Button btnLB_AddressConflictExists;
		private NumericUpDown udLB_ChangeAddress_NewAddress;
		private Button btnLB_ChangeAddress;
		private NumericUpDown udLB_SetAddress_Idx_Address;
		private Button btnLB_SetAddress_Idx;
		private Label lblLB_GetAddress_Idx;
		private Button btnLB_GetAddress_Idx;
		private Label lblLB_GetAddress_SN;
		private Button btnLB_GetAddress_SN;
		private Label lblVersion;
		private Button btnLB_GetFirmwareVersion;
		private Label lblLB_GetIndex_SN;
		private Button btnLB_GetIndex_SN;
		private Label lblLB_GetIndex_Addr;
		private Button btnLB_GetIndex_Addr;
		private Button btnLB_BlinkLED_SN;
		private Button btnLB_BlinkLED_Addr;
		private Button btnLB_BlinkLED_Idx;
		private CheckBox chkAutoFill;
		private GroupBox grpCurrentDevice;
		private ListBox lstOptions;
		private Label lblCurrMN;
		private Label label20;
		/// <summary>
		/// NumericUpDown.Value is a decimal, so it needs an explicit cast before being passed where
		/// an int address or index is expected, and that cast truncates any fraction.
		/// </summary>
		private NumericUpDown udAddress;
		private Label label19;
		private NumericUpDown udIndex;
		private Label label18;
		private TextBox txtSerNo;
		private Label label21;
		private Button btnClear;
		private Label lblLB_SetAddress_Idx;
		private Label lblLB_SetAddress_SN;
		private NumericUpDown udLB_SetAddress_SN_Addr;
		private Button btnLB_SetAddress_SN;
		private Label lblLB_ChangeAddress;
		private Label lblLB_BlinkLED_SN;
		private Label lblLB_BlinkLED_Addr;
		private Label lblLB_BlinkLED_Idx;
		private Label lblLB_GetCalDueDate;
		private Button btnLB_GetCalDueDate;
		private DateTimePicker dtLB_SetCalDueDate;
		private Button btnLB_SetCalDueDate;
		private Label lblLB_SetCalDueDate;
		private Label lblLB_GetSerNo_Addr;
		private Button btnLB_GetSerNo_Addr;
		private Label lblLB_GetSerNo_Idx;
		private Button btnLB_GetSerNo_Idx;
		private Label label14;
		private Label label10;
		private Label lblLB_IsSensorConnected_Addr;
		private NumericUpDown udLB_IsSensorConnected_Addr;
		private Button btnLB_IsSensorConnected_Addr;
		private Label label11;
		private Label label12;
		private TextBox txtLB_IsSensorConnected_SN;
		private Label lblLB_IsSensorConnected_SN;
		private Button btnLB_IsSensorConnected_SN;
		private Label lblLB_GetModelNumber_Addr;
		private Button btnLB_GetModelNumber_Addr;
		private Label lblLB_GetModelNumber_Idx;
		private Button btnLB_GetModelNumber_Idx;
		private Label lblLB_GetModelNumber_SN;
		private Button btnLB_GetModelNumber_SN;
		private Label lblLB_InitializeSensor_SN;
		private Label lblLB_InitializeSensor_Addr;
		private Label lblLB_InitializeSensor_Idx;
		private Button btnLB_InitializeSensor_SN;
		private Button btnLB_InitializeSensor_Addr;
		private Button btnLB_InitializeSensor_Idx;
		private CheckBox ckPulsePF;
		private CheckBox ckCWPF;
		/// <summary>
		/// SelectedIndex is -1 while nothing is selected, so code that indexes with it must handle
		/// that case.
		/// </summary>
		private ComboBox cboLB_SetMeasurementPowerUnits;
		private Label label2;
		private Label lblLB_GetMeasurementPowerUnits;
		private Button btnLB_GetMeasurementPowerUnits;
		private Label lblLB_SetMeasurementPowerUnits;
		private Button btnLB_SetMeasurementPowerUnits;
		private Label label3;
		private Label label4;
		/// <summary>
		/// Averages are entered as free text here and in the box below, so any numeric use requires
		/// parsing and handling text that does not parse.
		/// </summary>
		private TextBox txtLB_GetAverages;
		private TextBox txtLB_SetAverages;
		private Button btnLB_GetAverages;
		private Label lblLB_SetAverages;
		private Button btnLB_SetAverages;
		private Label label6;
		private Label label5;
		/// <summary>
		/// Frequency is also typed as text, so the same parsing rule applies to both boxes.
		/// </summary>
		private TextBox txtLB_GetFrequency;
		private TextBox txtLB_SetFrequency;
		private Label lblLB_GetFrequency;
		private Button btnLB_GetFrequency;
		private Button btnLB_SetFrequency;
		private CheckBox cbLB_MeasurePulse;
		private Label lblLB_MeasurePulse;
		private Button btnLB_MeasurePulse;
		private CheckBox cbLB_MeasureCW;
		private Label lblLB_MeasureCW;
		private Button btnLB_MeasureCW;
		private Label lblLB_SetFrequency;
		private Label lblLB_GetAverages;
		/// <summary>
		/// Windows Forms timers raise Tick on the UI thread, so handlers may update controls
		/// directly, but a slow handler freezes the form; Enabled starts false and Interval is in
		/// milliseconds.
		/// </summary>
		private System.Windows.Forms.Timer tmrLB_MeasureCW;
		private System.Windows.Forms.Timer tmrLB_MeasurePulse;
		/// <summary>
		/// The limit controls pair a rule combo box with either one bound or a lower and upper
		/// bound.
		/// </summary>
		private TabPage tabLimits;
		private NumericUpDown udLB_SetDoubleSidedLimit_Lower;
		private NumericUpDown udLB_SetDoubleSidedLimit_Upper;
		private Button btnLB_GetSingleSidedLimit;
		private Label lblGetSingleSidedLimit;
		private Button btnSetSingleSidedLimit;
		private Label lblSetSingleSidedLimit;
		private NumericUpDown udSetSingleSidedLimit;
		private Label lblLB_SetDoubleSidedLimit;
		private Label lblGetDoubleSidedLimit;
		private Button btnSetDoubleSidedLimit;
		private Button btnGetDoubleSidedLimit;
		private Label lblLB_GetLimitEnabled_Rslt;
		private Label lblLB_SetLimitEnabled_Rslt;
		private Button btnLB_GetLimitEnabled;
		private Button btnLB_SetLimitEnabled;
		private Label lblLB_GetLimitEnabled_State;
		private ComboBox cboLB_SetLimitEnabled_State;
		private ComboBox cboSetSingleSidedLimit_Rule;
		private ComboBox cboLB_SetDoubleSidedLimit_Rule;
		private Label lblGetDoubleSidedLimit_Rslt;
		/// <summary>
		/// Most controls on this page come in get and set pairs, with a button and a result label
		/// for each direction.
		/// </summary>
		private TabPage tabMeasSettings_1;
		private Label lblLB_GetAntiAliasing;
		private Button btnLB_GetAntiAliasing;
		private Button btnLB_SetAntiAliasing;
		private ComboBox cboLB_SetAntiAliasing;
		private Label lblLB_SetAntiAliasing;
		private ComboBox cboSetAutoPulseEnabled;
		private Label lblSetAutoPulseEnabled;
		private Label lblGetAutoPulseEnabled;
		private Button btnGetAutoPulseEnabled;
		private Button btnSetAutoPulseEnabled;
		private Button btnLB_SetPulseCriteria;
		private Label lblLB_SetPulseCriteria;
		private NumericUpDown udLB_SetPulseCriteria;
		private Button btnLB_GetPulseCriteria;
		private Label lblLB_GetPulseCriteria;
		private Button btnSetDutyCyclePerCent;
		private Label lblSetDutyCyclePerCent;
		private NumericUpDown udSetDutyCyclePerCent;
		private ComboBox cboSetDutyCycleEnabled;
		private Label lblSetDutyCycleEnabled;
		private Label lblGetDutyCycleEnabled;
		private Button btnGetDutyCycleEnabled;
		private Button btnSetDutyCycleEnabled;
		private Button btnGetDutyCyclePerCent;
		private Label lblGetDutyCyclePerCent;
		private Button btnLB_GetOffset;
		private Label lblLB_GetOffset;
		private Button btnLB_SetOffset;
		private Label lblLB_SetOffset;
		private NumericUpDown udLB_SetOffset;
		private ComboBox cboLB_SetOffsetEnabled;
		private Label lblLB_SetOffsetEnabled;
		private Label lblLB_GetOffsetEnabled;
		private Button btnLB_GetOffsetEnabled;
		private Button btnLB_SetOffsetEnabled;
		private Button btnLB_GetCWReference;
		private Label lblLB_GetCWReference;
		private Button btnLB_SetCWReference;
		private Label lblLB_SetCWReference;
		private NumericUpDown udLB_SetCWReference;
		private Button btnLB_SetPulseReference;
		private Button btnLB_SetResponse;
		private ComboBox cboLB_SetResponseEnabled;
		private Label lblLB_SetResponseEnabled;
		private Label lblLB_GetResponseEnabled;
		private Button btnLB_GetResponseEnabled;
		private Button btnLB_SetResponseEnabled;
		private Label lblLB_SetResponse;
		private Label lblLB_SetPulseReference;
		/// <summary>
		/// The trigger-in and trigger-out settings each have enabled and inverted get/set pairs;
		/// trigger-in also has a timeout pair.
		/// </summary>
		private TabPage tabTriggering;
		private ComboBox cboSetTTLTriggerOutInverted;
		private Label lblSetTTLTriggerOutInverted;
		private Label lblGetTTLTriggerOutInverted;
		private Button btnGetTTLTriggerOutInverted;
		private Button btnSetTTLTriggerOutInverted;
		private ComboBox cboSetTTLTriggerOutEnabled;
		private Label lblSetTTLTriggerOutEnabled;
		private Label lblGetTTLTriggerOutEnabled;
		private Button btnGetTTLTriggerOutEnabled;
		private Button btnSetTTLTriggerOutEnabled;
		private ComboBox cboSetTTLTriggerInInverted;
		private Label lblSetTTLTriggerInInverted;
		private Label lblGetTTLTriggerInInverted;
		private Button btnGetTTLTriggerInInverted;
		private Button btnSetTTLTriggerInInverted;
		private ComboBox cboSetTTLTriggerInEnabled;
		private Label lblSetTTLTriggerInEnabled;
		private Label lblGetTTLTriggerInEnabled;
		private Button btnGetTTLTriggerInEnabled;
		private Button btnSetTTLTriggerInEnabled;
		private Button btnGetTTLTriggerInTimeOut;
		private Label lblGetTTLTriggerInTimeOut;
		private Button btnSetTTLTriggerInTimeOut;
		private Label lblSetTTLTriggerInTimeOut;
		private NumericUpDown udSetTTLTriggerInTimeOut;
		/// <summary>
		/// The two up-down fields supply the two values for the recorder output setup call.
		/// </summary>
		private TabPage tabRecorderOut;
		private Button btnGetRecorderOutSetup;
		private Label lblGetRecorderOutSetup;
		private Button btnSetRecorderOutSetup;
		private Label lblSetRecorderOutSetup;
		private NumericUpDown udSetRecorderOutSetup_Zero;
		private NumericUpDown udSetRecorderOutSetup_One;
		private ComboBox cboSetRecorderOutEnabled;
		private Label lblSetRecorderOutEnabled;
		private Label lblGetRecorderOutEnabled;
		private Button btnGetRecorderOutEnabled;
		private Button btnSetRecorderOutEnabled;
		private Label label8;
		private Label label7;
		/// <summary>
		/// The setup, marker and gate pages group controls by API calls with the PP prefix, while
		/// LB-prefixed controls cover the general sensor calls.
		/// </summary>
		private TabPage tabPPSetup;
		private TabPage tabPPMarkers;
		private TabPage tabPPGates;
		private Label lblPPInitializeSensor_Addr;
		private Button btnPPInitializeSensor_Addr;
		private Button btnPP_SetSweepTime;
		private ComboBox cboSetSweepTime;
		private Label lblSetSweepTime;
		private Button btnGetSweepTime;
		private Label lblGetSweepTime;
		private Button btnPP_GetTraceLength;
		private Label lblPP_GetTraceLength;
		private Button bntPP_GetTriggerSoure;
		private Label lblPP_GetTriggerSoure;
		private Button btnPP_SetTriggerSoure;
		private ComboBox cboPP_SetTriggerSoure;
		private Label lblPP_SetTriggerSoure;
		private Label lblPP_GetTriggerLevel;
		private Button btnPP_GetTriggerLevel;
		private NumericUpDown udPP_SetTriggerLevel_Level;
		private Button btnPP_SetTriggerLevel;
		private Label lblPP_SetTriggerLevel;
		private Label lblPP_GetAvgMode;
		private Label lblPP_SetAvgMode;
		private Button btnPP_GetAvgMode;
		private Button btnPP_SetAvgMode;
		private ComboBox cboPP_SetAvgMode;
		private NumericUpDown udPP_SetSweepDelay_Delay;
		private Button btnPP_SetSweepDelay;
		private Label lblPP_SetSweepDelay;
		private Button btnPP_SetPoles;
		private ComboBox cboPP_SetPoles;
		private Label lblPP_SetPoles;
		private Button btnPP_SetFilter;
		private ComboBox cboPP_SetFilter;
		private Label lblPP_SetFilter;
		private Button btnPP_GetSweepDelay;
		private Button btnPP_GetPoles;
		private Button btnPP_GetFilter;
		private Button btnPP_GetTraceAvgs;
		private NumericUpDown udPP_SetTraceAvgs_Avgs;
		private Button btnPP_SetTraceAvgs;
		private Label lblPP_SetTraceAvgs;
		private Label lblPP_GetTraceAvgs;
		private Label lblPP_GetSweepDelay;
		private Label lblPP_GetPoles;
		private Label lblPP_GetFilter;
		private TabPage tabGetTrace;
		private Button btnPP_GetTrace;
		private Label lblPP_GetTrace;
		/// <summary>
		/// This list box and the trace array above can hold many points; ListBox.Items keeps every
		/// added entry until it is cleared.
		/// </summary>
		private ListBox lstPP_GetTrace;
		private Button btnGetSweepDelayMode;
		private Label lblGetSweepDelayMode;
		private Button btnSetSweepDelayMode;
		private Label lblSetSweepDelayMode;
		private Label label30;
		private Label label31;
		/// <summary>
		/// The marker page and the gate page each have their own threshold and peak-criterion
		/// up-downs, so values set on one page do not carry over to the other.
		/// </summary>
		private NumericUpDown udPP_GetPeaks_Idx_MeasThresh_Mkrs;
		private NumericUpDown udPP_GetPeaks_Idx_PkCrit_Mkrs;
		private Label lblPP_CurrTrace2AnalysisTrace_Mrks;
		private Button btnPP_CurrTrace2AnalysisTrace_Mrks;
		private Label lblPP_GetPeaks_Val_Count;
		private Label lblPP_GetPeaks_Idx_Count;
		private ListBox lstPP_GetPeaks_Idx;
		private Button btnPP_GetPeaks_Idx;
		private ListBox lstPP_GetPeaks_Val;
		private Button btnPP_GetPeaksFromTr_Val;
		private Label lblPP_MarkerNextPk;
		private Button btnPP_MarkerNextPk;
		private Label lblPP_MarkerToLowestPk;
		private Button btnPP_MarkerToLowestPk;
		private Label lblPP_MarkerPrevPk;
		private Button btnPP_MarkerPrevPk;
		private Label lblPP_MarkerToLastPk;
		private Button btnPP_MarkerToLastPk;
		private Label lblPP_MarkerToFirstPk;
		private Button btnPP_MarkerToFirstPk;
		private Label lblPP_MarkerPkHigher;
		private Button btnPP_MarkerPkHigher;
		private Label lblPP_MarkerPkLower;
		private Button btnPP_MarkerPkLower;
		private Label lblPP_SetMarkerMode;
		private Label lblPP_MarkerToPk;
		private Button btnPP_MarkerToPk;
		private Label label36;
		private Label lblPP_GetMarkerMode;
		private Button btnPP_GetMarkerMode;
		private ComboBox cboPP_SetMarkerMode;
		/// <summary>
		/// Its value selects which marker the surrounding marker buttons act on.
		/// </summary>
		private NumericUpDown udMkrIdx;
		private Button btnPP_SetMarkerMode;
		private NumericUpDown udSetGetMarkerPosition;
		private Label lblSetGetMarkerPosition;
		private Button btnSetGetMarkerPosition;
		private NumericUpDown udSetGetMarkerTime;
		private Label lblSetGetMarkerTime;
		private Button btnSetGetMarkerTime;
		private Label lblGetMarkerAmp;
		private Button btnGetMarkerAmp;
		private Label lblGetMarkerDeltaAmp;
		private Button btnGetMarkerDeltaAmp;
		private NumericUpDown udSetGetDeltaMarkerTime;
		private Label lblSetGetDeltaMarkerTime;
		private Button btnSetGetDeltaMarkerTime;
		private ComboBox cboSetSweepDelayMode;
		private Button btnPP_GetTraceLength_Tr;
		private Label lblPP_GetTraceLength_Tr;
		private Button btnPP_GetAnalysisTraceLength;
		private Label lblPP_GetAnalysisTraceLength;
		private Label lblPP_CurrTrace2AnalysisTrace;
		private Button btnPP_CurrTrace2AnalysisTrace;
		private Button btnCopy;
		/// <summary>
		/// One ToolTip instance serves any number of controls, each registered with its own text
		/// through SetToolTip.
		/// </summary>
		private ToolTip tt;
		private NumericUpDown udGateEndTime;
		private Label lblGateEndTime;
		private Button btnGateEndTime;
		private NumericUpDown udGateStartTime;
		private Label lblGateStartTime;
		private Button btnGateStartTime;
		private Label lblGatePositionIsValid;
		private Button btnGatePositionIsValid;
		private NumericUpDown udGateEndPosition_Pos;
		private Label lblGateEndPosition;
		private Button btnGateEndPosition;
		private Label label13;
		private Label label15;
		private NumericUpDown udGateStartPosition_Pos;
		private Label lblGateStartPosition;
		private Button btnGateStartPosition;
		private Label lblPP_SetGateMode;
		private ComboBox cboPP_SetGateMode_Mode;
		private Button btnPP_SetGateMode;
		private NumericUpDown udStartEndTime_End;
		private NumericUpDown udStartEndTime_Start;
		private Label lblStartEndTime;
		private Button btnStartEndTime;
		private NumericUpDown udStartEndPos_End;
		private NumericUpDown udStartEndPos_Start;
		private Label lblStartEndPos;
		private Button btnStartEndPos;
		private Label lblStartTime;
		private Button btnStartTime;
		private Label lblStartPos;
		private Button btnStartPos;
		private Label lblEndTime;
		private Button btnEndTime;
		private Label lblEndPos;
		private Button btnEndPos;
		private Label label17;
		/// <summary>
		/// Its value selects which gate the gate buttons act on.
		/// </summary>
		private NumericUpDown udGateIdx;
		private Label lblPP_CurrTrace2AnalysisTrace_Gates;
		private Button btnPP_CurrTrace2AnalysisTrace_Gates;
		private Label lblPP_MarkerPosIsValid;
		private Button btnPP_MarkerPosIsValid;
		private Label lblPP_GetGateDroop;
		private Button btnPP_GetGateDroop;
		private Label lblPP_GetGateDutyCycle;
		private Button btnPP_GetGateDutyCycle;
		private Label lblPP_GetGatePRF;
		private Button btnPP_GetGatePRF;
		private Label lblPP_GetGatePRT;
		private Button btnPP_GetGatePRT;
		private Label lblPP_GetGatePulseWidth;
		private Button btnPP_GetGatePulseWidth;
		private Label lblPP_GetGateFallTime;
		private Button btnPP_GetGateFallTime;
		private Label lblPP_GetGateRiseTime;
		private Button btnPP_GetGateRiseTime;
		private Label lblPP_GetGateCrestFactor;
		private Button btnPP_GetGateCrestFactor;
		private Label lblPP_GetGateAveragePower;
		private Button btnPP_GetGateAveragePower;
		private Label lblPP_GetGatePeakPower;
		private Button btnPP_GetGatePeakPower;
		private Label label23;
		private Button button3;
		private Label label24;
		private Button button4;
		private Label label25;
		private Button button5;
		private Label label26;
		private Button button6;
		private Label label27;
		private Button button7;
		private Label label28;
		private Button button8;
		private Label label29;
		private Button button9;
		private Label label32;
		private Label label33;
		private Button button10;
		private Label label34;
		private NumericUpDown numericUpDown3;
		private Label label35;
		private Button button11;
		private Button button12;
		private Label label37;
		private Button button13;
		private Label label38;
		private Button button14;
		private Label label39;
		private Button button15;
		private Label label40;
		private Button button16;
		private Label label41;
		private Button button17;
		private Label label42;
		private Button button18;
		private Label label43;
		private Button button19;
		private Label label44;
		private Button button20;
		private Label label45;
		private Label label46;
		private Button button21;
		private Label label47;
		private NumericUpDown numericUpDown4;
		private Label label48;
		private Button button22;
		private Button button23;
		private Label label49;
		private Button button24;
		private Label label50;
		private Button button25;
		private Label label51;
		private Button button26;
		private Label label52;
		private Button button27;
		private Label label53;
		private Button button28;
		private Label label54;
		private Button button29;
		private Label label55;
		private Button button30;
		private Label label56;
		private Button button31;
		private Label label57;
		private Label label58;
		private Button button32;
		private Label label59;
		private NumericUpDown numericUpDown5;
		private Label label60;
		private Button button33;
		private Button button34;
		private Label label61;
		private Button button35;
		private Label label62;
		private Button button36;
		private Label label63;
		private Button button37;
		private Label label64;
		private Button button38;
		private Label label65;
		private Button button39;
		private Label label66;
		private Button button40;
		private Label label67;
		private Button button41;
		private Label label68;
		private Button button42;
		private Label label69;
		private Button button43;
		private Label label70;
		private Label label71;
		private NumericUpDown numericUpDown6;
		private Label label72;
		private Button button44;
		private Button button45;
		private Label label73;
		private Button button46;
		/// <summary>
		/// Shows a trace as an image.
		/// </summary>
		private PictureBox pbTrace;
		private Button btnDraw;
		private Button btnPP_GetTraceDC;
		private Button btnPP_GetTracePkPwr;
		private Button btnPP_GetTraceCrestFactor;
		private Button btnPP_GetTracePulsePower;
		private Button btnPP_GetTraceAvgPower;
		private Label lblPP_GetTraceDC;
		private Label lblPP_GetTracePkPwr;
		private Label lblPP_GetTraceCrestFactor;
		private Label lblPP_GetTracePulsePower;
		private Label lblPP_GetTraceAvgPower;
		private ComboBox cboPP_SetTriggerOut;
		private Button btnPP_GetTriggerOut;
		private Label lblPP_GetTriggerOut;
		private Button btnPP_SetTriggerOut;
		private Label lblPP_SetTriggerOut;
		private ComboBox cboPP_SetTriggerEdge;
		private Button btnPP_GetTriggerEdge;
		private Label lblPP_GetTriggerEdge;
		private Button btnPP_SetTriggerEdge;
		private Label lblPP_SetTriggerEdge;
		private Label label22;
		private Label label75;
		private NumericUpDown udPP_GetPeaks_Idx_MeasThresh_Gates;
		private NumericUpDown udPP_GetPeaks_Idx_PkCrit_Gates;
		/// <summary>
		/// The option setters here take combo box or date picker values, and the masked box below
		/// holds a password entry.
		/// </summary>
		private TabPage tabOptions;
		private Label lblLB_SetCalOptExpDate;
		private ComboBox cboLB_SetCalAndWtyOption;
		private Button btnLB_SetCalOptExpDate;
		private Label lblLB_SetCalAndWtyOption;
		private DateTimePicker dtLB_SetCalOptExpDate;
		private Button btnLB_SetCalAndWtyOption;
		private Label lblLB_SetConnectorOption;
		private ComboBox cboLB_SetConnectorOption;
		private Button btnLB_SetConnectorOption;
		private Label lblLB_SetRecorderOutOption;
		private ComboBox cboLB_SetRecorderOutOption;
		private Button btnLB_SetRecorderOutOption;
		private Label lblLB_SetModelNumber;
		private ComboBox cboLB_SetModelNumber;
		private Button btnLB_SetModelNumber;
		private Label lblLB_SetTriggerOpt;
		private ComboBox cboLB_SetTriggerOpt;
		private Button btnLB_SetTriggerOpt;
		private Label lblLB_SetFilterOpt;
		private Button btnLB_SetFilterOpt;
		private Label lblLB_SetBestMatchOpt;
		private ComboBox cboLB_SetBestMatchOpt;
		private Button btnLB_SetBestMatchOpt;
		private ComboBox cboLB_SetFilterOpt;
		private Label lblLB_SetSerialNumber;
		private Button btnLB_SetSerialNumber;
		private DateTimePicker dtLB_SetWtyOptExpDate;
		private Label lblLB_SetWtyOptExpDate;
		private Button btnLB_SetWtyOptExpDate;
		private Label label86;
		/// <summary>
		/// A PasswordChar setting on a MaskedTextBox masks only the display; its Text property
		/// still returns the typed characters.
		/// </summary>
		private MaskedTextBox txtPassWord;
		private TextBox txtLB_SetSerialNumber;
		private Label lblPP_GetGateOverShoot;
		private Button btnPP_GetGateOverShoot;
		private Label lblLB_DriverVersion;
		private Button btnLB_DriverVersion;
		private Label lblPP_GetGatePulsePower;
		private Button btnPP_GetGatePulsePower;
		/// <summary>
		/// This diagnostic timer and the two sweep timers all tick on the same UI thread, so their
		/// handlers interleave but never run concurrently.
		/// </summary>
		private System.Windows.Forms.Timer tmrDiagCW;
		/// <summary>
		/// SelectedPath holds the chosen folder only after ShowDialog returns DialogResult.OK.
		/// </summary>
		private FolderBrowserDialog brwsPath;
		private TabPage tabDiag;
		private CheckBox chkLog2File;
		private GroupBox groupBox1;
		private TextBox txtFileName;
		private Button btnNewDefault;
		private Label label74;
		private Label label16;
		private Button btnBrowse;
		private TextBox txtPath;
		/// <summary>
		/// Radio buttons that share a parent container and have AutoCheck on, which is the default,
		/// uncheck each other, so only one of create/overwrite and append can be selected.
		/// </summary>
		private RadioButton rbCreateOverwrite;
		private RadioButton rbAppend;
		private Label label9;
		private NumericUpDown udAverages;
		private CheckBox chkLogToList;
		private CheckBox chkContinuousDiag;
		private Button btnClrDiagList;
		/// <summary>
		/// Entries here accumulate during continuous diagnostics until the clear button's list is
		/// emptied, so memory use grows with run length.
		/// </summary>
		private ListBox lstDiagRslt;
		private Button btnLB_DiagCW;
		private Label label76;
		private NumericUpDown udPulseEdgesTime;
		private Label lblPulseEdgesTime;
		private Button btnPP_GetPulseEdgesTime;
		private NumericUpDown udPulseEdgesPos;
		private Label lblPulseEdgesPos;
		private Button btnPP_GetPulseEdgesPosition;
		private Label lblGetMarkerTime;
		private Button button2;
		private Label lblGetMarkerPosition;
		private Button btnGetMarkerPosition;
		private Button button1;
		private Button button48;
		private Button button47;
		private ListBox listBox1;
		private Label lblGetDeltaMarkerTime;
		private Button btnGetDeltaMarkerTime;
		private Button cmdDiagSweep;
		private Label lblDiagSweepPass;
		private GroupBox groupBox2;
		private RadioButton rbDiagCont;
		private RadioButton rbDiagSgl;
		/// <summary>
		/// Timer.Interval is an int number of milliseconds and throws ArgumentOutOfRangeException
		/// below 1, so a decimal from this control must be converted and kept at least 1 before it
		/// is assigned.
		/// </summary>
		private NumericUpDown udDiagSweepInterval;
		private System.Windows.Forms.Timer tmrContSweep;
		private Label lblDiagSweepFail;
		/// <summary>
		/// These five labels are internal, unlike the other controls, so code elsewhere in the same
		/// assembly can reach them.
		/// </summary>
		internal Label label77;
		internal Label label78;
		internal Label label79;
		internal Label label80;
		internal Label label81;
		private Label lblBurstMin;
		private CheckBox chkBurstTrigExt;
		private Label lblBurstAvg;
		/// <summary>
		/// Burst time and delay are decimals, like the other up-down values, and need conversion
		/// before numeric API use.
		/// </summary>
		private NumericUpDown udBurstTime;
		private NumericUpDown udBurstDelay;
		private Label lblBurstPeak;
		private Button button49;
		private Label lblPP_GetTimeOut;
		private Button btnPP_GetTimeOut;
		private NumericUpDown udPP_SetTimeOut;
		private Button btnPP_SetTimeOut;
		private Label lblPP_SetTimeOut;
		private Button button50;
		private CheckBox chkAddCode;
		private ComboBox cboPP_SetTimeOutMode;
		private Label lblPP_GetTimeOutMode;
		private Label lblPP_SetTimeOutMode;
		private Button btnPP_GetTimeOutMode;
		private Button btnPP_SetTimeOutMode;
		private CheckBox chkAutoDraw;
		private CheckBox chkAutoCopy2List;
		private CheckBox checkBox1;
		/// <summary>
		/// A second continuous-sweep timer; if it runs together with the first, their Tick handlers
		/// alternate on the UI thread and share the form's state fields, such as the trace array
		/// and the counters.
		/// </summary>
		private System.Windows.Forms.Timer tmrContSweep2;
	}
}
