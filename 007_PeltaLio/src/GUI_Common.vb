''' <summary>
''' Defines the data shapes and interfaces through which instrument sources and measurement sinks
''' connect. Each source interface exposes SN and Addr and raises events that carry the raising
''' source, a frequency and one or more readings. Each sink interface adds and removes sources and
''' returns them as a Collection. IMeasSink keeps reference and measurement sources apart and takes
''' a MEASUREMENT_TYPE to choose what it computes.
''' </summary>
Public Structure SensorDesc

    Dim Addr As Integer
    Dim SN As String
End Structure

Public Enum Visible_Tab

    MEAS_EXEC
    CAL_EXEC
    FREQ_LIST_EXEC

End Enum


''' <summary>
''' Pairs a frequency in hertz with a correction in decibels.
''' </summary>
Public Structure CalCorrPt
    Dim Frequency_Hz As Double
    Dim Correction_dB As Double
End Structure

''' <summary>
''' Both values are Nullable, so either can be Nothing on its own; check HasValue before reading
''' Value.
''' </summary>
Public Structure CandidateMeastData
    Dim RefValue As System.Nullable(Of Double)
    Dim MeasValue As System.Nullable(Of Double)

End Structure

Public Interface ISource
    ''' <summary>
    ''' SetFrequency and GetFrequency work in hertz, while MaxFreqGHz and MinFreqGHz report
    ''' gigahertz, so limit checks must scale by 1e9.
    ''' </summary>
    Sub SetFrequency(ByVal Hz As Double)
    Function GetFrequency() As Double
    Function MaxFreqGHz() As Double

    Function MinFreqGHz() As Double

    Sub MakeMeasurement()
    Function IsSingleTrigger() As Boolean
    Sub SetToSingleTrigger()

    ''' <summary>
    ''' The event carries no arguments; handlers must call IsSingleTrigger to learn the new mode.
    ''' </summary>
    Event TriggerModeChanged()

End Interface

Public Interface IMeasSource
    ReadOnly Property SN As String
    ReadOnly Property Addr As Integer


    ''' <summary>
    ''' SetFreq takes gigahertz, unlike ISource.SetFrequency, which takes hertz.
    ''' </summary>
    Function SetFreq(ByVal freqGHz As Double) As Boolean
    Function SingleTrigger() As Boolean
    ' Called by Meass Sink to implement/set single trigger for the source.


    Sub SetToSingleTrigger_IMeasSource()

    Function FireTrigger() As Boolean
    ''' <summary>
    ''' Handlers receive the raising source, so one handler can serve several sources and tell them
    ''' apart by SN or Addr.
    ''' </summary>
    Event NewMeasData(ByVal source As IMeasSource, ByVal freq As Double, ByVal value As Double)
    Event Disconnect(ByVal identity As IMeasSource)

End Interface

Public Interface IMeasSink

    Sub RemoveRefSource(ByVal source As IMeasSource)
    Sub AddRefSource(ByVal source As IMeasSource)
    Sub RemoveMeasSource(ByVal source As IMeasSource)
    Sub AddMeasSource(ByVal source As IMeasSource)
    Sub SetMeasType(ByVal newMeasType As MEASUREMENT_TYPE)
    ''' <summary>
    ''' A VB Collection is 1-based and untyped, so items must be cast back to the source interface.
    ''' </summary>
    Function Sources() As Collection

End Interface

Public Interface ICWMeasurementSource
    ReadOnly Property SN As String
    ReadOnly Property Addr As Integer

    Event NewCWData(ByVal source As ICWMeasurementSource, ByVal freq As Double, ByVal value As Double)
    Delegate Sub DisconnectEventHandler(ByVal source As ICWMeasurementSource)

End Interface

Public Interface ICWMeasurementSink

    Sub RemoveSource(ByVal source As ICWMeasurementSource)
    Sub AddSource(ByVal source As ICWMeasurementSource)
    Function Sources() As Collection

End Interface

Public Interface IPulseMeasurementSource
    ReadOnly Property SN As String
    ReadOnly Property Addr As Integer
    ''' <summary>
    ''' The frequency and five readings arrive by position, so handlers must keep this argument
    ''' order.
    ''' </summary>
    Event NewPulseData(ByVal source As IPulseMeasurementSource, ByVal freq As Double, _
                         ByVal pulse As Double, ByVal peak As Double, ByVal avg As Double, ByVal dc As Double, ByVal crF As Double)
    Event Disconnect(ByVal identity As IPulseMeasurementSource)
End Interface

Public Interface IPulseMeasurementSink

    Sub RemoveSource(ByVal source As IPulseMeasurementSource)
    Sub AddSource(ByVal source As IPulseMeasurementSource)
    Function Sources() As Collection

End Interface

Public Interface IBurstMeasurementSource
    ReadOnly Property SN As String
    ReadOnly Property Addr As Integer
    Event NewBurstData(ByVal source As IBurstMeasurementSource, ByVal freq As Double, ByVal Offset_us As Double, ByVal Sweep_us As Double, ByVal Peak As Double, ByVal Avg As Double, ByVal Min As Double)
    Delegate Sub DisconnectEventHandler(ByVal source As IBurstMeasurementSource)
End Interface

Public Interface IBurstMeasurementSink

    Sub RemoveSource(ByVal source As IBurstMeasurementSource)
    Sub AddSource(ByVal source As IBurstMeasurementSource)
    Function Sources() As Collection

End Interface
