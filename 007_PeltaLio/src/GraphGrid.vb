' Draws a measurement grid with GDI+ and maps world coordinates, with x to the right and y upward,
' into a device area. The world range is held as two corners, m_Origin at lower left and
' m_UpperRight. Width, Height and Size are computed from these corners, and their setters move
' only the upper-right corner. DrawGrid first places the title, the corner range labels, the
' per-division scale and the legend in device pixels. It then calls BuildTransform and switches
' the Graphics to m_GridTransform to stroke the grid lines in world units. Callers can fetch the
' same matrix through GridTransform so their own points line up with the grid.
#Region "Option & Imports"

Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Drawing
Imports System
Imports System.Drawing.Drawing2D
#End Region

Public Class GraphGrid
#Region "Declares"
	Private Const MAX_TITLE_LENGTH As Integer = 30
	Private Const MAX_UNITS_STR_LEN As Integer = 10
	Private Const MIN_LINE_WIDTH As Integer = 1
	Private Const MAX_LINE_WIDTH As Integer = 20

	Private Const MAX_DIVISIONS As Integer = 100
	Private Const MIN_DIVISIONS As Integer = 1
	Private Const BORDER_GAP_MIN As Double = 0
	Private Const BORDER_GAP_MAX As Double = 0.2

	''' <summary>
	''' World-coordinate corners of the plot, with y growing upward, so m_Origin is the lower left;
	''' with these defaults Width is 4 and Height is 100.
	''' </summary>
	Private m_Origin As New PointF(1.0, -80)
	Private m_UpperRight As New PointF(5.0, 20)

	Private m_HorizontalDivisions As Double = 10
	Private m_VerticalDivisions As Double = 10
	Private m_ForeColor As Color = Color.Black
	Private m_BorderLineWidth As Integer = 3
	Private m_DivisionLineWidth As Integer = 1
	Private m_DivisionLineStyle As DashStyle = DashStyle.Solid

	Private m_Title As String = "Pat's special long graph title"
	Private m_TitleFont As New Font("Microsoft Sans Serif", 12)
	Private m_UnitsFont As New Font("Microsoft Sans Serif", 8.5)
	Private m_FontColor As Color = Color.Black
	Private m_Visible As Boolean = True
	Private m_DivisionsVisible As Boolean = True


	Private m_HorizontalUnits As String = "GHz"
	Private m_VerticalUnits As String = "dBm"


	Private m_GridTransform As Matrix = New Matrix()
	''' <summary>
	''' Fraction of the device size kept as margin: one gap at the left and bottom, two at the right
	''' and top, which leaves 1 - 3 * gap for the plot (0.85 at 0.05).
	''' </summary>
	Private m_BorderGap As Double = 0.05
	Private m_TransformReferenceSize As SizeF


	Private m_LegendVisible As Boolean = True
	Private m_LegendCount As Long = 0
	''' <summary>
	''' DrawGrid reads the first LegendCount entries of these two parallel arrays, pairing the title
	''' and color at each index.
	''' </summary>
	Private m_LegendTitles() As String = New String() {"Pls Pwr", "Pk Pwr", "Avg Pwr", "CrF", "Duty Cycle"}
	Private m_LegendColors() As Color = New Color() {Color.Red, Color.Blue, Color.Green, Color.Cyan, Color.Magenta}

#End Region

#Region "Axes Properties"
	Public Property Origin As PointF
		Get
			Return m_Origin
		End Get
		Set(value As PointF)
			m_Origin = value
		End Set
	End Property

	Public Property OriginX As Double
		Get
			Return m_Origin.X
		End Get
		Set(value As Double)
			' Only the origin moves and m_UpperRight stays put, so Width and Height change; when
			' both are assigned, set the origin before Width or Height.
			m_Origin.X = CSng(value)
		End Set
	End Property

	Public Property OriginY As Double
		Get
			Return m_Origin.Y
		End Get
		Set(value As Double)
			m_Origin.Y = CSng(value)
		End Set
	End Property

	Public Property Size As SizeF
		Get
			Return (New SizeF() With {
				.Width = m_UpperRight.X - m_Origin.X,
				.Height = m_UpperRight.Y - m_Origin.Y
			})
		End Get
		Set(value As SizeF)
			' The origin stays fixed, so a new Size only relocates the upper-right corner.
			m_UpperRight.X = m_Origin.X + value.Width
			m_UpperRight.Y = m_Origin.Y + value.Height
		End Set
	End Property

	Public Function GetRectangle() As RectangleF
		GetRectangle.X = m_Origin.X
		GetRectangle.Y = m_Origin.Y
		' Width and Height are spans, so the rectangle covers Origin to UpperRight, with Y at the
		' lower world edge.
		GetRectangle.Width = CSng(Width)
		GetRectangle.Height = CSng(Height)
	End Function

	Public Property HorizontalDivisions As Double
		Get
			Return m_HorizontalDivisions
		End Get
		Set(value As Double)
			' Values outside MIN_DIVISIONS to MAX_DIVISIONS are dropped without error, and the
			' previous count stays.
			If (value >= MIN_DIVISIONS And value <= MAX_DIVISIONS) Then
				m_HorizontalDivisions = value
			End If
		End Set
	End Property

	Public Property VerticalDivisions As Double
		Get
			Return m_VerticalDivisions
		End Get
		Set(value As Double)
			If (value >= MIN_DIVISIONS And value <= MAX_DIVISIONS) Then
				m_VerticalDivisions = value
			End If
		End Set
	End Property

	Public Property ForeColor As Color
		Get
			Return m_ForeColor
		End Get
		Set(value As Color)
			m_ForeColor = value
		End Set
	End Property

	Public Property BorderLineWidth As Integer
		Get
			Return m_BorderLineWidth
		End Get
		Set(value As Integer)
			If (value >= MIN_LINE_WIDTH And value <= MAX_LINE_WIDTH) Then
				m_BorderLineWidth = value
			End If
		End Set
	End Property

	Public Property DivisionLineWidth As Integer
		Get
			Return m_DivisionLineWidth
		End Get
		Set(value As Integer)
			' The upper bound is exclusive here, so only 1 through 19 are accepted; other values
			' are ignored.
			If (value >= MIN_LINE_WIDTH And value < MAX_LINE_WIDTH) Then
				m_DivisionLineWidth = value
			End If
		End Set
	End Property

	Public Property Title As String
		Get
			Return m_Title
		End Get
		Set(value As String)
			' Trims first, then cuts to MAX_TITLE_LENGTH, so a 35-character title keeps its first
			' 30 characters.
			If (value.Trim().Length <= MAX_TITLE_LENGTH) Then
				m_Title = value.Trim()
			Else
				m_Title = value.Trim().Substring(0, MAX_TITLE_LENGTH)
			End If
		End Set
	End Property

	Public Property TitleFont As Font
		Get
			Return m_TitleFont
		End Get
		Set(value As Font)
			m_TitleFont = value
		End Set
	End Property

	Public Property UnitsFont As Font
		Get
			Return m_UnitsFont
		End Get
		Set(value As Font)
			m_UnitsFont = value
		End Set
	End Property

	Public Property FontColor As Color
		Get
			Return m_FontColor
		End Get
		Set(value As Color)
			m_FontColor = value
		End Set
	End Property

	Public Property Visible As Integer
		Get
			' Exposed as Integer: CInt(True) is -1, and CBool maps any nonzero value to True, so 0
			' hides and any other value shows.
			Return CInt(m_Visible)
		End Get
		Set(value As Integer)
			m_Visible = CBool(value)
		End Set
	End Property

	Public Property HorizontalUnits As String
		Get
			Return m_HorizontalUnits
		End Get
		Set(value As String)
			' Same trim-and-truncate rule as Title, with a limit of MAX_UNITS_STR_LEN characters.
			If (value.Trim().Length <= MAX_UNITS_STR_LEN) Then
				m_HorizontalUnits = value.Trim()
			Else
				m_HorizontalUnits = value.Trim().Substring(0, MAX_UNITS_STR_LEN)
			End If
		End Set
	End Property

	Public Property VerticalUnits As String
		Get
			Return m_VerticalUnits
		End Get
		Set(value As String)
			If (value.Trim().Length <= MAX_UNITS_STR_LEN) Then
				m_VerticalUnits = value.Trim()
			Else
				m_VerticalUnits = value.Trim().Substring(0, MAX_UNITS_STR_LEN)
			End If
		End Set
	End Property

	Public Property Width As Double
		Get
			Return m_UpperRight.X - m_Origin.X
		End Get
		Set(value As Double)
			' Moves only the upper-right corner; with Origin.X at 0, assigning 10 puts
			' UpperRight.X at 10.
			m_UpperRight.X = CSng(m_Origin.X + value)
		End Set
	End Property

	Public Property Height As Double
		Get
			Return m_UpperRight.Y - m_Origin.Y
		End Get
		Set(value As Double)
			m_UpperRight.Y = CSng(m_Origin.Y + value)
		End Set
	End Property

	Public Property DivisionLineStyle As DashStyle
		Get
			Return m_DivisionLineStyle
		End Get
		Set(value As DashStyle)
			m_DivisionLineStyle = value
		End Set
	End Property

	Public Property DivisionsVisible As Boolean
		Get
			Return m_DivisionsVisible
		End Get
		Set(value As Boolean)
			m_DivisionsVisible = value
		End Set
	End Property

	Public Property BorderGap As Double
		Get
			Return m_BorderGap
		End Get
		Set(value As Double)
			If (value >= BORDER_GAP_MIN And value <= BORDER_GAP_MAX) Then
				m_BorderGap = value
			End If
		End Set
	End Property

#End Region

#Region "standard routines"
	Public Property UpperRight As PointF
		Get
			Return (m_UpperRight)
		End Get

		Set(value As PointF)
			m_UpperRight = value
		End Set
	End Property

	Public Property UpperRightX As Double
		Get
			Return (m_UpperRight.X)
		End Get

		Set(value As Double)
			m_UpperRight.X = CSng(value)
		End Set
	End Property

	Public Property UpperRightY As Double
		Get
			Return (m_UpperRight.Y)
		End Get

		Set(value As Double)
			m_UpperRight.Y = CSng(value)
		End Set
	End Property

	Public Property LegendVisible As Boolean
		Get
			Return m_LegendVisible
		End Get
		Set(value As Boolean)
			m_LegendVisible = value
		End Set
	End Property

	Public Property LegendCount As Long
		Get
			Return m_LegendCount
		End Get
		Set(value As Long)
			' Limited to 0 through 5, the length of the default legend arrays.
			If (value <= 5 And value >= 0) Then
				m_LegendCount = value
			End If
		End Set
	End Property

	Public Property LegendTitles As String()
		Get
			Return m_LegendTitles
		End Get
		Set(value As String())
			' DrawGrid indexes these arrays up to LegendCount - 1, and LegendCount may be up to 5,
			' so they must hold at least five entries.
			If (value.GetUpperBound(0) >= 4) Then
				' The caller's array itself is stored, so later SetLegendTitle calls also change
				' that array.
				m_LegendTitles = value
			End If
		End Set
	End Property

	Public Property LegendColor As Color()
		Get
			Return m_LegendColors
		End Get
		Set(value As Color())
			' Same five-entry minimum as LegendTitles, since DrawGrid reads this array at the same
			' indices.
			If (value.GetUpperBound(0) >= 4) Then
				m_LegendColors = value
			End If
		End Set
	End Property

	Public Sub SetLegendTitle(idx As Long, txt As String)
		' Indices outside 0 to 4 are ignored here; the getters return Nothing or Color.Black for
		' them.
		If (idx >= 0 And idx < 5) Then
			m_LegendTitles(CInt(idx)) = txt
		End If
	End Sub

	Public Function GetLegendTitle(idx As Long) As String
		If (idx >= 0 And idx < 5) Then
			GetLegendTitle = m_LegendTitles(CInt(idx))
		Else
			GetLegendTitle = Nothing
		End If
	End Function

	Public Sub SetLegendColor(idx As Long, col As Color)
		If (idx >= 0 And idx < 5) Then
			m_LegendColors(CInt(idx)) = col
		End If
	End Sub

	Public Function GetLegendColor(idx As Long) As Color
		If (idx >= 0 And idx < 5) Then
			GetLegendColor = m_LegendColors(CInt(idx))
		Else
			GetLegendColor = Color.Black
		End If
	End Function

	Public Sub SetUpperRight(x As Double, y As Double)
		m_UpperRight.X = CSng(x)
		m_UpperRight.Y = CSng(y)
	End Sub

	Public Property LowerLeft As PointF
		Get
			Return (m_Origin)
		End Get

		Set(value As PointF)
			m_Origin = value
		End Set
	End Property

	Public Sub SetLowerLeft(x As Double, y As Double)
		m_Origin.X = CSng(x)
		m_Origin.Y = CSng(y)
	End Sub

	Public Sub DrawGrid(g As Graphics, deviceSize As SizeF)
		Dim i, iend As Long
		Dim yDiv As Double
		Dim xDiv As Double
		Dim tmparray(1) As PointF
		Dim pth = New GraphicsPath()
		Dim gridPath = New GraphicsPath()
		Dim p As Pen
		Dim titleSize As New SizeF(0, 0)
		Dim sBrush As SolidBrush
		Dim txt As String
		Dim height As Double
		Dim TitleBoundingRect As New Rectangle(0, 0, CInt(deviceSize.Width), CInt(deviceSize.Height))

		' Starts from an untransformed, cleared surface so the text below is placed in device
		' pixels.
		g.ResetTransform()
		g.Clear(SystemColors.Control)

		' draw the title
		titleSize = g.MeasureString(m_Title, m_TitleFont)
		sBrush = New SolidBrush(m_FontColor)
		p = New Pen(Color.Black, 2)
		' Centers the title on 95% of the width and puts its bottom edge at 10% of the height.
		g.DrawString(m_Title, m_TitleFont, sBrush, CSng(0.95 * deviceSize.Width / 2.0 - titleSize.Width / 2.0), CSng(deviceSize.Height * 0.1 - titleSize.Height))

		' draw the units for the 4 corners - bottom right is UnitsRight
		txt = m_Origin.X.ToString("#0.0##") + " " + m_HorizontalUnits
		' The horizontal range labels sit at 95% of the height: the lower X value at the left
		' margin, and the upper X value right-aligned to the plot's right edge at (1 - 2 * gap) of
		' the width.
		titleSize = g.MeasureString(txt, m_UnitsFont)
		g.DrawString(txt, m_UnitsFont, sBrush, CSng(m_BorderGap * deviceSize.Width), CSng(0.95 * deviceSize.Height))

		txt = m_UpperRight.X.ToString("#0.0##") + " " + m_HorizontalUnits
		titleSize = g.MeasureString(txt, m_UnitsFont)
		g.DrawString(txt, m_UnitsFont, sBrush, CSng((1.0 - 2.0 * m_BorderGap) * deviceSize.Width - titleSize.Width), CSng(0.95 * deviceSize.Height))

		txt = m_Origin.Y.ToString(" #0.0##") + " " + m_VerticalUnits
		titleSize = g.MeasureString(txt, m_UnitsFont)
		' The vertical range labels sit just right of the plot, each centered on its grid line:
		' the lower Y value at 0.95 of the height and the upper one at 2 * gap.
		g.DrawString(txt, m_UnitsFont, sBrush, CSng((1.0 - 2.0 * m_BorderGap) * deviceSize.Width), CSng((0.95 * deviceSize.Height - titleSize.Height / 2.0)))

		txt = m_UpperRight.Y.ToString(" #0.0##") + " " + m_VerticalUnits
		titleSize = g.MeasureString(txt, m_UnitsFont)
		g.DrawString(txt, m_UnitsFont, sBrush, CSng((1.0 - 2.0 * m_BorderGap) * deviceSize.Width), CSng(2.0 * m_BorderGap * deviceSize.Height - titleSize.Height / 2))

		' draw the scale factor
		txt = ((m_UpperRight.Y - m_Origin.Y) / m_VerticalDivisions).ToString(" #0.0##") + "/Div"
		' Centered on the plot's vertical middle, (1 - 3g) / 2 + 2g of the height, which is 0.525
		' at the default gap; with the default corners the label reads " 10.0/Div".
		titleSize = g.MeasureString(txt, m_UnitsFont)
		g.DrawString(txt, m_UnitsFont, sBrush, CSng((1.0 - 2.0 * m_BorderGap) * deviceSize.Width), CSng((deviceSize.Height - 3.0 * m_BorderGap * deviceSize.Height) / 2.0 + deviceSize.Height * 2.0 * m_BorderGap - titleSize.Height / 2))

		' draw the legend
		height = g.MeasureString("A", m_UnitsFont).Height
		' Each entry is a text line from the top margin downward, followed by a 12-pixel,
		' 4-pixel-wide stroke in its color at the text's middle; the same pen is reused later for
		' the grid.
		If (m_LegendVisible And m_LegendCount > 0) Then
			For i = 0 To m_LegendCount - 1
				titleSize = g.MeasureString(" " & m_LegendTitles(CInt(i)), m_UnitsFont)
				g.DrawString(" " & m_LegendTitles(CInt(i)), m_UnitsFont, sBrush, CSng(m_BorderGap * deviceSize.Width), CSng(2.0 * m_BorderGap * deviceSize.Height + titleSize.Height * i + 2))
				p.Color = m_LegendColors(CInt(i))
				p.Width = 4
				g.DrawLine(p, CSng(m_BorderGap * deviceSize.Width + titleSize.Width), CSng(2 + 2.0 * m_BorderGap * deviceSize.Height + titleSize.Height * i + titleSize.Height / 2), CSng(m_BorderGap * deviceSize.Width + titleSize.Width + 12), CSng(2 + 2.0 * m_BorderGap * deviceSize.Height + titleSize.Height * i + titleSize.Height / 2))
			Next i
		End If
		sBrush.Dispose()

		' build the transform (requires deviceSize)
		BuildTransform(deviceSize)
		' From here on drawing is in world units, so the grid lines below rely on BuildTransform
		' having just used this deviceSize.
		g.Transform = GridTransform()

		' Set up a pen.
		p.Color = Color.Black
		' Pen width is in world units and is scaled by the transform, where one x unit spans
		' deviceWidth * (1 - 3g) / worldWidth pixels; the line therefore comes out (10/9) * (1 -
		' 3g) pixels thick, about 0.94 at the default gap.
		Dim lineWidth As Double = (m_UpperRight.X - m_Origin.X) * (10.0 / 9.0) / deviceSize.Width
		p.Width = CSng(lineWidth)

		' Draw vertical division lines of the grid.
		xDiv = (m_UpperRight.X - m_Origin.X) / m_HorizontalDivisions
		' Vertical lines span the full world height; each is closed as its own figure so the path
		' does not join it to the next line.
		tmparray(0).Y = m_Origin.Y
		tmparray(1).Y = m_UpperRight.Y
		' Draws 11 lines for i = 0 to 10; with the default corners xDiv is 0.4, giving x = 1.0,
		' 1.4, ... 5.0.
		For i = 0 To 10
			tmparray(0).X = CSng(m_Origin.X + xDiv * i)
			tmparray(1).X = tmparray(0).X
			gridPath.AddLine(tmparray(0), tmparray(1))
			gridPath.CloseFigure()
		Next i
		gridPath.CloseAllFigures()
		g.DrawPath(p, gridPath)

		' Draw horizontal division lines of the grid.
		yDiv = (m_UpperRight.Y - m_Origin.Y) / m_VerticalDivisions
		' Horizontal lines are stroked across y, so their width is recomputed from the height
		' scale to get the same thickness of about one pixel.
		lineWidth = (m_UpperRight.Y - m_Origin.Y) * (10.0 / 9.0) / deviceSize.Height
		p.Width = CSng(lineWidth)

		tmparray(0).X = m_Origin.X
		tmparray(1).X = m_UpperRight.X
		' With the default corners yDiv is 10, giving lines at y = -80, -70, ... 20.
		For i = 0 To 10
			tmparray(0).Y = CSng(m_Origin.Y + yDiv * i)
			tmparray(1).Y = tmparray(0).Y
			pth.AddLine(tmparray(0), tmparray(1))
			pth.CloseFigure()
		Next i
		pth.CloseAllFigures()
		g.DrawPath(p, pth)

		' Return resources to the system.
		gridPath.Dispose()
		pth.Dispose()
		p.Dispose()
	End Sub

	''' <summary>
	''' Recomputes m_GridTransform for a new device size without drawing anything.
	''' </summary>
	Public Sub RebuildTransform(deviceSize As SizeF)
		BuildTransform(deviceSize)
	End Sub

	Public Function GridTransform() As Matrix
		' Returns the stored Matrix itself; it reflects the last BuildTransform and is reset by
		' the next one.
		GridTransform = m_GridTransform
	End Function

	Public Function GridTransform(deviceSize As SizeF) As Matrix
		BuildTransform(deviceSize)
		GridTransform = m_GridTransform
	End Function

	''' <summary>
	''' Because Translate is prepended after Scale, each point maps as device = (world + offset) *
	''' scale. imgHeight is the plot's share of each device axis, and xScale is the world span of
	''' the whole device width. The offsets place Origin.X one gap from the left and UpperRight.Y
	''' two gaps from the top.
	''' </summary>
	Private Sub BuildTransform(deviceSize As SizeF)
		Dim xScale, yScale As Double          ' world coordinates (x axis right, y axis up)
		Dim dxScale, dyScale As Double    ' device coordinates (x axis right, y axis down)
		Dim dxOffset, dyOffset As Double
		Dim imgHeight As Double = 1.0 - 3.0 * m_BorderGap

		' Reset the current transformation and
		' save the current transformation as the base transformation.

		m_TransformReferenceSize = deviceSize

		' Fit image to device context.
		m_GridTransform.Reset()

		' Example: 400 pixels wide, x from 1 to 5, gap 0.05: xScale = 4 / 0.85 ≈ 4.71, dxScale ≈
		' 85 pixels per unit and dxOffset ≈ -0.765, so x = 1 maps to 20 pixels and x = 5 to 360.
		xScale = (m_UpperRight.X - Origin.X) / imgHeight
		dxScale = deviceSize.Width / xScale
		dxOffset = -(Origin.X - m_BorderGap * xScale)

		' yScale is negative, so dyScale flips the axis; with y from -80 to 20 on 300 pixels, y =
		' 20 lands at 30 (2 * gap) and y = -80 at 285 (1 - gap).
		yScale = -(m_UpperRight.Y - Origin.Y) / imgHeight
		dyScale = deviceSize.Height / yScale
		dyOffset = -(m_UpperRight.Y - 2.0 * m_BorderGap * yScale)

		m_GridTransform.Scale(CSng(dxScale), CSng(dyScale))
		m_GridTransform.Translate(CSng(dxOffset), CSng(dyOffset))
	End Sub

#End Region

End Class
