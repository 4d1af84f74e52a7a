#Region "Option & Import"
Option Explicit On
Option Strict On
Option Compare Binary

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports PeltaLio.GblThreadDecls
#End Region

''' <summary>
''' Plots one trace on a GraphGrid. Everything is drawn into an off-screen buffer, and each paint
''' copies that buffer to the screen.
''' </summary>
Public Class frmRespGraph
	Private context As BufferedGraphicsContext
	Private grafx As BufferedGraphics

	Private gg As New GraphGrid()
	Private m_borderTransform As Matrix

	Private firstDegree As Double = 0.0


	Const DFLT_Y_MIN As Double = -10.0
	Const DFLT_Y_MAX As Double = 10.0

#Region "Form Initialization"
	Public Sub New()

		' With UserPaint and AllPaintingInWmPaint, all drawing goes through OnPaint, so no
		' separate background erase runs before the buffer is copied.
		SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

		'Create a context, and allocate a graphics buffer.
		context = BufferedGraphicsManager.Current

		'Get the size of the whole client area.
		'Set MaximumBuffer to the size of the client area.
		context.MaximumBuffer = New Size(Me.Width + 1, Me.Height + 1)

		'Allocate a graphics buffer the size of this form
		'using the Graphics object of the Form.
		grafx = context.Allocate(Me.CreateGraphics(),
		   New Rectangle(0, 0, Me.Width, Me.Height))


		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

	''' <summary>
	''' OriginX and the styling set here persist. DrawBdrAndTrace overwrites the Y origin, upper Y
	''' and upper X on every paint.
	''' </summary>
	Private Sub frmRespGraph_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		With gg
			.FontColor = Color.MediumBlue
			.ForeColor = Color.MediumBlue
			.LegendVisible = False
			.Title = "Freqeuncy Based Correction"
			.OriginX = 0.0
			.OriginY = -200.0
			' Width and Height are added to the origin set just above, so they must come after
			' OriginX and OriginY.
			.Width = DFLT_Y_MAX
			.Height = 400.0
		End With
	End Sub
#End Region
#Region "Off-screen Buffering for Forms"

	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		DrawBdrAndTrace()
		'Now render the graphics buffer to the device screen.
		grafx.Render(e.Graphics)
	End Sub

	Private Sub DrawBdrAndTrace()
		Dim g As Graphics = grafx.Graphics

		' The Y limits are recomputed from the current trace before the grid reads them.
		SetYMinMax()

		With gg
			.OriginY = m_GridYMin
			.UpperRightY = m_GridYMax
			.UpperRightX = m_GridXMax
		End With

		' The grid draws its labels in device pixels and then installs its world-to-device
		' transform, so the trace that follows is drawn in data units.
		grafx.Graphics.ResetTransform()
		gg.DrawGrid(grafx.Graphics, Me.ClientRectangle.Size)
		m_borderTransform = gg.GridTransform()

		' Apply the grid's transformation to the DC
		grafx.Graphics.Transform = m_borderTransform

		' Trace the graph
		DrawTrace()
	End Sub

	Private Sub DrawTrace()
		Dim g As Graphics = grafx.Graphics
		Dim pth = New GraphicsPath
		Dim idx As Long
		Dim myPen As Pen

		' Fewer than two points draws nothing, because a path needs at least one segment.
		If trace IsNot Nothing Then
			If trace.Length > 1 Then
				For idx = 0 To trace.GetUpperBound(0) - 1
					pth.AddLine(trace(CInt(idx)), trace(CInt(idx + 1)))
				Next idx

				' The pen width is in data units after the transform. For example, with the X
				' origin at 0, an X span of 10 and a client width of 468 give 10 * 10/9 / 468,
				' about 0.024.
				Dim multiplier As Double = CDbl((gg.Size.Width - gg.Origin.X)) * (10.0 / 9.0) / Me.ClientRectangle.Width
				myPen = New Pen(Color.Red, CSng(multiplier))
				g.DrawPath(myPen, pth)
				myPen.Dispose()
			End If
		End If
		pth.Dispose()
	End Sub

	''' <summary>
	''' The buffer is sized to the window, so it is disposed and reallocated at the new size on
	''' every resize.
	''' </summary>
	Private Sub frmRespGraph_Resize(sender As Object, e As EventArgs) Handles Me.Resize

		'Re-create the graphics buffer for a new window size.   
		context.MaximumBuffer = New Size(Me.Width + 1, Me.Height + 1)
		If (grafx IsNot Nothing) Then
			grafx.Dispose()
			grafx = Nothing
		End If
		Using formGraphics As Graphics = Me.CreateGraphics()
			grafx = context.Allocate(formGraphics,
				New Rectangle(0, 0, Me.Width, Me.Height))
		End Using

		' Redraw
		Me.Refresh()
	End Sub

	' Public methods to erase the trace and redraw the axes.
	Public Sub ClearTrace()

		' remove the old trace
		If (trace IsNot Nothing) Then
			' The points are zeroed, not removed, and the array keeps its length. The next paint
			' draws a flat line at Y = 0, and SetYMinMax scales it to -1..1.
			Array.Clear(trace, 0, trace.Length)
		End If

		' SetYMinMax recalculates these on the next paint.
		m_GridYMin = DFLT_Y_MIN
		m_GridYMax = DFLT_Y_MAX

		' Redraw
		Me.Refresh()
	End Sub

	Private m_GridYMin As Double = DFLT_Y_MIN
	Private m_GridYMax As Double = DFLT_Y_MAX
	Private m_GridXMin As Double = 0.0
	Private m_GridXMax As Double = DFLT_Y_MAX

	''' <summary>
	''' Y limits snap to entries of this table. It must stay in ascending order, because SetYMinMax
	''' scans it from each end.
	''' </summary>
	Private YAxisProgression As Double() = {-200.0, -175.0, -150.0, -125.0, -100.0, -90.0, -80.0, -70.0, -60.0, -50.0, -45.0, -40.0, -35.0, -30.0, -25.0, -20.0, -18.0, -16.0, -14.0, -12.0, -10.0, -9.0, -8.0, -7.0, -6.0, -5.0, -4.0, -3.0, -2.0, -1.0, 0, 1.0, 2.0, 3.0, 4.0, 5.0, 6.0, 7.0, 8.0, 9.0, 10.0, 12.0, 14.0, 16.0, 18.0, 20.0, 25.0, 30.0, 35.0, 40.0, 45.0, 50.0, 60.0, 70.0, 80.0, 90.0, 100.0, 125.0, 150.0, 175.0, 200.0}

#End Region
#Region "Trace Drawing"

	Private trace As PointF()
	Public Sub SetXMax(newXMax As Double)
		m_GridXMax = newXMax
	End Sub

	''' <summary>
	''' The trace keeps a copy of pts, so the caller can reuse its array. With fewer than two
	''' points, the old array stays in place, already zeroed.
	''' </summary>
	Public Sub SetAndDrawTrace(pts() As PointF)
		' remove the old trace
		If (trace IsNot Nothing) Then
			Array.Clear(trace, 0, trace.Length)
		End If

		' make the new trace
		If (pts.GetUpperBound(0) > 0) Then
			trace = CType(pts.Clone(), PointF())
		End If

		' show the new trace
		Me.Refresh()
	End Sub

	''' <summary>
	''' Example: data from -3.5 to 2.2 gives a grid from -4 to 3. The comparisons are strict, so a
	''' value exactly on an entry moves out one step; a maximum of 10 gives 12.
	''' </summary>
	Private Sub SetYMinMax()
		Dim yMin As Double
		Dim yMax As Double
		Dim idx, idxMax, idxMin As Long
		Dim yMinFound, yMaxFound As Long
		Dim pt As PointF

		' set defaults
		m_GridYMin = DFLT_Y_MIN
		m_GridYMax = DFLT_Y_MAX

		' Number of points to trace must be > 1
		If trace Is Nothing Then Return
		If trace.GetUpperBound(0) <= 0 Then Return

		' Get Data range
		yMin = Double.MaxValue
		' Double.MinValue is the most negative double, so any point raises it.
		yMax = Double.MinValue

		For Each pt In trace
			yMin = Math.Min(pt.Y, yMin)
			yMax = Math.Max(pt.Y, yMax)
		Next

		' Get Y-Axis scale closely encompassing data 
		yMinFound = 0
		' If no entry exceeds yMax (data above 200), the top entry is kept. For data below -200,
		' yMinFound stays 0.
		yMaxFound = CLng(YAxisProgression.GetUpperBound(0))
		For idx = 0 To YAxisProgression.GetUpperBound(0)
			If yMax < YAxisProgression(CInt(idx)) Then
				yMaxFound = idx
				Exit For
			End If
		Next
		For idx = YAxisProgression.GetUpperBound(0) To 0 Step -1
			If yMin > YAxisProgression(CInt(idx)) Then
				yMinFound = idx
				Exit For
			End If
		Next

		' Both ends land on one entry only when all the data lies beyond one end of the table.
		' Widening by one step each way, clamped, keeps the grid height nonzero.
		If (yMinFound = yMaxFound) Then
			yMinFound -= 1
			yMinFound = Math.Max(yMinFound, 0)
			yMaxFound += 1
			yMaxFound = Math.Min(yMaxFound, YAxisProgression.GetUpperBound(0))
		End If

		m_GridYMin = YAxisProgression(CInt(yMinFound))
		m_GridYMax = YAxisProgression(CInt(yMaxFound))
	End Sub
#End Region

	''' <summary>
	''' This hides and then disposes the form, so it must not be used afterwards.
	''' </summary>
	Public Sub UnloadMe()
		Me.Visible = False
		MyBase.Dispose()
		If (grafx IsNot Nothing) Then
			grafx.Dispose()
		End If
	End Sub
End Class
