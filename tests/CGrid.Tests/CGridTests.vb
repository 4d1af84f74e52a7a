''' <summary>
''' Builds one fixed grid and trace, then checks through public calls and rendered pixels how the
''' control finds peaks, snaps markers and gate edges, sizes its borders, maps between pixels and
''' chart units, and reports clicks. Marker and gate positions and border widths are read after
''' Render, since the test of snapping reads them only after painting. The trace is yellow and the
''' notation cyan, so pixels are told apart by colour. Click tests raise the control's own mouse
''' handling at a chosen pixel and record which events arrive.
''' </summary>
Public Class GPCartGridTests
    ' A 400 x 300 control with the default 5 % borders and a grid from 0 to 100 across and +10 to
    ' -30 down: one unit is 3.6 px across and 6.75 px down. The trace lies at -20 with spikes at
    ' X 20 (0), 50 (5) and 80 (-5), and a 2-unit bump at 65 that is too small to be a peak.
    Private Shared Function NewGrid() As GPCartGrid
        Dim pts(100) As PointF
        For i As Integer = 0 To 100
            pts(i) = New PointF(i, -20)
        Next
        pts(20).Y = 0 : pts(50).Y = 5 : pts(80).Y = -5 : pts(65).Y = -18
        Dim g As New GPCartGrid With {.Size = New Size(400, 300), .TraceColor = Color.Yellow, .NotationColor = Color.Cyan}
        ' The four values are left, top, right and bottom in chart units. The corners (0, 10) and
        ' (100, -30) map to pixels (20, 15) and (380, 285), inside 5 % borders of 400 x 300.
        g.GridDefinitionTmAmp = New Single() {0, 10, 100, -30}
        g.Trace = pts
        Return g
    End Function

    Private Shared Function Render(g As GPCartGrid) As Bitmap
        Dim bmp As New Bitmap(g.Width, g.Height)
        ' Drawing to a bitmap runs the control's paint, after which border widths and snapped
        ' marker and gate positions are read; the caller keeps the bitmap.
        g.DrawToBitmap(bmp, New Rectangle(Point.Empty, g.Size))
        Return bmp
    End Function

    Private Shared Function Pixels(bmp As Bitmap, match As Func(Of Color, Boolean)) As List(Of Point)
        Dim found As New List(Of Point)
        ' Pixels are listed column by column from left to right, so the first match is the
        ' leftmost one, topmost within its column.
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If match(bmp.GetPixel(x, y)) Then found.Add(New Point(x, y))
            Next
        Next
        Return found
    End Function

    <Fact>
    Public Sub FindsPeaksByExcursionAndThreshold()
        Dim g = NewGrid()
        ' Indices come in trace order, while AllPeaks orders the same peaks by amplitude, highest
        ' first. The -18 bump at X 65 is in neither list.
        Assert.Equal(New Long() {20, 50, 80}, g.IndexOfAllPeaks())
        Assert.Equal(New PointF() {New PointF(50, 5), New PointF(20, 0), New PointF(80, -5)}, g.AllPeaks())
        ' A threshold of -3 keeps the peaks above it and drops the one at -5.
        Assert.Equal(New PointF() {New PointF(50, 5), New PointF(20, 0)}, g.AllPeaksThreshold(-3))
    End Sub

    <Fact>
    Public Sub PaintSnapsMarkerAndGateToTheTraceAndDrawsThem()
        Dim g = NewGrid()
        ' X 49.6 snaps to the nearest trace point, X 50, and the marker takes that point's
        ' amplitude 5, not the 0 given. Gate edges 29.7 and 70.2 become 30 and 70.
        g.MkrOn(0, New PointF(49.6F, 0))
        g.GateOn(0, New Single() {29.7F, 70.2F})
        Dim bmp = Render(g)
        Assert.Equal(New PointF(50, 5), g.MkrPos(0))
        Assert.Equal(New Single() {30, 70}, g.GatePosition(0))
        ' 0.4 units above the peak is 0.4 x 6.75 = 2.7 px above it, where the marker's tip is
        ' drawn in red.
        Dim tip = g.World2DeviceCoordinates(New PointF(50, 5.4F))
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(CInt(tip.X), CInt(tip.Y)).ToArgb())
        Assert.NotEmpty(Pixels(bmp, Function(c) c.ToArgb() = Color.Yellow.ToArgb()))
        g.ActiveSide(0) = GPCartGrid.GateSide.SIDEA
        g.ActiveSidePos(0) = 10
        ' Moving side A changes only the first gate edge.
        Assert.Equal(New Single() {10, 70}, g.GatePosition(0))
    End Sub

    <Fact>
    Public Sub NotationWidensTheBorderToFitItsText()
        Dim g = NewGrid()
        g.NotationText(2, 0) = "a label wider than the border"
        g.NotationVisibility(2, 0) = True
        Dim bmp = Render(g)
        Dim gridLeft = g.World2DeviceCoordinates(New PointF(0, 10)).X
        ' Without the label the left border is 20 px (5 % of 400). The label pushes the grid past
        ' 100 px, and every cyan pixel of it stays left of the grid.
        Assert.True(gridLeft > 100, gridLeft.ToString())
        Dim label = Pixels(bmp, Function(c) c.B > 150 And c.G > 150 And c.R < 100)
        Assert.NotEmpty(label)
        Assert.All(label, Sub(p) Assert.InRange(p.X, 0, gridLeft))
        ' With dynamic borders off, the next paint puts the left edge back at 20 px.
        g.DynamiceBorders = False
        Render(g)
        Assert.Equal(20, g.World2DeviceCoordinates(New PointF(0, 10)).X, 3)
    End Sub

    <Fact>
    Public Sub ConvertsBetweenPixelsAndChartUnits()
        Dim g = NewGrid()
        Dim corners = g.World2DeviceCoordinates(New PointF() {New PointF(0, 10), New PointF(100, -30)})
        Assert.Equal({20.0, 15.0, 380.0, 285.0}, {Math.Round(corners(0).X, 3), Math.Round(corners(0).Y, 3), Math.Round(corners(1).X, 3), Math.Round(corners(1).Y, 3)})
        Dim centre = g.Device2WorldCoordinates(New PointF(200, 150))
        ' Pixel (200, 150) gives (200 - 20) / 3.6 = 50 across and 10 - (150 - 15) / 6.75 = -10
        ' down.
        Assert.Equal({50.0, -10.0}, {Math.Round(centre.X, 3), Math.Round(centre.Y, 3)})
    End Sub

    <Fact>
    Public Sub ClickOnAClickableLabelIsANotationClick_InTheGridAGridClickInChartUnits()
        Dim g = NewGrid()
        g.NotationText(0, 2) = "title"
        g.NotationVisibility(0, 2) = True
        Dim label = Pixels(Render(g), Function(c) c.B > 150 And c.G > 150 And c.R < 100)(0)
        Dim seen As New List(Of String)
        AddHandler g.NotationClick, Sub(s, e) seen.Add(String.Format("notation {0},{1}", e.Row, e.Col))
        AddHandler g.GridClick, Sub(s, e) seen.Add(String.Format("grid {0:F1},{1:F1}", e.ScaledPt.X, e.ScaledPt.Y))
        ' OnMouseClick is protected, so it is called through reflection to run the control's own
        ' click handling at the given pixel.
        Dim click = Sub(p As Point) GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                        Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        ' This first click comes before the title cell takes clicks and must raise nothing, which
        ' is why seen ends with exactly two entries.
        click(label)
        g.NotationClickEnabled(0, 2) = True
        click(label)
        ' The title row widens the top border: the point is found through the grid's own scaling.
        Dim inGrid = Point.Round(g.World2DeviceCoordinates(New PointF(50, -10)))
        click(inGrid)
        Dim at = g.Device2WorldCoordinates(inGrid)
        Assert.Equal({"notation 0,2", String.Format("grid {0:F1},{1:F1}", at.X, at.Y)}, seen)
        ' The grid click reports chart units, which round back to (50, -10) through the scaling.
        Assert.Equal({50.0, -10.0}, {Math.Round(at.X), Math.Round(at.Y)})
    End Sub
End Class
