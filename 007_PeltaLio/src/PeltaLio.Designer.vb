Option Explicit On
Public Structure SensorDescription_Struct
    Dim DeviceIndex As Integer
    Dim DeviceAddress As Integer
    Dim SerialNumber As String
End Structure

Public Class SensorDescription_NET
    Public DeviceIndex As Integer
    Public DeviceAddress As Integer
    Public SerialNumber As String
End Class
