''' <summary>
''' Keeps the state of ten numbered markers placed on traces in a cartesian grid and paints them
''' with GDI+. Each marker has a normal point and, in DELTA state, a second delta point, both stored
''' in world coordinates in an array indexed 0 to 9. The indexed properties read and write that
''' array, returning a default or dropping the write for an out-of-range index. PaintMkr is called
''' once per marker with a trace, a Graphics whose world transform maps grid units to the device,
''' and the grid definition. It checks visibility against the grid boundary, snaps both points onto
''' the nearest trace sample by X with IndexOfClosestX, works out the shape size and font, then
''' draws the chosen style and its label. At most one marker is active at a time, and the active
''' flag and the notation switch together choose between a number, an underlined font and an
''' asterisk.
''' </summary>
Public Class Markers

    ''' <summary>
    ''' Per-marker record. NormalMkr and DeltaMkr are world coordinates, and DeltaMkr only matters
    ''' in DELTA state. ActiveMarker keeps MrkActv set on at most one element. Because this is a
    ''' structure, the properties change array elements in place through m_mkrs(idx).Field.
    ''' </summary>
    Private Structure STRUC_MKR
        Public Color As System.Drawing.Color
        Public MkrState As MkrStates
        Public NormalMkr As PointF
        Public DeltaMkr As PointF
        Public MkrStyle As GPCartGrid.MkrStyles
        Public MkrSize As MkrSizes
        Public MrkActv As Boolean
        ''' <summary>
        ''' Starts both points at the same place so the delta offset is zero, and starts OFF so
        ''' nothing is painted. The style and size are the same values as DEFAULT_MKR_STYLE and
        ''' DEFAULT_MKR_SIZE.
        ''' </summary>
        Public Sub New(ByVal c As System.Drawing.Color, ByVal x As Single, ByVal y As Single)
            Color = c
            MkrState = MkrStates.OFF
            NormalMkr = New PointF(x, y)
            DeltaMkr = New PointF(x, y)
            MkrStyle = GPCartGrid.MkrStyles.SOLID_TRIANGLE
            MkrSize = MkrSizes.DYNAMIC
            MrkActv = False
        End Sub
    End Structure

    ''' <summary>
    ''' OFF markers are never painted because IsVisible returns False for them. NORMAL shows the
    ''' normal point only. DELTA shows both points, and both must be inside the grid for the marker
    ''' to be visible.
    ''' </summary>
    Public Enum MkrStates
        OFF
        NORMAL
        DELTA
    End Enum
    ''' <summary>
    ''' DYNAMIC sizes the marker at 2% of the grid's cartesian width and height. The other sizes
    ''' become fixed device-pixel squares of 6, 9, 12, 15 and 18 in PaintMkr, which converts them
    ''' back to world units.
    ''' </summary>
    Public Enum MkrSizes
        DYNAMIC
        VERY_SMALL
        SMALL
        MEDIUM
        LARGE
        VERY_LARGE
    End Enum


    'Public Declaration
    Public Const FIRST_MKR As Integer = 0
    ''' <summary>
    ''' Valid indices are FIRST_MKR to LAST_MKR inclusive. LAST_MKR must stay NUM_MKRS - 1, because
    ''' m_mkrs, DEFAULT_MARKER_COLORS and the loops in ActiveMarker and New all assume both bounds.
    ''' </summary>
    Public Const LAST_MKR As Integer = 9
    Public Const NUM_MKRS As Integer = 10
    Public Const DEFAULT_MKR_STYLE As GPCartGrid.MkrStyles = GPCartGrid.MkrStyles.SOLID_TRIANGLE
    Public Const DEFAULT_MKR_SIZE As MkrSizes = MkrSizes.DYNAMIC
    ''' <summary>
    ''' Holds one colour per marker, copied by index in New, so it needs at least NUM_MKRS entries.
    ''' Changing it after construction does not recolour existing markers.
    ''' </summary>
    Public DEFAULT_MARKER_COLORS() As Color = New Color() _
                           {Color.Red, Color.Blue, Color.Green, Color.Yellow, Color.White, Color.Gray, Color.Magenta, Color.Coral, Color.Chartreuse, Color.Chocolate}
    ''' <summary>
    ''' Fractions of the grid's cartesian height and width used for DYNAMIC markers. A grid 500
    ''' units wide and 200 tall gives a marker 10 units wide and 4 tall.
    ''' </summary>
    Public Const DEFAULT_REL_HEIGHT As Single = 0.02
    Public Const DEFAULT_REL_WIDTH As Single = 0.02

    'Private Declaration
    Private m_mkrs(NUM_MKRS - 1) As STRUC_MKR
    Private m_mkrSizeSet As Boolean = False
    Private m_mediumMkrSize As SizeF = New SizeF(0.0, 0.0)
    ''' <summary>
    ''' Colour of the brush used for marker numbers and asterisks, read through MkrNotationColor in
    ''' PaintMkr.
    ''' </summary>
    Private m_txtColor As System.Drawing.Color = System.Drawing.Color.White
    ''' <summary>
    ''' When True, visible markers are labelled with their 1-based number and the active one gets an
    ''' underlined font. When False, only the active marker is marked, with an asterisk.
    ''' </summary>
    Private m_mkrNotationOn As Boolean = True
    ''' <summary>
    ''' Bounds check shared by the indexed properties. IsVisible and PaintMkr index m_mkrs directly,
    ''' so a bad index passed to them raises an array index error instead.
    ''' </summary>
    Private Function ValidMkrIndex(ByVal idx As Integer) As Boolean
        Return (idx >= FIRST_MKR And idx <= LAST_MKR)
    End Function


    Public Property MkrNotationColor() As System.Drawing.Color
        Get
            Return m_txtColor
        End Get
        Set(value As Drawing.Color)
            m_txtColor = value
        End Set
    End Property
    Public Property MkrNotationOn() As Boolean
        Get
            Return m_mkrNotationOn
        End Get
        Set(value As Boolean)
            m_mkrNotationOn = value
        End Set
    End Property
    ''' <summary>
    ''' Default property, so markers(i) reads or writes the style of marker i. An invalid index
    ''' reads as SOLID_DIAMOND, and writes to it are dropped.
    ''' </summary>
    Default Public Property MkrStyle(idx As Integer) As GPCartGrid.MkrStyles
        Get
            If (ValidMkrIndex(idx)) Then
                Return m_mkrs(idx).MkrStyle
            Else
                Return GPCartGrid.MkrStyles.SOLID_DIAMOND
            End If
        End Get
        Set(ByVal value As GPCartGrid.MkrStyles)
            If (ValidMkrIndex(idx)) Then
                m_mkrs(idx).MkrStyle = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' An invalid index reads as DYNAMIC and ignores writes. The size chosen here sets both the
    ''' shape extent and the font size in PaintMkr.
    ''' </summary>
    Public Property MkrSize(idx As Integer) As MkrSizes
        Get
            If (ValidMkrIndex(idx)) Then
                Return m_mkrs(idx).MkrSize
            Else
                Return MkrSizes.DYNAMIC
            End If
        End Get
        Set(ByVal value As MkrSizes)
            If (ValidMkrIndex(idx)) Then
                m_mkrs(idx).MkrSize = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' An invalid index returns an empty Color structure.
    ''' </summary>
    Public Property MkrColor(idx As Integer) As Color
        Get
            If (ValidMkrIndex(idx)) Then
                Return m_mkrs(idx).Color
            Else
                Return New Color
            End If
        End Get
        Set(ByVal value As Color)
            If (ValidMkrIndex(idx)) Then
                m_mkrs(idx).Color = value
            End If
        End Set
    End Property
    Public Property MkrState(idx As Integer) As MkrStates
        Get
            If (ValidMkrIndex(idx)) Then
                Return m_mkrs(idx).MkrState
            Else
                Return MkrStates.OFF
            End If
        End Get
        Set(ByVal value As MkrStates)
            ' Only a real change of state does anything. Entering DELTA copies the normal point
            ' into the delta point, so a new delta marker starts on top of the normal one with a
            ' relative offset of (0,0).
            If (ValidMkrIndex(idx) AndAlso value <> m_mkrs(idx).MkrState) Then
                If (value = MkrStates.DELTA) Then
                    m_mkrs(idx).DeltaMkr = m_mkrs(idx).NormalMkr
                End If
                m_mkrs(idx).MkrState = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Normal point in world coordinates. PaintMkr overwrites it with the nearest trace sample on
    ''' every paint, so a value set here is later snapped to the trace.
    ''' </summary>
    Public Property MkrPos(idx As Integer) As PointF
        Get
            If (ValidMkrIndex(idx)) Then
                Return m_mkrs(idx).NormalMkr
            Else
                Return New PointF
            End If
        End Get
        Set(ByVal value As PointF)
            If (ValidMkrIndex(idx)) Then
                m_mkrs(idx).NormalMkr = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Delta point in absolute world coordinates. PaintMkr also snaps it to the trace, whatever the
    ''' marker's state.
    ''' </summary>
    Public Property DeltaAbsPos(ByVal idx As Integer) As PointF
        Get
            If (ValidMkrIndex(idx)) Then
                Return m_mkrs(idx).DeltaMkr
            Else
                Return New PointF
            End If
        End Get
        Set(ByVal value As PointF)
            If (ValidMkrIndex(idx)) Then
                m_mkrs(idx).DeltaMkr = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Delta point as an offset from the normal point. With normal (2,3) and delta (5,1), the
    ''' getter returns (3,-2); setting (3,-2) while normal is (2,3) stores delta (5,1). Moving the
    ''' normal point later leaves the stored delta point where it is.
    ''' </summary>
    Public Property DeltaRelPos(ByVal idx As Integer) As PointF
        Get
            If (ValidMkrIndex(idx)) Then
                Return New PointF(m_mkrs(idx).DeltaMkr.X - m_mkrs(idx).NormalMkr.X, _
                                  m_mkrs(idx).DeltaMkr.Y - m_mkrs(idx).NormalMkr.Y)
            Else
                Return New PointF
            End If
        End Get
        Set(ByVal value As PointF)
            If (ValidMkrIndex(idx)) Then
                m_mkrs(idx).DeltaMkr.X = m_mkrs(idx).NormalMkr.X + value.X
                m_mkrs(idx).DeltaMkr.Y = m_mkrs(idx).NormalMkr.Y + value.Y
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the lowest index whose active flag is set, or -1 if none. The setter
    ''' clears every flag before setting one, so at most one marker is active. Assigning -1, or any
    ''' out-of-range value, leaves no marker active.
    ''' </summary>
    Public Property ActiveMarker() As Integer
        Get
            For idx As Integer = FIRST_MKR To LAST_MKR
                If m_mkrs(idx).MrkActv = True Then
                    Return idx
                End If
            Next
            Return (-1)
        End Get
        Set(ByVal value As Integer)
            For idx As Integer = FIRST_MKR To LAST_MKR
                m_mkrs(idx).MrkActv = False
            Next
            If ValidMkrIndex(value) = True Then
                m_mkrs(value).MrkActv = True
            End If
        End Set
    End Property
    ''' <summary>
    ''' Tests the stored positions, before any snapping, against the bounds from GetGridBoundary: X
    ''' between left and right, Y between bottom and top. In DELTA state both points must pass.
    ''' </summary>
    Public Function IsVisible(ByVal idx As Integer, ByVal grid As GridDefinition) As Boolean
        Dim left As Single, bottom As Single, right As Single, top As Single
        Select Case m_mkrs(idx).MkrState
            Case MkrStates.OFF
                Return (False)
            Case MkrStates.NORMAL
                grid.GetGridBoundary(left, top, right, bottom)
                Return (Between(m_mkrs(idx).NormalMkr.X, left, right) And Between(m_mkrs(idx).NormalMkr.Y, bottom, top))
            Case MkrStates.DELTA
                grid.GetGridBoundary(left, top, right, bottom)
                Return (Between(m_mkrs(idx).NormalMkr.X, left, right) And Between(m_mkrs(idx).NormalMkr.Y, bottom, top) And
                        Between(m_mkrs(idx).DeltaMkr.X, left, right) And Between(m_mkrs(idx).DeltaMkr.Y, bottom, top))
        End Select
    End Function
    ''' <summary>
    ''' Binary search for the sample whose X is closest to x, which assumes trace points are sorted
    ''' by ascending X. The search narrows lb..ub to a gap of two or less, widens the window by one
    ''' sample on each side, then scans for the bracketing pair and returns its nearer end. Example:
    ''' with X = 0..9 and x = 6.4, the window narrows to 5..7, widens to 4..8, and the scan finds 6
    ''' &lt;= 6.4 &lt;= 7 and returns 6.
    ''' </summary>
    Public Shared Function IndexOfClosestX(ByVal x As Single, ByVal tr As Trace) As Integer
        Dim lb As Integer, ub As Integer, mid As Integer, l As Integer, r As Integer

        lb = 0
        ub = (tr.Length - 1)
        ' The / below is floating-point division, and assigning it to Integer rounds halves to
        ' even. For lb 5 and ub 9 that gives 5 + 2.5 = 7.5, so mid is 8. mid stays within lb..ub,
        ' so each pass only shrinks the range.
        Do
            ' Find Upperbound or lowerbound of the last 3 points in the trace
            mid = lb + (ub - lb + 1) / 2
            ' Strictly less than: Not counted
            '       Limit          <----------------
            '       Boundary       ---------->
            '
            ' Equal or Greater than: counted
            '       Limit          <================
            '       Boundary       ===============>
            '
            If (tr.Pt(mid).X) >= x Then
                ' Samples at or beyond x pull ub down and samples left of x push lb up. This keeps
                ' x between pt(lb).X and pt(ub).X unless x lies outside the whole trace.
                ub = mid
            Else
                lb = mid
            End If

        Loop While Math.Abs(ub - lb) > 2

        ' Makes sure lb is no greater than ub for the widening and scan that follow.
        If (ub < lb) Then  ' Swap
            l = ub
            ub = lb
            lb = l
        End If

        ' Widens the window by one sample on each side, clamped to the array. The narrowed bounds
        ' need not bracket x when x lies beyond the last probed sample.
        If (lb > 0) Then
            lb -= 1
        End If
        If (ub < tr.Length - 1) Then
            ub += 1
        End If

        ' After widening, lb equals ub only for a one-sample trace.
        If Math.Abs(ub - lb) = 0 Then
            Return (ub)
        Else
            ' An x at or beyond either end of the window clamps to that end. This also covers an x
            ' before the first sample or after the last.
            If x <= tr.Pt(lb).X Then
                Return (lb)
            ElseIf x >= tr.Pt(ub).X Then
                Return (ub)
            End If
            ' Returns the nearer member of the pair that brackets x. An exact tie goes to the
            ' higher index: with a pair at X 6 and 7, x = 6.5 returns the sample at 7.
            For i As Integer = lb To ub - 1
                If x >= tr.Pt(i).X And x <= tr.Pt(i + 1).X Then
                    If (Math.Abs(x - tr.Pt(i).X) < Math.Abs(x - tr.Pt(i + 1).X)) Then
                        Return (i)
                    Else
                        Return (i + 1)
                    End If
                End If
            Next i
            ' For X sorted ascending, some pair always brackets x once the end checks have passed,
            ' so this line is reached only for unsorted data.
            Return (ub)
        End If
    End Function
    ''' <summary>
    ''' Runs the same search as IndexOfClosestX, but first drops trailing samples whose X is past
    ''' the grid's right edge, then picks among two or three candidates by midpoints instead of
    ''' scanning. The left edge is not used. Example: with X = 0,10,20,30,40, right edge 25 and x =
    ''' 14, ub trims from 4 to 2 and the search ends with lb 0 and ub 2. x is past the middle sample
    ''' at 10 and below the midpoint 15 of 10 and 20, so the result is 1.
    ''' </summary>
    Public Shared Function IndexOfClosest_Modified(ByVal x As Single, ByVal tr As Trace, ByVal grid As GridDefinition) As Integer
        Dim lb As Integer, ub As Integer, mid As Integer
        Dim left As Single, bottom As Single, right As Single, top As Single

        grid.GetGridBoundary(left, top, right, bottom)

        lb = 0
        ub = (tr.Length - 1)
        ' Find upper bound
        If tr.Pt(ub).X > right Then
            ' Walks ub left while samples are past the right edge. It stops at index 0, so a trace
            ' lying wholly past the edge still leaves one candidate.
            Do While tr.Pt(ub).X > right
                ub -= 1
                If ub = 0 Then
                    Exit Do
                End If
            Loop
            If ub < 0 Then
                ub = 0
            End If
        End If
        Do
            mid = lb + (ub - lb + 1) / 2
            If (tr.Pt(mid).X) >= x Then
                ub = mid
            Else
                lb = mid
            End If
        Loop While Math.Abs(ub - lb) > 2

        ' The loop leaves a gap of 0, 1 or 2, so exactly one branch returns. With a gap of 2, an x
        ' left of the middle sample is compared with the lb/middle midpoint, and any other x with
        ' the middle/ub midpoint. In every branch, an x exactly on a midpoint goes to the higher
        ' index.
        If ub - lb = 2 Then
            Dim index = ub - 1
            If x < tr.Pt(index).X Then
                If x < (tr.Pt(lb).X + tr.Pt(index).X) / 2.0 Then
                    Return (lb)
                Else
                    Return (index)
                End If
            Else
                If x < (tr.Pt(index).X + tr.Pt(ub).X) / 2.0 Then
                    Return (index)
                Else
                    Return (ub)
                End If
            End If
        ElseIf Math.Abs(ub - lb) = 1 Then
            If x < (tr.Pt(ub).X + tr.Pt(lb).X) / 2 Then
                Return lb
            Else
                Return ub
            End If
        ElseIf Math.Abs(ub - lb) = 0 Then
            Return ub
        End If
    End Function

    ''' <summary>
    ''' Draws the 1-based marker number next to the normal point. The anchor is half a marker width
    ''' left of the point and YUnitsTall marker heights along +Y, in world units. The anchor is
    ''' converted to device pixels and the world transform is reset, so the text uses the font's
    ''' pixel size without the grid's scaling. The anchor is then raised by the text height so the
    ''' text ends at it, and the saved transform is restored.
    ''' </summary>
    Private Sub DrawNormalMarkerNotation(ByVal mkrIdx As Integer, _
                               ByVal g As System.Drawing.Graphics, _
                               ByVal fnt As System.Drawing.Font, _
                               ByVal br As System.Drawing.Brush, _
                               ByVal xUnit As Single, _
                               ByVal yUnit As Single, _
                               ByVal YUnitsTall As Single)
        ' Cloned so the caller's world transform can be put back after ResetTransform.
        Dim mtx As System.Drawing.Drawing2D.Matrix = g.Transform.Clone()
        Dim pt(0) As PointF
        ' Translate origin to marker
        pt(0).X = MkrPos(mkrIdx).X - xUnit * 0.5
        pt(0).Y = MkrPos(mkrIdx).Y + (YUnitsTall) * (yUnit)
        ' The destination space comes first, so this maps the world anchor into device pixels.
        g.TransformPoints(Drawing2D.CoordinateSpace.Device, Drawing2D.CoordinateSpace.World, pt)

        ' Set notation in center of cartesian grid
        g.ResetTransform()
        ' Set notation over marker
        pt(0).Y -= g.MeasureString((mkrIdx + 1).ToString(), fnt).ToPointF().Y
        g.DrawString((mkrIdx + 1).ToString(), fnt, br, pt(0))
        ' The world transform must be restored here, because PaintMkr keeps drawing shapes in
        ' world units after this returns.
        g.Transform = mtx.Clone()
        mtx.Dispose()
    End Sub
    ''' <summary>
    ''' Uses the same placement as DrawNormalMarkerNotation but draws an asterisk, for the active
    ''' marker when numbers are off. Callers pass a smaller YUnitsTall than for the number: 1.0 for
    ''' diamonds and 0.5 for triangles.
    ''' </summary>
    Private Sub DrawAsterisk(ByVal mkrIdx As Integer, _
                               ByVal g As System.Drawing.Graphics, _
                               ByVal fnt As System.Drawing.Font, _
                                      ByVal br As System.Drawing.Brush, _
                                      ByVal xUnit As Single, _
                               ByVal yUnit As Single, _
                                      ByVal YUnitsTall As Single)
        Dim mtx As System.Drawing.Drawing2D.Matrix = g.Transform.Clone()
        Dim pt(0) As PointF
        ' Translate origin to marker
        pt(0).X = MkrPos(mkrIdx).X - xUnit * 0.5
        pt(0).Y = MkrPos(mkrIdx).Y + (YUnitsTall) * (yUnit)
        g.TransformPoints(Drawing2D.CoordinateSpace.Device, Drawing2D.CoordinateSpace.World, pt)
        ' Set notation in center of cartesian grid
        g.ResetTransform()
        ' Set notation over marker
        pt(0).Y -= g.MeasureString("*", fnt).ToPointF().Y
        g.DrawString("*", fnt, br, pt(0))
        g.Transform = mtx.Clone()
        mtx.Dispose()
    End Sub

    ''' <summary>
    ''' Labels the delta point. The anchor goes YUnitsTall marker heights along -Y, the side the
    ''' delta shapes are drawn on. The text is not shifted by its height, so its top-left corner
    ''' sits at the anchor, whereas the normal label is raised by its own height.
    ''' </summary>
    Private Sub DrawDeltaMarkerNotation(ByVal mkrIdx As Integer, _
                                        ByVal g As System.Drawing.Graphics, _
                                        ByVal fnt As System.Drawing.Font, _
                                        ByVal br As System.Drawing.Brush, _
                                        ByVal xUnit As Single, _
                                        ByVal yUnit As Single, _
                                        ByVal YUnitsTall As Single)
        Dim mtx As System.Drawing.Drawing2D.Matrix = g.Transform.Clone()
        Dim pt(0) As PointF
        pt(0).X = DeltaAbsPos(mkrIdx).X - xUnit * 0.5
        pt(0).Y = DeltaAbsPos(mkrIdx).Y - (YUnitsTall) * (yUnit)
        g.TransformPoints(Drawing2D.CoordinateSpace.Device, Drawing2D.CoordinateSpace.World, pt)
        g.ResetTransform()
        g.DrawString((mkrIdx + 1).ToString(), fnt, br, pt(0))
        g.Transform = mtx.Clone()
        mtx.Dispose()
    End Sub
    ''' <summary>
    ''' Asterisk version of DrawDeltaMarkerNotation, for the active marker when numbers are off.
    ''' </summary>
    Private Sub DrawDeltaAsterisk(ByVal mkrIdx As Integer, _
                                        ByVal g As System.Drawing.Graphics, _
                                        ByVal fnt As System.Drawing.Font, _
                                        ByVal br As System.Drawing.Brush, _
                                        ByVal xUnit As Single, _
                                       ByVal yUnit As Single, _
                                        ByVal YUnitsTall As Single)
        Dim mtx As System.Drawing.Drawing2D.Matrix = g.Transform.Clone()
        Dim pt(0) As PointF
        pt(0).X = DeltaAbsPos(mkrIdx).X - xUnit * 0.5
        pt(0).Y = DeltaAbsPos(mkrIdx).Y - (YUnitsTall) * (yUnit)
        g.TransformPoints(Drawing2D.CoordinateSpace.Device, Drawing2D.CoordinateSpace.World, pt)
        g.ResetTransform()
        g.DrawString("*", fnt, br, pt(0))
        g.Transform = mtx.Clone()
        mtx.Dispose()
    End Sub


    ''' <summary>
    ''' Paints one marker against a trace. Nothing is drawn for a trace of NUM_MKRS samples or
    ''' fewer, or for a marker that IsVisible rejects. Otherwise both stored points are snapped to
    ''' the nearest sample, the size case gives the extent in world units and the font, and the
    ''' style case draws the normal shape on the +Y side of its point. In DELTA state it also draws
    ''' a mirrored shape on the -Y side of the delta point, then the number or asterisk.
    ''' </summary>
    Public Sub PaintMkr(ByVal mkrIdx As Integer, ByVal tr As Trace, ByVal g As System.Drawing.Graphics, ByVal grid As GridDefinition)
        Dim defaultFontSize As Single, absIdx As Integer, deltaIdx As Integer
        If (tr.Length <= NUM_MKRS) Then
            Exit Sub
        End If
        ' The base font size has a floor of 6 points before the per-size offsets below, so
        ' VERY_SMALL text can still be as small as 2 points.
        defaultFontSize = Math.Max(GridFontSize, 6.0)
        ' Visibility is judged on the positions before the snapping that follows.
        If (IsVisible(mkrIdx, grid) = False) Then
            Exit Sub
        End If
        absIdx = -1
        deltaIdx = -1
        ' The snapped sample is written back through the properties, so the stored marker follows
        ' the trace across calls. The delta point is snapped whatever the state.
        absIdx = IndexOfClosestX(MkrPos(mkrIdx).X, tr)
        ' The marker takes the sample's X and Y, so it sits on the trace instead of at the
        ' requested Y.
        MkrPos(mkrIdx) = tr.Pt(absIdx)
        deltaIdx = IndexOfClosestX(DeltaAbsPos(mkrIdx).X, tr)
        DeltaAbsPos(mkrIdx) = tr.Pt(deltaIdx)

        Dim pt(1) As PointF
        ' Each size case below replaces this font. This value is kept only when the size is not
        ' one of the enum members.
        Dim fnt As Font : fnt = New Font(GridFontName, defaultFontSize, FontStyle.Underline)
        ' Marker Variables
        Dim mkrSizeY As Single, mkrSizeX As Single

        ' pt(0) is the device origin, and each fixed size case sets pt(1) to an n-by-n pixel
        ' offset. Transforming both to world units and taking the absolute differences gives how
        ' many world units n pixels span on each axis, whatever the sign of the axis scale.
        pt(0).X = 0.0 : pt(0).Y = 0.0
        Select Case (MkrSize(mkrIdx))
            ' The extent is 2% of the grid's cartesian width and height, so it follows the axis
            ' ranges. An active marker with numbers on gets the base font underlined; any other
            ' marker gets a regular font 2 points smaller.
            Case MkrSizes.DYNAMIC
                '*** Calculate a marker size so that markers are always the same size ***'
                mkrSizeX = (grid.GetCartGridWidth()) * DEFAULT_REL_WIDTH
                mkrSizeY = (grid.GetCartGridHeight()) * DEFAULT_REL_HEIGHT
                If (m_mkrs(mkrIdx).MrkActv And m_mkrNotationOn) Then
                    fnt = New Font(GridFontName, defaultFontSize, FontStyle.Underline)
                Else
                    fnt = New Font(GridFontName, defaultFontSize - 2.0F, FontStyle.Regular)
                End If
            Case MkrSizes.VERY_SMALL
                pt(1).X = 6 : pt(1).Y = 6
                ' Here World is the destination, the reverse of the notation helpers, so device
                ' pixels are converted to world units.
                g.TransformPoints(Drawing2D.CoordinateSpace.World, Drawing2D.CoordinateSpace.Device, pt)
                mkrSizeX = Math.Abs(pt(1).X - pt(0).X)
                mkrSizeY = Math.Abs(pt(1).Y - pt(0).Y)
                If (m_mkrs(mkrIdx).MrkActv And m_mkrNotationOn) Then
                    fnt = New Font(GridFontName, defaultFontSize - 2.0F, FontStyle.Underline)
                Else
                    fnt = New Font(GridFontName, defaultFontSize - 4.0F, FontStyle.Regular)
                End If

            ' SMALL and MEDIUM use the same fonts as DYNAMIC and differ only in pixel extent.
            Case MkrSizes.SMALL
                pt(1).X = 9 : pt(1).Y = 9
                g.TransformPoints(Drawing2D.CoordinateSpace.World, Drawing2D.CoordinateSpace.Device, pt)
                mkrSizeX = Math.Abs(pt(1).X - pt(0).X)
                mkrSizeY = Math.Abs(pt(1).Y - pt(0).Y)
                If (m_mkrs(mkrIdx).MrkActv And m_mkrNotationOn) Then
                    fnt = New Font(GridFontName, defaultFontSize, FontStyle.Underline)
                Else
                    fnt = New Font(GridFontName, defaultFontSize - 2.0F, FontStyle.Regular)
                End If
            Case MkrSizes.MEDIUM
                pt(1).X = 12 : pt(1).Y = 12
                g.TransformPoints(Drawing2D.CoordinateSpace.World, Drawing2D.CoordinateSpace.Device, pt)
                mkrSizeX = Math.Abs(pt(1).X - pt(0).X)
                mkrSizeY = Math.Abs(pt(1).Y - pt(0).Y)
                If (m_mkrs(mkrIdx).MrkActv And m_mkrNotationOn) Then
                    fnt = New Font(GridFontName, defaultFontSize, FontStyle.Underline)
                Else
                    fnt = New Font(GridFontName, defaultFontSize - 2.0F, FontStyle.Regular)
                End If
            ' Example: with a base font of 8, an active LARGE marker with numbers on uses 12-point
            ' underlined text, and any other LARGE marker uses 10-point regular text.
            Case MkrSizes.LARGE
                pt(1).X = 15 : pt(1).Y = 15
                g.TransformPoints(Drawing2D.CoordinateSpace.World, Drawing2D.CoordinateSpace.Device, pt)
                mkrSizeX = Math.Abs(pt(1).X - pt(0).X)
                mkrSizeY = Math.Abs(pt(1).Y - pt(0).Y)
                If (m_mkrs(mkrIdx).MrkActv And m_mkrNotationOn) Then
                    fnt = New Font(GridFontName, defaultFontSize + 4.0F, FontStyle.Underline)
                Else
                    fnt = New Font(GridFontName, defaultFontSize + 2.0F, FontStyle.Regular)
                End If
            Case MkrSizes.VERY_LARGE
                pt(1).X = 18 : pt(1).Y = 18
                g.TransformPoints(Drawing2D.CoordinateSpace.World, Drawing2D.CoordinateSpace.Device, pt)
                mkrSizeX = Math.Abs(pt(1).X - pt(0).X)
                mkrSizeY = Math.Abs(pt(1).Y - pt(0).Y)
                If (m_mkrs(mkrIdx).MrkActv And m_mkrNotationOn) Then
                    fnt = New Font(GridFontName, defaultFontSize + 6.0F, FontStyle.Underline)
                Else
                    fnt = New Font(GridFontName, defaultFontSize + 4.0F, FontStyle.Regular)
                End If
        End Select
        ' A width of 0 gives GDI+'s one-pixel line whatever the world scaling. It is used for the
        ' open shapes, the tees and the stems.
        Dim pen As New System.Drawing.Pen(MkrColor(mkrIdx), 0.0) ' Set thinnest line
        Dim mkrBrush As New System.Drawing.SolidBrush(MkrColor(mkrIdx))
        Dim notationBrush As New System.Drawing.SolidBrush(MkrNotationColor)

        Select Case (m_mkrs(mkrIdx).MkrStyle)

            ' Diamond with its tip on the point, its sides at one marker height and its far tip at
            ' two, so it lies wholly on the +Y side. With mkrSizeX 4 and mkrSizeY 2 at (10,5), the
            ' corners are (10,5), (8,7), (10,9) and (12,7).
            Case GPCartGrid.MkrStyles.SOLID_DIAMOND

                Dim mkr(3) As PointF
                ' Normal marker
                '**********************************************************************************'
                mkr(0).X = MkrPos(mkrIdx).X : mkr(0).Y = MkrPos(mkrIdx).Y
                mkr(1).X = MkrPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = MkrPos(mkrIdx).Y + mkrSizeY
                mkr(2).X = MkrPos(mkrIdx).X : mkr(2).Y = MkrPos(mkrIdx).Y + 2 * mkrSizeY
                mkr(3).X = MkrPos(mkrIdx).X + mkrSizeX / 2 : mkr(3).Y = MkrPos(mkrIdx).Y + mkrSizeY

                g.FillPolygon(mkrBrush, mkr)
                ' The normal point is numbered only in NORMAL state; in DELTA state only the delta
                ' point is labelled.
                If (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrNotationOn) Then
                    DrawNormalMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 2.0)
                ElseIf (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                    DrawAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                End If
                ' Delta marker
                '**********************************************************************************'
                If (m_mkrs(mkrIdx).MkrState = MkrStates.DELTA) Then
                    ' The delta diamond mirrors the normal one into -Y, so the two markers point
                    ' at their samples from opposite sides.
                    mkr(0).X = DeltaAbsPos(mkrIdx).X : mkr(0).Y = DeltaAbsPos(mkrIdx).Y
                    mkr(1).X = DeltaAbsPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    mkr(2).X = DeltaAbsPos(mkrIdx).X : mkr(2).Y = DeltaAbsPos(mkrIdx).Y - 2 * mkrSizeY
                    mkr(3).X = DeltaAbsPos(mkrIdx).X + mkrSizeX / 2 : mkr(3).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    g.FillPolygon(mkrBrush, mkr)
                    ' In DELTA state the delta number is drawn whenever numbers are on, whether or
                    ' not the marker is active. The asterisk is drawn only for the active marker.
                    If (m_mkrNotationOn = True) Then
                        ' Draw index of marker
                        DrawDeltaMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 2.0)
                    ElseIf (m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                        DrawDeltaAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 2.0)
                    End If
                End If

            ' Same geometry and labels as SOLID_DIAMOND, outlined with the one-pixel pen instead
            ' of filled.
            Case GPCartGrid.MkrStyles.OPEN_DIAMOND

                Dim mkr(3) As PointF
                ' Draw normal marker
                '**********************************************************************************'
                mkr(0).X = MkrPos(mkrIdx).X : mkr(0).Y = MkrPos(mkrIdx).Y
                mkr(1).X = MkrPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = MkrPos(mkrIdx).Y + mkrSizeY
                mkr(2).X = MkrPos(mkrIdx).X : mkr(2).Y = MkrPos(mkrIdx).Y + 2 * mkrSizeY
                mkr(3).X = MkrPos(mkrIdx).X + mkrSizeX / 2 : mkr(3).Y = MkrPos(mkrIdx).Y + mkrSizeY

                g.DrawPolygon(pen, mkr)
                If (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrNotationOn) Then
                    DrawNormalMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 2.0)
                ElseIf (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                    DrawAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                End If

                ' Draw delta marker
                '**********************************************************************************'
                If (m_mkrs(mkrIdx).MkrState = MkrStates.DELTA) Then
                    mkr(0).X = DeltaAbsPos(mkrIdx).X : mkr(0).Y = DeltaAbsPos(mkrIdx).Y
                    mkr(1).X = DeltaAbsPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    mkr(2).X = DeltaAbsPos(mkrIdx).X : mkr(2).Y = DeltaAbsPos(mkrIdx).Y - 2 * mkrSizeY
                    mkr(3).X = DeltaAbsPos(mkrIdx).X + mkrSizeX / 2 : mkr(3).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    g.DrawPolygon(pen, mkr)
                    If (m_mkrNotationOn = True) Then
                        ' Draw index of marker
                        DrawDeltaMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 2.0)
                    ElseIf (m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                        DrawDeltaAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 2.0)
                    End If
                End If
            ' Triangle with its apex on the point and its base one marker height along +Y. Labels
            ' are anchored at one marker height, and the asterisk at half, because the shape is
            ' half as tall as a diamond.
            Case GPCartGrid.MkrStyles.SOLID_TRIANGLE

                Dim mkr(2) As PointF
                ' Draw normal marker
                '**********************************************************************************'
                mkr(0).X = MkrPos(mkrIdx).X : mkr(0).Y = MkrPos(mkrIdx).Y
                mkr(1).X = MkrPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = MkrPos(mkrIdx).Y + mkrSizeY
                mkr(2).X = MkrPos(mkrIdx).X + mkrSizeX / 2 : mkr(2).Y = MkrPos(mkrIdx).Y + mkrSizeY

                g.FillPolygon(mkrBrush, mkr)
                If (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And MkrNotationOn) Then
                    DrawNormalMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                ElseIf (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                    DrawAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 0.5)
                End If

                ' Draw delta marker
                '**********************************************************************************'
                If (m_mkrs(mkrIdx).MkrState = MkrStates.DELTA) Then
                    ' The delta triangle is mirrored into -Y, with its apex on the delta sample.
                    mkr(0).X = DeltaAbsPos(mkrIdx).X : mkr(0).Y = DeltaAbsPos(mkrIdx).Y
                    mkr(1).X = DeltaAbsPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    mkr(2).X = DeltaAbsPos(mkrIdx).X + mkrSizeX / 2 : mkr(2).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    g.FillPolygon(mkrBrush, mkr)
                    If (MkrNotationOn = True) Then
                        DrawDeltaMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                    ElseIf (m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                        DrawDeltaAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                    End If
                End If

            ' Same geometry and labels as SOLID_TRIANGLE, outlined with the one-pixel pen.
            Case GPCartGrid.MkrStyles.OPEN_TRIANGLE

                Dim mkr(2) As PointF
                ' Draw normal marker
                '**********************************************************************************'
                mkr(0).X = MkrPos(mkrIdx).X : mkr(0).Y = MkrPos(mkrIdx).Y
                mkr(1).X = MkrPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = MkrPos(mkrIdx).Y + mkrSizeY
                mkr(2).X = MkrPos(mkrIdx).X + mkrSizeX / 2 : mkr(2).Y = MkrPos(mkrIdx).Y + mkrSizeY
                g.DrawPolygon(pen, mkr)
                If (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrNotationOn) Then
                    DrawNormalMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                ElseIf (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                    DrawAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 0.5)
                End If

                ' Draw delta marker
                '**********************************************************************************'

                If (m_mkrs(mkrIdx).MkrState = MkrStates.DELTA) Then
                    mkr(0).X = DeltaAbsPos(mkrIdx).X : mkr(0).Y = DeltaAbsPos(mkrIdx).Y
                    mkr(1).X = DeltaAbsPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    mkr(2).X = DeltaAbsPos(mkrIdx).X + mkrSizeX / 2 : mkr(2).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    g.DrawPolygon(pen, mkr)
                    If (m_mkrNotationOn = True) Then
                        DrawDeltaMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                    ElseIf (m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                        DrawDeltaAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                    End If
                End If

            ' A stem from the point to one marker height, with a crossbar one marker width wide
            ' across its end.
            Case GPCartGrid.MkrStyles.TEE

                Dim pathMkr(3) As PointF
                pathMkr(0) = New PointF(MkrPos(mkrIdx).X, MkrPos(mkrIdx).Y)
                pathMkr(1) = New PointF(MkrPos(mkrIdx).X, MkrPos(mkrIdx).Y + mkrSizeY)
                pathMkr(2) = New PointF(MkrPos(mkrIdx).X - mkrSizeX / 2, MkrPos(mkrIdx).Y + mkrSizeY)
                pathMkr(3) = New PointF(MkrPos(mkrIdx).X + mkrSizeX / 2, MkrPos(mkrIdx).Y + mkrSizeY)

                Dim mkrPath As New System.Drawing.Drawing2D.GraphicsPath
                ' Both AddLine calls go into one figure, so GraphicsPath joins the stem's end to
                ' the crossbar's left end. That join lies along the crossbar, so the shape still
                ' draws as a T.
                mkrPath.StartFigure()
                mkrPath.AddLine(pathMkr(0), pathMkr(1))
                mkrPath.AddLine(pathMkr(2), pathMkr(3))

                ' Draw delta marker
                '**********************************************************************************'
                If (m_mkrs(mkrIdx).MkrState = MkrStates.DELTA) Then
                    ' A new figure stops the delta tee from being joined to the normal one.
                    mkrPath.StartFigure()
                    pathMkr(0) = New PointF(DeltaAbsPos(mkrIdx).X, DeltaAbsPos(mkrIdx).Y)
                    pathMkr(1) = New PointF(DeltaAbsPos(mkrIdx).X, DeltaAbsPos(mkrIdx).Y - mkrSizeY)
                    pathMkr(2) = New PointF(DeltaAbsPos(mkrIdx).X - mkrSizeX / 2, DeltaAbsPos(mkrIdx).Y - mkrSizeY)
                    pathMkr(3) = New PointF(DeltaAbsPos(mkrIdx).X + mkrSizeX / 2, DeltaAbsPos(mkrIdx).Y - mkrSizeY)
                    mkrPath.StartFigure()
                    mkrPath.AddLine(pathMkr(0), pathMkr(1))
                    mkrPath.AddLine(pathMkr(2), pathMkr(3))
                End If
                ' Both tees are stroked in one call with the one-pixel pen.
                g.DrawPath(pen, mkrPath)

                ' Draw notation
                '**********************************************************************************'
                If (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrNotationOn) Then
                    DrawNormalMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                ElseIf (m_mkrNotationOn And m_mkrNotationOn) Then
                    ' OFF markers have already returned, and NORMAL with numbers on is caught
                    ' above. So this branch runs for DELTA markers with numbers on, and labels the
                    ' delta point.
                    DrawDeltaMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                ElseIf (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                    DrawAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                ElseIf (m_mkrs(mkrIdx).MkrState = MkrStates.DELTA And m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                    DrawDeltaAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                End If

            ' A filled triangle between half and one marker height that widens away from the
            ' point. A stem runs from the point to 0.66 of the height, reaching into the triangle.
            Case GPCartGrid.MkrStyles.BOLD_TEE
                Dim mkr(2) As PointF
                ' Draw normal marker
                '**********************************************************************************'
                mkr(0).X = MkrPos(mkrIdx).X : mkr(0).Y = MkrPos(mkrIdx).Y + mkrSizeY / 2
                mkr(1).X = MkrPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = MkrPos(mkrIdx).Y + mkrSizeY
                mkr(2).X = MkrPos(mkrIdx).X + mkrSizeX / 2 : mkr(2).Y = MkrPos(mkrIdx).Y + mkrSizeY
                g.FillPolygon(mkrBrush, mkr)
                ' The stem is a pen line, not part of the polygon, so it stays one pixel wide.
                g.DrawLine(pen, MkrPos(mkrIdx).X, MkrPos(mkrIdx).Y, MkrPos(mkrIdx).X, MkrPos(mkrIdx).Y + mkrSizeY * 0.66F)

                ' Draw Normal Notation
                '**********************************************************************************'
                If (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And MkrNotationOn = True) Then
                    ' Draw index of marker
                    DrawNormalMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                ElseIf (m_mkrs(mkrIdx).MkrState = MkrStates.NORMAL And m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                    DrawAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                End If
                ' Draw delta marker
                '**********************************************************************************'
                If (m_mkrs(mkrIdx).MkrState = MkrStates.DELTA) Then
                    ' The delta version is mirrored into -Y, with the stem starting on the delta
                    ' sample.
                    mkr(0).X = DeltaAbsPos(mkrIdx).X : mkr(0).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY / 2
                    mkr(1).X = DeltaAbsPos(mkrIdx).X - mkrSizeX / 2 : mkr(1).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    mkr(2).X = DeltaAbsPos(mkrIdx).X + mkrSizeX / 2 : mkr(2).Y = DeltaAbsPos(mkrIdx).Y - mkrSizeY
                    g.FillPolygon(mkrBrush, mkr)
                    g.DrawLine(pen, DeltaAbsPos(mkrIdx).X, DeltaAbsPos(mkrIdx).Y, DeltaAbsPos(mkrIdx).X, DeltaAbsPos(mkrIdx).Y - mkrSizeY * 0.66F)

                    ' Draw Delta Notation
                    '**********************************************************************************'
                    If (MkrNotationOn = True) Then
                        ' Draw index of marker
                        DrawDeltaMarkerNotation(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                    ElseIf (m_mkrs(mkrIdx).MrkActv And (Not m_mkrNotationOn)) Then
                        DrawDeltaAsterisk(mkrIdx, g, fnt, notationBrush, mkrSizeX, mkrSizeY, 1.0)
                    End If
                End If


        End Select

        ' Dispose objects that were created
        fnt.Dispose()
        ' The pen and both brushes are created on each call, so each paint releases them before
        ' returning.
        pen.Dispose()
        mkrBrush.Dispose()
        notationBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Gives marker i the i-th default colour and places every marker at the world origin, OFF and
    ''' inactive. The positions take meaning once a caller sets them and PaintMkr snaps them to a
    ''' trace.
    ''' </summary>
    Public Sub New()
        For i As Integer = 0 To NUM_MKRS - 1
            m_mkrs(i) = New STRUC_MKR(DEFAULT_MARKER_COLORS(i), 0, 0)
        Next
    End Sub
End Class
