' Declares two small holder classes: one carries a Boolean flag starting False, the other a
' SensorState value.
Option Strict On
Imports LB2_Declarations
Imports LB2_Library_NET.LB2_Library

Public Class CCtl
    Public Signaled As Boolean = False
End Class

Public Class CSensorState
    Friend State As SensorState
End Class
