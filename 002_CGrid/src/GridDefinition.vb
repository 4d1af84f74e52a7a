Imports System


''' <summary>
''' Stores a rectangular grid's boundary as four singles in the order x1, y1, x2, y2, together with
''' a horizontal and a vertical division count and a color. VerticalGridLine and HorizontalGridLine
''' place one line each by stepping evenly from one boundary edge toward the other. DrawGrid walks
''' every line index through those two methods and draws all the lines as one GraphicsPath with the
''' Graphics and Pen the caller passes in. The constructors, boundary setters, size methods and line
''' methods all read and write the same boundary array.
''' </summary>
Public Class GridDefinition

#Region "Construction"
    ''' <summary>
    ''' The default boundary has y1 = 100 above y2 = 0, which keeps GetCartGridHeight positive.
    ''' </summary>
    Sub New()
        m_GridBoundary(0) = 0.0#
        m_GridBoundary(1) = 100.0#
        m_GridBoundary(2) = 100.0#
        m_GridBoundary(3) = 0.0#
    End Sub

    ''' <summary>
    ''' A wrong-length array is rejected by SET_GRID_EXTENT, which leaves the boundary at the
    ''' array's initial zeros.
    ''' </summary>
    Sub New(ByVal value() As Single)
        SET_GRID_EXTENT(value)
    End Sub

    ''' <summary>
    ''' Corners are stored as given, with no check that x1 is below x2 or that y1 is above y2.
    ''' </summary>
    Sub New(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        m_GridBoundary(0) = x1
        m_GridBoundary(1) = y1
        m_GridBoundary(2) = x2
        m_GridBoundary(3) = y2
    End Sub
#End Region


    Public Const MAX_HORZ_DIVS As Integer = 30
    Public Const MIN_HORZ_DIVS As Integer = 1
    Public Const MAX_VERT_DIVS As Integer = 30
    Public Const MIN_VERT_DIVS As Integer = 1
    ''' <summary>
    ''' This is an instance field, not a constant, and Color is a structure, so m_GridColor takes a
    ''' copy of Gray during construction and later changes to this field do not reach it.
    ''' </summary>
    Public DEFAULT_GRID_COLOR As Color = Color.Gray

    Private m_HorzDiv As Integer = 10
    Private m_VertDiv As Integer = 10
    ''' <summary>
    ''' Indexes 0 to 3 hold x1, y1, x2 and y2 in every method of this class.
    ''' </summary>
    Private m_GridBoundary(3) As Single
    Private m_GridColor As Color = DEFAULT_GRID_COLOR

    ''' <summary>
    ''' Both limits are inclusive, so 1 and 30 are accepted.
    ''' </summary>
    Private Function VALID_HORZ_DIVS(ByVal val As Integer) As Boolean
        Return ((val <= MAX_HORZ_DIVS) And (val >= MIN_HORZ_DIVS))
    End Function

    Private Function VALID_VERT_DIVS(ByVal val As Integer) As Boolean
        Return ((val <= MAX_VERT_DIVS) And (val >= MIN_VERT_DIVS))
    End Function

    Private Function SET_GRID_EXTENT(ByVal value As Single()) As Boolean
        ' Only a four-element array is taken. Any other length leaves the boundary unchanged
        ' and returns False. Nothing throws here.
        If value.GetUpperBound(0) = 3 Then
            m_GridBoundary(0) = value(0)
            m_GridBoundary(1) = value(1)
            m_GridBoundary(2) = value(2)
            m_GridBoundary(3) = value(3)
            Return True
        Else
            Return False
        End If
    End Function


#Region "Properties"
    Property HorizontalDivisions() As Integer
        Get
            Return m_HorzDiv
        End Get
        Set(ByVal value As Integer)
            ' A value outside 1 to 30 is ignored and the old count is kept.
            If VALID_HORZ_DIVS(value) Then
                m_HorzDiv = value
            End If
        End Set
    End Property

    Property VerticalDivisions() As Integer
        Get
            Return m_VertDiv
        End Get
        Set(ByVal value As Integer)
            ' Values outside 1 to 30 are ignored here too, so the count never reaches zero.
            If VALID_VERT_DIVS(value) Then
                m_VertDiv = value
            End If
        End Set
    End Property

    Public Property GridBoundary() As Single()
        Get
            ' This returns the internal array itself, so writes to it change the grid.
            Return m_GridBoundary
        End Get
        Set(ByVal value As Single())
            ' The Boolean result is discarded, so a wrong-length array is ignored without any
            ' signal.
            SET_GRID_EXTENT(value)
        End Set
    End Property

    Public Property GridColor() As Color
        Get
            Return m_GridColor
        End Get
        Set(ByVal value As Color)
            m_GridColor = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The Graphics and Pen are only used here; only the path created inside this method is
    ''' disposed.
    ''' </summary>
    Friend Sub DrawGrid(ByRef g As Graphics, ByRef pn As Pen)
        Dim gp As System.Drawing.Drawing2D.GraphicsPath
        Dim x1, y1, x2, y2 As Single

        gp = New System.Drawing.Drawing2D.GraphicsPath

        ' The loop is inclusive, so m_HorzDiv divisions draw m_HorzDiv + 1 vertical lines,
        ' both borders included.
        For ii As Integer = 0 To m_HorzDiv

            VerticalGridLine(ii, x1, y1, x2, y2)
            ' Each line is its own figure, so the path never joins the end of one line to the
            ' start of the next.
            gp.StartFigure()
            gp.AddLine(New PointF(x1, y1), New PointF(x2, y2))
            gp.CloseFigure()
        Next

        ' This draws m_VertDiv + 1 horizontal lines, both borders included.
        For ii As Integer = 0 To m_VertDiv
            HorizontalGridLine(ii, x1, y1, x2, y2)
            gp.StartFigure()
            gp.AddLine(New PointF(x1, y1), New PointF(x2, y2))
            gp.CloseFigure()
        Next
        gp.CloseAllFigures()
        g.DrawPath(pn, gp)
        gp.Dispose()
    End Sub

    Public Function PointInGird(ByVal pt As PointF) As Boolean
        ' AndAlso skips the Y test whenever the X test fails.
        If Between(pt.X, m_GridBoundary(0), m_GridBoundary(2)) AndAlso
            Between(pt.Y, m_GridBoundary(1), m_GridBoundary(3)) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' For the default boundary this gives 100 - 0 = 100.
    ''' </summary>
    Public Function GetCartGridWidth() As Single
        Return (m_GridBoundary(2) - m_GridBoundary(0))
    End Function

    Public Function GetCartGridHeight() As Single
        ' This is y1 minus y2, so it is positive only when y1 is the larger value, as in the
        ' default of 100 - 0.
        Return (m_GridBoundary(1) - m_GridBoundary(3))
    End Function

    ''' <summary>
    ''' This does the same as the four-value constructor and can be called at any time.
    ''' </summary>
    Public Sub SetGridBoundary(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        m_GridBoundary(0) = x1
        m_GridBoundary(1) = y1
        m_GridBoundary(2) = x2
        m_GridBoundary(3) = y2
    End Sub

    Public Sub GetGridBoundary(ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single)
        x1 = m_GridBoundary(0)
        y1 = m_GridBoundary(1)
        x2 = m_GridBoundary(2)
        y2 = m_GridBoundary(3)
    End Sub

    Public Sub VerticalGridLine(ByVal lineNum As Long, ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single)
        y1 = m_GridBoundary(1)
        y2 = m_GridBoundary(3)
        x1 = m_GridBoundary(0) + ((m_GridBoundary(2) - m_GridBoundary(0)) / m_HorzDiv * (lineNum))
        x2 = x1
    End Sub

    Public Sub HorizontalGridLine(ByVal lineNum As Long, ByRef x1 As Single, ByRef y1 As Single, ByRef x2 As Single, ByRef y2 As Single)
        x1 = m_GridBoundary(0)
        x2 = m_GridBoundary(2)
        y1 = m_GridBoundary(1) + ((m_GridBoundary(3) - m_GridBoundary(1)) / m_VertDiv * (lineNum))
        y2 = y1
    End Sub

End Class
