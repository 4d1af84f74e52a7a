#Region "Option & Import"
Option Explicit On
Option Strict On
Option Compare Binary


#End Region

''' <summary>
''' Declarations shared across threads: modes, timer intervals, unit labels and measurement records.
''' </summary>
Module GblThreadDecls

    ''' <summary>
    ''' The text ends in "SN=" so that a serial number can follow it.
    ''' </summary>
    Public Const BASIC_CAPTION_TEXT As String = "DallaRen Technologies LLC: SN="

    Public Enum TRIG_MODE
        INT_CONT
        INT_SNGL
        EXT_CONT
        EXT_SNGL
        SHUTTING_DOWN
    End Enum

    Public Enum MEAS_MODE
        CW
        PULSE
        DC
        RECORDEROUT_MODE
        SHUTTING_DOWN
    End Enum
    ''' <summary>
    ''' The measurement mode of CW readings.
    ''' </summary>
    Public Const FUNC_CW As MEAS_MODE = MEAS_MODE.CW
    ' for timer control handler
    Public Enum TMR_INTERVALS
        SLOWEST
        SLOW
        MEDIUM
        DFLT
        FASTEST
    End Enum

    Public TIMER_INTERVALS() As Integer = New Integer() {4000, 1500, 500, 150, 30}
    ''' <summary>
    ''' Indexed by DSP_UNITS, so its order must match that enum; RELATIVE gives "dB".
    ''' </summary>
    Public UNIT_STRINGS() As String = New String() {"dBm", "dBW", "dBkW", "dBuV", "dBmV", "dBV", "Watts", "Volts", "dB"}

#Region "structures"
	Public Enum DSP_UNITS
		DBM
		DBW
		DBKW
		DBUV
		DBMV
		DBV
		WATTS
		VOLTS
		RELATIVE
	End Enum
	Public Enum FRQ_UNITS
		MHZ
		GHZ
	End Enum
	Structure MODEL_OPT
		Dim Model As LB2_Declarations.MODEL_NUMBER
		Dim Opt1 As LB2_Declarations.FEATURE_STATE
		Dim Opt2 As LB2_Declarations.FEATURE_STATE
		Dim Opt3 As LB2_Declarations.FEATURE_STATE
		Dim Opt4 As LB2_Declarations.FEATURE_STATE
	End Structure

	''' <summary>
	''' Clone copies every field one for one. Strings are immutable in .NET, so the copy cannot see
	''' later changes through SN.
	''' </summary>
	Public Class CW_MEAS
		Public Changed As Boolean
		Public Success As Boolean     ' only valid if data read from the PM
		Public SN As String
		Public Freq As Double      ' Frequency
		Public NumBuffs As Integer           ' # buffers for averaging
		Public measCW As Double      ' measured value
		Public measUnits As LB2_Declarations.PWR_UNITS   ' measured value units
		Public llStyle As LB2_Declarations.LIMIT_STYLE
		Public refCW As Double       ' reference value
		Public refUnits As LB2_Declarations.PWR_UNITS    ' reference value units
		Public PF As LB2_Declarations.PASS_FAIL_RESULT
		Public RcdrIsOn As Boolean
		Public LogData As Boolean

		Public Function Clone() As CW_MEAS
			Clone = New CW_MEAS With
				{
				.Changed = Changed,
				.Success = Success,
				.SN = SN,
				.Freq = Freq,
				.NumBuffs = NumBuffs,
				.measCW = measCW,
				.measUnits = measUnits,
				.llStyle = llStyle,
				.refCW = refCW,
				.refUnits = refUnits,
				.PF = PF,
				.RcdrIsOn = RcdrIsOn,
				.LogData = LogData
				}
		End Function
	End Class
	''' <summary>
	''' Clone does not copy either crest factor. It recomputes measCrF and refCrF from peak and
	''' average.
	''' </summary>
	Public Class PULSE_MEAS
		Public Changed As Boolean
		Public Success As Boolean     ' only valid if data read from the PM
		Public SN As String
		Public Freq As Double      ' Frequency
		Public NumBuffs As Integer           ' # buffers for averaging
		Public measPlsPulse As Double   ' measured value
		Public measPlsPeak As Double   ' measured value
		Public measPlsAvg As Double   ' measured value
		Public measPlsDC As Double   ' measured value
		Public measCrF As Double   ' measured value
		Public measUnits As LB2_Declarations.PWR_UNITS   ' measured value units
		Public llStyle As LB2_Declarations.LIMIT_STYLE
		Public refPlsPulse As Double   ' reference value
		Public refPlsPeak As Double   ' reference value
		Public refPlsAvg As Double   ' reference value
		Public refPlsDC As Double   ' reference value
		Public refCrF As Double    ' reference value
		Public refUnits As LB2_Declarations.PWR_UNITS     ' reference value units
		Public PF As LB2_Declarations.PASS_FAIL_RESULT
		Public RcdrIsOn As Boolean
		Public LogData As Boolean

		Public Function Clone() As PULSE_MEAS
			Clone = New PULSE_MEAS
			With Clone
				.Changed = Changed
				.Success = Success
				.SN = SN
				.Freq = Freq
				.NumBuffs = NumBuffs
				.measPlsPulse = measPlsPulse
				.measPlsPeak = measPlsPeak
				.measPlsAvg = measPlsAvg
				.measPlsDC = measPlsDC
				' For any units except V and W, the crest factor is peak minus average; peak 10
				' and average 4 gives 6. For V or W, both values go through UnitsConversion.ToDBM
				' before the subtraction.
				If measUnits <> LB2_Declarations.PWR_UNITS.V And measUnits <> LB2_Declarations.PWR_UNITS.W Then
					.measCrF = measPlsPeak - measPlsAvg
				Else
					.measCrF = UnitsConversion.ToDBM(measPlsPeak, measUnits) - UnitsConversion.ToDBM(measPlsAvg, measUnits)
				End If
				.measUnits = measUnits
				.llStyle = llStyle
				.refPlsPulse = refPlsPulse
				.refPlsPeak = refPlsPeak
				.refPlsAvg = refPlsAvg
				.refPlsDC = refPlsDC
				' refCrF is peak minus average; for V or W both values go through
				' UnitsConversion.ToDBM before the subtraction.
				If refUnits <> LB2_Declarations.PWR_UNITS.V And refUnits <> LB2_Declarations.PWR_UNITS.W Then
					.refCrF = refPlsPeak - refPlsAvg
				Else
					.refCrF = UnitsConversion.ToDBM(refPlsPeak, refUnits) - UnitsConversion.ToDBM(refPlsAvg, refUnits)
				End If
				.refUnits = refUnits
				.PF = PF
				.RcdrIsOn = RcdrIsOn
				.LogData = LogData
			End With
		End Function
	End Class
#End Region

	Public measRsltRO As New CW_MEAS

End Module
