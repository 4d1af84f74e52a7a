''' <summary>Encapsulates the data and drawing functions needed to draw a logarithmic grid.
''' </summary>
Public Class LogGraphGrid

    Private Const MAX_TITLE_LENGTH As Integer = 30
    Private Const MAX_UNITS_STR_LEN As Integer = 10
    Private Const MIN_LINE_WIDTH As Integer = 1
    Private Const MAX_LINE_WIDTH As Integer = 20
    Private Const MAX_DIVISIONS As Integer = 100
    Private Const MIN_DIVISIONS As Integer = 1

    Private Const BORDER_GAP_MIN As Double = 0
    Private Const BORDER_GAP_MAX As Double = 0.2

    Private m_Origin As PointF
    Private m_UpperRight As PointF
    Private m_HorizontalDivisions As Double
    Private m_VerticalDivisions As Double
    Private m_ForeColor As Color
    Private m_BorderLineWidth As Integer
    Private m_DivisionLineWidth As Integer
    Private m_DivisionLineStyle As Drawing2D.DashStyle
    Private m_Title As String
    Private m_TitleFont As Font
    Private m_UnitsFont As Font
    Private m_FontColor As Color
    Private m_Visible As Boolean
    Private m_DivisionsVisible As Boolean
    Private m_HorizontalUnits As String
    Private m_VerticalUnits As String
    Private m_GridTransform As Drawing2D.Matrix
    Private m_BorderGap As Double
    Private m_TransformReferenceSize As SizeF
    Private m_LegendVisible As Boolean
    Private m_LegendCount As Long
    Private m_LegendTitles() As String
    Private m_LegendColors() As Color


    Public Sub New()
        ' Defaults: X from 1 to 5 GHz and Y from -80 to 20 dBm, with 10 divisions each, giving 10
        ' dBm per division.
        m_Origin = New PointF(1, -80)
        m_UpperRight = New PointF(5, 20)
        m_HorizontalDivisions = 10
        m_VerticalDivisions = 10
        m_ForeColor = Color.Black
        m_BorderLineWidth = 3
        m_DivisionLineWidth = 1
        m_DivisionLineStyle = Drawing2D.DashStyle.Solid
        m_Title = "Max's special long graph title"
        m_TitleFont = New Font("Tohoma", 12)
        m_UnitsFont = New Font("Tohoma", 8.5)
        m_FontColor = Color.Black
        m_Visible = True
        m_DivisionsVisible = True
        m_HorizontalUnits = "GHz"
        m_VerticalUnits = "dBm"
        m_GridTransform = New Drawing2D.Matrix
        m_BorderGap = 0.05
        m_LegendVisible = True
        m_LegendCount = 0
        m_LegendTitles = New String() {"Pls Pwr", "Pk Pwr", "Avg Pwr", "Crest Factor", "Duty Cycle"}
        m_LegendColors = New Color() {Color.Red, Color.Blue, Color.Green, Color.Cyan, Color.Magenta}
    End Sub

    ''' <summary>
    ''' Setting only the origin leaves UpperRight in place, so Width and Height change with it.
    ''' </summary>
    Public Property Origin() As PointF
        Get
            'Lower left point.
            Return m_Origin
        End Get
        Set(ByVal Value As PointF)
            'Lower left point.
            m_Origin = Value
        End Set
    End Property
    Public Property OriginX() As Double
        Get
            Return m_Origin.X
        End Get
        Set(ByVal Value As Double)
            m_Origin.X = Value
        End Set
    End Property
    Public Property OriginY() As Double
        Get
            Return m_Origin.Y
        End Get
        Set(ByVal Value As Double)
            m_Origin.Y = Value
        End Set
    End Property

    ''' <summary>The size of the grid as a width and height.
    ''' </summary>
    Public Property Size() As SizeF
        Get
            With Size
                .Width = m_UpperRight.X - m_Origin.X
                .Height = m_UpperRight.Y - m_Origin.Y
            End With
            Return Size
        End Get
        Set(ByVal Value As SizeF)
            ' Keeps the origin fixed and moves UpperRight.
            m_UpperRight.X = m_Origin.X + Value.Width
            m_UpperRight.Y = m_Origin.Y + Value.Height
        End Set
    End Property

    ''' <summary>The bounding rectangle of the grid as defined by the lower left
    ''' coordinate and the height and the width.
    ''' </summary>
    Public Function GetRectangle() As RectangleF
        ' Y is the lower edge in grid units, where Y grows upward.
        With GetRectangle
            .X = m_Origin.X
            .Y = m_Origin.Y
            .Width = Width
            .Height = Height
        End With
        Return GetRectangle
    End Function

    Public Property HorizontalDivisions() As Double
        Get
            Return m_HorizontalDivisions
        End Get
        Set(ByVal Value As Double)
            ' Values outside 1 to 100 are ignored without error.
            If Value >= MIN_DIVISIONS And Value <= MAX_DIVISIONS Then
                'If the user set the value too high do not set the value.
                m_HorizontalDivisions = Value
            End If
        End Set
    End Property

    Public Property VerticalDivisions() As Double
        Get
            Return m_VerticalDivisions
        End Get
        Set(ByVal Value As Double)
            If Value >= MIN_DIVISIONS And Value <= MAX_DIVISIONS Then
                'If the user set the value too high do not set the value.
                m_VerticalDivisions = Value
            End If
        End Set
    End Property

    Public Property ForeColor() As Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal Value As Color)
            m_ForeColor = Value
        End Set
    End Property

    Public Property BorderLineWidth() As Integer
        Get
            Return m_BorderLineWidth
        End Get
        Set(ByVal Value As Integer)
            If Value >= MIN_LINE_WIDTH And Value <= MAX_LINE_WIDTH Then
                'If the user set the value too high do not set the value.
                m_BorderLineWidth = Value
            End If
        End Set
    End Property
    Public Property DivisionLineWidth() As Integer
        Get
            Return m_DivisionLineWidth
        End Get
        Set(ByVal Value As Integer)
            If Value >= MIN_LINE_WIDTH And Value < MAX_LINE_WIDTH Then
                'If the user set the value too high do not set the value.
                m_DivisionLineWidth = Value
            End If
        End Set
    End Property

    Public Property Title() As String
        Get
            Return m_Title
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing. Leading and trailing spaces are dropped and the rest is
            ' cut to 30 characters.
            If Value.Trim.Length <= MAX_TITLE_LENGTH Then
                m_Title = Value.Trim
            Else
                m_Title = Value.Trim.Substring(0, MAX_TITLE_LENGTH)
            End If
        End Set
    End Property

    Public Property TitleFont() As Font
        Get
            Return m_TitleFont
        End Get
        Set(ByVal Value As Font)
            m_TitleFont = Value
        End Set
    End Property

    Public Property UnitsFont() As Font
        Get
            Return m_UnitsFont
        End Get
        Set(ByVal Value As Font)
            m_UnitsFont = Value
        End Set
    End Property

    Public Property FontColor() As Color
        Get
            Return m_FontColor
        End Get
        Set(ByVal Value As Color)
            m_FontColor = Value
        End Set
    End Property

    Public Property Visible() As Integer
        Get
            Return m_Visible
        End Get
        Set(ByVal Value As Integer)
            m_Visible = Value
        End Set
    End Property

    Public Property HorizontalUnits() As String
        Get
            Return m_HorizontalUnits
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing. Leading and trailing spaces are dropped and the rest is
            ' cut to 10 characters.
            If Value.Trim.Length <= MAX_UNITS_STR_LEN Then
                m_HorizontalUnits = Value.Trim
            Else
                m_HorizontalUnits = Value.Trim.Substring(0, MAX_UNITS_STR_LEN)
            End If
        End Set
    End Property

    Public Property VerticalUnits() As String
        Get
            Return m_VerticalUnits
        End Get
        Set(ByVal Value As String)
            If Value.Trim.Length <= MAX_UNITS_STR_LEN Then
                m_VerticalUnits = Value.Trim
            Else
                m_VerticalUnits = Value.Trim.Substring(0, MAX_UNITS_STR_LEN)
            End If
        End Set
    End Property

    Public Property Width() As Double
        Get
            Return m_UpperRight.X - m_Origin.X
        End Get
        Set(ByVal Value As Double)
            ' Keeps the origin fixed and moves UpperRight.X.
            m_UpperRight.X = m_Origin.X + Value
        End Set
    End Property

    Public Property Height() As Double
        Get
            Return m_UpperRight.Y - m_Origin.Y
        End Get
        Set(ByVal Value As Double)
            m_UpperRight.Y = m_Origin.Y + Value
        End Set
    End Property

    Public Property DivisionLineStyle() As Drawing2D.DashStyle
        Get
            Return m_DivisionLineStyle
        End Get
        Set(ByVal Value As Drawing2D.DashStyle)
            m_DivisionLineStyle = Value
        End Set
    End Property

    'Set to false because there is no method to draw the vertical dividers.
    Public Property DivisionsVisible() As Boolean
        Get
            Return m_DivisionsVisible
        End Get
        Set(ByVal Value As Boolean)
            m_DivisionsVisible = False
        End Set
    End Property

    ''' <summary>The percentage of the grid that is off limits to graphing like
    ''' a margin.
    ''' </summary>
    Public Property BorderGap() As Double
        Get
            Return m_BorderGap
        End Get
        Set(ByVal Value As Double)
            If Value >= BORDER_GAP_MIN And Value <= BORDER_GAP_MAX Then
                'If the user set the value too high do not set the value.
                m_BorderGap = Value
            End If
        End Set
    End Property

    ''' <summary>The upper right coordinate of the grid.
    ''' </summary>
    Public Property UpperRight() As PointF
        Get
            Return m_UpperRight
        End Get
        Set(ByVal Value As PointF)
            m_UpperRight = Value
        End Set
    End Property

    ''' <summary>The start point for the x value for the upper right point.
    ''' </summary>
    Public Property UpperRightX() As Double
        Get
            Return m_UpperRight.X
        End Get
        Set(ByVal Value As Double)
            m_UpperRight.X = Value
        End Set
    End Property

    ''' <summary>The start point for the y value for the upper right point.
    ''' </summary>
    Public Property UpperRightY() As Double
        Get
            Return m_UpperRight.Y
        End Get
        Set(ByVal Value As Double)
            m_UpperRight.Y = Value
        End Set
    End Property

    Public Property LegendVisible() As Boolean
        Get
            Return m_LegendVisible
        End Get
        Set(ByVal Value As Boolean)
            m_LegendVisible = Value
        End Set
    End Property

    Public Property LegendCount() As Long
        Get
            Return m_LegendCount
        End Get
        Set(ByVal Value As Long)
            ' Values outside 0 to 5 are ignored. DrawGrid reads this many entries from each legend
            ' array.
            If Value <= 5 And Value >= 0 Then
                m_LegendCount = Value
            End If
        End Set
    End Property

    Public Property LegendTitles() As String()
        Get
            Return m_LegendTitles
        End Get
        Set(ByVal Value As String())
            ' Arrays of at least five entries are accepted, and Value must not be Nothing.
            If Value.GetUpperBound(0) >= 4 Then
                m_LegendTitles = Value
            End If
        End Set
    End Property

    Public Property LegendColor() As Color()
        Get
            Return m_LegendColors
        End Get
        Set(ByVal Value As Color())
            If Value.GetUpperBound(0) >= 4 Then
                m_LegendColors = Value
            End If
        End Set
    End Property

    Public Sub SetLegendTitle(ByVal idx As Long, ByVal txt As String)
        If idx >= 0 And idx < 5 Then
            Me.m_LegendTitles(idx) = txt
        End If
    End Sub

    ''' <summary>
    ''' An index outside 0 to 4 returns Nothing.
    ''' </summary>
    Public Function GetLegendTitle(ByVal idx As Long) As String
        If idx >= 0 And idx < 5 Then
            Return m_LegendTitles(idx)
        End If
    End Function

    Public Sub SetLegendColor(ByVal idx As Long, ByVal col As Color)
        If idx >= 0 And idx < 5 Then
            Me.m_LegendColors(idx) = col
        End If
    End Sub

    ''' <summary>
    ''' An index outside 0 to 4 returns black.
    ''' </summary>
    Public Function GetLegendColor(ByVal idx As Long) As Color
        If idx >= 0 And idx < 5 Then
            Return m_LegendColors(idx)
        Else
            Return Color.Black
        End If
    End Function

    Public Sub SetUpperRight(ByVal x As Double, ByVal y As Double)
        m_UpperRight.X = x
        m_UpperRight.Y = y
    End Sub

    ''' <summary>The properties to set the lower left corder of the grid
    ''' </summary>
    Public Property LowerLeft() As PointF
        Get
            Return m_Origin
        End Get
        Set(ByVal Value As PointF)
            m_Origin = Value
        End Set
    End Property 'LowerLeft

    ''' <summary>The properties to set the lower left corder of the grid
    ''' </summary>
    Public Sub SetLowerLeft(ByVal x As Double, ByVal y As Double)
        m_Origin.X = x
        m_Origin.Y = y
    End Sub 'LowerLeft

    Public Sub DrawGrid(ByVal g As Graphics, ByVal deviceSize As SizeF)
        Dim i As Long 'Counting variable
        Dim pts(1) As PointF 'Array of points that represent individual lines to draw.
        Dim VertPath As New Drawing2D.GraphicsPath
        Dim HorizPath As New Drawing2D.GraphicsPath
        Dim linewidth As Double
        Dim pen As Pen
        Dim brush As SolidBrush
        Dim textSize As New SizeF
        Dim text As String
        Dim clippingRect As New Rectangle(0, 0, deviceSize.Width, deviceSize.Height)

        ' The text below is placed in device pixels, so any transform left on g by a previous call
        ' is cleared first. The grid transform is set only after the text and legend are drawn.
        g.ResetTransform()
        g.Clear(SystemColors.Control)
        g.SetClip(clippingRect)

        'Text.
        textSize = g.MeasureString(Me.m_Title, m_TitleFont)
        brush = New SolidBrush(m_FontColor)
        pen = New Pen(Color.Black, 2)
        ' The title is centred on 0.95 of the width, and its bottom sits at 10% of the height.
        g.DrawString(m_Title, m_TitleFont, brush, 0.95 * deviceSize.Width / 2 - textSize.Width / 2, deviceSize.Height * 0.1 - textSize.Height)
        ' The format "#0.0##" prints one to three decimals, for example 1 as "1.0 GHz".
        text = Me.m_Origin.X.ToString("#0.0##") & " " & Me.m_HorizontalUnits
        textSize = g.MeasureString(text, Me.m_UnitsFont)
        g.DrawString(text, Me.m_UnitsFont, brush, Me.m_BorderGap * deviceSize.Width, 0.95 * deviceSize.Height)
        text = Me.m_UpperRight.X.ToString("#0.0##") & " " & Me.m_HorizontalUnits
        textSize = g.MeasureString(text, Me.m_UnitsFont)
        ' Right-hand labels line up with the right edge of the grid at 1 - 2 * gap of the width.
        g.DrawString(text, Me.m_UnitsFont, brush, (1 - 2 * Me.m_BorderGap) * deviceSize.Width - textSize.Width, 0.95 * deviceSize.Height)
        text = Me.m_Origin.Y.ToString(" #0.0##") & " " & Me.m_VerticalUnits
        textSize = g.MeasureString(text, Me.m_UnitsFont)
        g.DrawString(text, Me.m_UnitsFont, brush, (1 - 2 * Me.m_BorderGap) * deviceSize.Width, 0.95 * deviceSize.Height - textSize.Height / 2)
        text = Me.m_UpperRight.Y.ToString(" #0.0##") & " " & Me.m_VerticalUnits
        textSize = g.MeasureString(text, Me.m_UnitsFont)
        ' Centred vertically on the top grid line at 2 * gap of the height.
        g.DrawString(text, Me.m_UnitsFont, brush, (1 - 2 * Me.m_BorderGap) * deviceSize.Width, 2 * Me.m_BorderGap * deviceSize.Height - textSize.Height / 2)
        ' Example: -80 to 20 dBm over 10 divisions gives " 10.0 dBm/Div".
        text = ((Me.m_UpperRight.Y - Me.m_Origin.Y) / Me.m_VerticalDivisions).ToString(" #0.0##") _
            & " " & Me.m_VerticalUnits & "/Div"
        textSize = g.MeasureString(text, Me.m_UnitsFont)
        ' Centred on the vertical middle of the grid, at 2 * gap + (1 - 3 * gap) / 2 of the
        ' height. With a gap of 0.05 and 400 px that is 210.
        g.DrawString(text, Me.m_UnitsFont, brush, (1 - 2 * Me.m_BorderGap) * deviceSize.Width, (deviceSize.Height - 3 * Me.m_BorderGap * deviceSize.Height) / 2 + deviceSize.Height * 2 * Me.m_BorderGap - textSize.Height / 2)
        textSize = g.MeasureString("A", Me.m_UnitsFont)
        ' LegendCount must not exceed the lengths of the title and colour arrays, or the loop
        ' indexes past them. Each row sits one text height below the last, starting 2 px under 2 *
        ' gap of the height, with a 12 px colour swatch after its text.
        If Me.m_LegendVisible And Me.m_LegendCount > 0 Then
            For i = 0 To Me.m_LegendCount - 1
                textSize = g.MeasureString(" " & Me.m_LegendTitles(i), Me.m_UnitsFont)
                g.DrawString(" " & Me.m_LegendTitles(i), Me.m_UnitsFont, brush, Me.m_BorderGap * deviceSize.Width, 2 * Me.m_BorderGap * deviceSize.Height + textSize.Height * i + 2)
                pen.Color = Me.m_LegendColors(i)
                pen.Width = 4
                g.DrawLine(pen, CSng(Me.m_BorderGap * deviceSize.Width + textSize.Width), CSng(2 + 2 * Me.m_BorderGap * deviceSize.Height + textSize.Height * i + textSize.Height / 2), CSng(Me.m_BorderGap * deviceSize.Width + textSize.Width + 12), CSng(2 + 2 * Me.m_BorderGap * deviceSize.Height + textSize.Height * i + textSize.Height / 2))
            Next
        End If
        brush.Dispose()
        'Do the transform.
        m_TransformReferenceSize = SizeF.Empty
        BuildTransform(deviceSize)
        ' From here on, coordinates and pen widths are in grid units.
        g.Transform = m_GridTransform

        pen.Color = Color.Black

        ' The pen width is given in grid units. Width * (10 / 9) / pixels is close to one device
        ' pixel, since at the default gap one pixel spans width / (0.85 * pixels).
        linewidth = (Me.m_UpperRight.X - Me.m_Origin.X) * (10 / 9) / deviceSize.Width
        pen.Width = linewidth
        Dim hdiv As Double
        'Create the horizontal grid lines.
        hdiv = (Me.m_UpperRight.X - Me.m_Origin.X) / Me.m_HorizontalDivisions
        pts(0).Y = Me.m_Origin.Y
        pts(1).Y = Me.m_UpperRight.Y
        ' One line per division plus one at Origin.X + i * hdiv, each at a fixed X from bottom to
        ' top. With 10 divisions the last one lands on UpperRight.X.
        For i = 0 To CLng(Math.Floor(Me.m_HorizontalDivisions))
            pts(0).X = Me.m_Origin.X + hdiv * i
            pts(1).X = pts(0).X
            HorizPath.AddLine(pts(0), pts(1))
            ' Closing each figure keeps the next line from being joined to the end of the previous
            ' one.
            HorizPath.CloseFigure()
        Next
        HorizPath.CloseAllFigures()
        pen.Color = Color.Gray
        g.DrawPath(pen, HorizPath)
        pen.Color = Color.Black

        Dim vdiv As Double
        'Create the lines that are vertical.
        vdiv = (Me.m_UpperRight.Y - Me.m_Origin.Y) / Me.m_VerticalDivisions
        linewidth = (Me.m_UpperRight.Y - Me.m_Origin.Y) * (10 / 9) / deviceSize.Height
        pen.Width = linewidth
        pts(0).X = Me.m_Origin.X
        pts(1).X = Me.m_UpperRight.X
        ' One line per division plus one at a fixed Y, each spanning the full width.
        For i = 0 To CLng(Math.Floor(Me.m_VerticalDivisions))
            pts(0).Y = Me.m_Origin.Y + vdiv * i
            pts(1).Y = pts(0).Y
            VertPath.AddLine(pts(0), pts(1))
            VertPath.CloseFigure()
        Next
        VertPath.CloseAllFigures()
        pen.Color = Color.Gray
        g.DrawPath(pen, VertPath)
        pen.Color = Color.Black

        HorizPath.Dispose()
        VertPath.Dispose()
        pen.Dispose()
    End Sub

    Public Sub RebuildTransform(ByVal deviceSize As SizeF)
        BuildTransform(deviceSize)
    End Sub

    Public Function GridTransform() As Drawing2D.Matrix
        ' Returns the cached matrix object as last built, so changes a caller makes to it alter
        ' the grid's transform.
        Return m_GridTransform
    End Function
    Public Function GridTransform(ByVal deviceSize As SizeF) As Drawing2D.Matrix
        BuildTransform(deviceSize)
        Return m_GridTransform
    End Function

    Private Sub BuildTransform(ByVal deviceSize As SizeF)
        'Do the transform.
        'Things Needed.  Device units, Grid units, and maybe a reference size to measure changes in size.
        Dim dx As Double
        Dim scaleX As Double
        Dim offsetX As Double
        Dim dy As Double
        Dim scaleY As Double
        Dim offsetY As Double
        Dim fract As Double

        ' Only 1 - 3 * gap of each axis holds the grid: one gap at the left and bottom, two at the
        ' right and top for the labels. With the default gap of 0.05 that is 0.85.
        fract = 1 - 3 * m_BorderGap

        ' The matrix is rebuilt only when deviceSize differs from the last size used. DrawGrid
        ' clears that size first, so each draw also follows changed corners or gap. The reference
        ' size starts empty, so the first non-empty size always builds it.
        If (m_TransformReferenceSize <> deviceSize) Then
            m_TransformReferenceSize = deviceSize
            m_GridTransform.Reset()
            'SCALE
            dx = (m_UpperRight.X - Origin.X) / fract
            scaleX = deviceSize.Width / dx

            'Signal device units to the origin of the device space.
            offsetX = -(Origin.X - m_BorderGap * dx)
            ' Negative so that the Y axis flips: grid Y grows upward while device Y grows
            ' downward. Example: -80 to 20 gives -100 / 0.85, about -117.6.
            dy = -(m_UpperRight.Y - Origin.Y) / fract
            scaleY = deviceSize.Height / dy

            ' Puts the upper Y at 2 * gap of the height from the top. Example: -(20 + 0.1 * 117.6)
            ' is about -31.8, so Y = 20 maps to 0.10 and Y = -80 to 0.95 of the height.
            offsetY = -(m_UpperRight.Y - 2 * m_BorderGap * dy)

            'End SCALE.

            m_GridTransform.Scale(scaleX, scaleY)
            m_GridTransform.Translate(offsetX, offsetY)
        End If
    End Sub 'BuildTransform

End Class
