Module Gbl
    Public Const DUMMY_TEXT As String = " "

    ''' <summary>
    ''' Module-wide settings shared by every gate painter. PaintGate reads both on each paint.
    ''' </summary>
    Public GridFontName As String = "Arial", GridFontSize As Single = 10.0

    ''' <summary>
    ''' Inclusive at both ends, and the order of the bounds does not matter. For example, Between(5,
    ''' 10, 0) is True.
    ''' </summary>
    Public Function Between(testVal As Single, val1 As Single, val2 As Single) As Boolean
        If val1 <= val2 Then
            Return (testVal >= val1 And testVal <= val2)
        Else
            Return (testVal >= val2 And testVal <= val1)
        End If
    End Function

    ''' <summary>
    ''' Makes width and height positive. Example: X = 10, Width = -4 gives X = 6, Width = 4.
    ''' </summary>
    Public Function FixRectangle(rectIn As RectangleF) As RectangleF
        ' put the rectangle back in proper form
        Dim rectOut As RectangleF

        If rectIn.Right < rectIn.Left Then
            rectOut.X = rectIn.Right
        Else
            rectOut.X = rectIn.X
        End If
        If rectIn.Bottom < rectIn.Top Then
            rectOut.Y = rectIn.Bottom
        Else
            rectOut.Y = rectIn.Y
        End If
        rectOut.Width = Math.Abs(rectIn.Width)
        rectOut.Height = Math.Abs(rectIn.Height)
        Return (rectOut)
    End Function

    Public Function WorldScaling(drawingRect As RectangleF, grdDef As GridDefinition, bdrDef As BorderDefinition) As Drawing2D.Matrix
        Dim m As New Drawing2D.Matrix
        Dim dScaleX As Single = 0, dScaleY As Single = 0
        Dim dTransX As Single = 0, dTransY As Single = 0

        ' get scale factors in x and y that will map the world boundaries to the drawing rectangle
        dScaleX = drawingRect.Width * (1 - bdrDef.DynamicBorders(SIDES.LEFT) - bdrDef.DynamicBorders(SIDES.RIGHT)) / (grdDef.GridBoundary(SIDES.RIGHT) - grdDef.GridBoundary(SIDES.LEFT))
        dScaleY = drawingRect.Height * (1 - bdrDef.DynamicBorders(SIDES.TOP) - bdrDef.DynamicBorders(SIDES.BOTTOM)) / (grdDef.GridBoundary(SIDES.BOTTOM) - grdDef.GridBoundary(SIDES.TOP))
        ' now to scale the world coordinates to the drawing rectangle 
        m.Scale(dScaleX, dScaleY, Drawing2D.MatrixOrder.Append)
        ' now to translate the scaled coordinates so that the left/top corner of the world boundary will be at the left/top border of the drawing rectangle
        dTransX = drawingRect.Width * bdrDef.DynamicBorders(SIDES.LEFT) + -dScaleX * grdDef.GridBoundary(SIDES.LEFT)
        dTransY = drawingRect.Height * bdrDef.DynamicBorders(SIDES.TOP) + -dScaleY * grdDef.GridBoundary(SIDES.TOP)
        m.Translate(dTransX, dTransY, Drawing2D.MatrixOrder.Append)
        Return (m)
    End Function
    ' transform the display rectangle relative to the center of the devie and then 
    ' scale the logical coordinates to the display coordinates
    Public Function DeviceScaling(drawingRect As RectangleF, grdDef As GridDefinition, bdrDef As BorderDefinition) As Drawing2D.Matrix
        ' find the scaling factor used to go from the logical to the device members
        ' get parameters to transform the cliprectangle to 'world coordinates'
        Dim m As Drawing2D.Matrix = WorldScaling(drawingRect, grdDef, bdrDef)
        ' The inverse maps device points back to grid coordinates.
        m.Invert()
        Return (m)
    End Function

#Region "Array Sorting Classes and Functions"
    ' class definitions below allow sorting of PointF strucures by y, and then x values
    'DEFINE CLASSES FOR SORTING IN ASCENDING AND DESCENDING Y, AND X
    Public Class AscendingY
        Implements IComparer
        ''' <summary>
        ''' Non-generic comparers for Array.Sort and ArrayList. Both items must be boxed PointF, and
        ''' equal values return 0, leaving their order unspecified.
        ''' </summary>
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim p0 As PointF = x, p1 As PointF = y
            If (p0.Y < p1.Y) Then
                Return -1
            ElseIf p0.Y > p1.Y Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    Public Class DescendingY
        Implements IComparer
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim p0 As PointF = x, p1 As PointF = y
            If (p0.Y > p1.Y) Then
                Return -1
            ElseIf p0.Y < p1.Y Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    Public Class AscendingX
        Implements IComparer
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim p0 As PointF = x, p1 As PointF = y
            If (p0.X < p1.X) Then
                Return -1
            ElseIf p0.X > p1.X Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    Public Class DescendingX
        Implements IComparer
        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            Dim p0 As PointF = x, p1 As PointF = y
            If (p0.X > p1.X) Then
                Return -1
            ElseIf p0.X < p1.X Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' The numeric values are used as indices into GridBoundary and DynamicBorders. FIRST_SIDE and
    ''' LAST_SIDE alias LEFT and BOTTOM, giving four sides.
    ''' </summary>
    Public Enum SIDES As Int32
        FIRST_SIDE = 0
        LEFT = 0
        TOP = 1
        RIGHT = 2
        BOTTOM = 3
        LAST_SIDE = 3
        NUMBER_OF_SIDES = (LAST_SIDE - FIRST_SIDE) + 1
    End Enum
#End Region    ' ********* END ARRAY SORTING CLASS DEFINITIONS ******************************

End Module
