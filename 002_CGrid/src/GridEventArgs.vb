' Holds a mouse event's raw X/Y, a scaled point and the mouse buttons pressed.
Option Strict Off
Option Explicit On

Public Class GridEventArgs
    Inherits EventArgs

    Public MouseX As Single = 0.0F, MouseY As Single = 0.0F
    Public ScaledPt As PointF = New PointF(0.0F, 0.0F)
    Public MouseBtns As MouseButtons = Windows.Forms.MouseButtons.None
End Class
