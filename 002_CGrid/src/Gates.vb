''' <summary>
''' Keeps five vertical gates and paints them over a grid; each gate is a pair of X positions
''' (SideA, SideB) with a color, an on/off state, a line style and an active flag. Callers set and
''' read each gate through index-checked properties; writes with an out-of-range index are ignored,
''' and most getters return a fallback value instead. At most one gate is active at a time, because
''' ActiveGate and ActivateGate clear all the others first. PaintGate is the drawing entry point: it
''' checks visibility, snaps both sides onto trace X values, picks a font, then calls DrawGate,
''' which calls DrawGateNotation.
''' </summary>
Public Class Gates
    Inherits Object

#Region "Constants, Enumerated Data types and type structures"
    Public Const FIRST_GATE As Int32 = 0
    Public Const LAST_GATE As Int32 = 4
    ''' <summary>
    ''' Evaluates to 5. This count sizes m_gates, and each gate index also selects an entry in
    ''' DEFAULT_GATE_COLORS and m_gateNotStr, so those arrays need at least this many items.
    ''' </summary>
    Public Const NUM_GATES As Int32 = (LAST_GATE - FIRST_GATE) + 1

    ''' <summary>
    ''' The constructor indexes this by gate number, so gate 0 starts red, gate 1 starts blue, and
    ''' so on.
    ''' </summary>
    Public DEFAULT_GATE_COLORS() As Color = {Color.Red, Color.Blue, Color.Green, Color.Yellow, Color.White}

    Public Const DEFAULT_GATE_STYLE As GPCartGrid.GateStyles = GPCartGrid.GateStyles.SOLID_LINE
    Public Const DEFAULT_GATE_SIZE As GATE_NOTATION_SIZE = GATE_NOTATION_SIZE.LARGE

    Public Const FONT_NAME As String = "Arial"

    ''' <summary>
    ''' One gate's data. SideA and SideB are X positions in the grid's world coordinates, the same
    ''' space as trace points and the grid boundary.
    ''' </summary>
    Private Structure STRUC_GATE
        Dim Color As Color
        Dim GateState As GATE_STATES
        Dim GateActv As Boolean
        Dim ActiveSide As GPCartGrid.GateSide
        Dim SideA As Single
        Dim SideB As Single
        Dim GateStyle As GPCartGrid.GateStyles
        Dim GateSize As GATE_NOTATION_SIZE

        ''' <summary>
        ''' Starts a gate switched off, inactive, with no active side, a solid line and dynamic
        ''' notation size; only the color and the two X positions come from the caller.
        ''' </summary>
        Sub New(c As Color, x1 As Single, x2 As Single)
            Color = c
            GateState = GATE_STATES.GATE_OFF
            SideA = x1
            SideB = x2
            GateStyle = GPCartGrid.GateStyles.SOLID_LINE
            GateActv = False
            ActiveSide = GPCartGrid.GateSide.NONE
            GateSize = GATE_NOTATION_SIZE.DYNAMIC
        End Sub
    End Structure

    Public Enum GATE_NOTATION_SIZE As Int32
        DYNAMIC = 0
        VERY_SMALL = 1
        SMALL = 2
        MEDIUM = 3
        LARGE = 4
        VERY_LARGE = 5
    End Enum

    Public Enum GATE_STATES As Int32
        GATE_OFF = 0
        GATE_ON = 1
    End Enum
#End Region

#Region "Gate Array Structure and Indexing Methods"
    ''' <summary>
    ''' Fixed-size array of value-type structures, indexed FIRST_GATE to LAST_GATE; every accessor
    ''' below writes into the array element in place.
    ''' </summary>
    Private m_gates(NUM_GATES - 1) As STRUC_GATE
    ' color, visibility state, locations on X, style 

    ' function to check whether of not the index is valid
    Private Function ValidGateIndex(idx As Int32) As Boolean
        ' Every per-index accessor calls this first, so an index outside 0..4 never reaches the
        ' array.
        Return ((idx >= FIRST_GATE) And (idx <= LAST_GATE))
    End Function

#Region "Gate Notation Parameter Property Definitions"
    Private m_txtColor As Color = Color.White
    Public Property GateNotationColor() As Color
        Get
            Return m_txtColor
        End Get
        Set(value As Color)
            m_txtColor = value
        End Set
    End Property

    Private m_gateNotationOn As Boolean = True
    Public Property GateNotationOn() As Boolean
        Get
            Return m_gateNotationOn
        End Get
        Set(value As Boolean)
            m_gateNotationOn = value
        End Set
    End Property

    ''' <summary>
    ''' Shared by all gates; PaintGate turns it into a font size offset. The constructor replaces
    ''' this initial value with LARGE.
    ''' </summary>
    Private m_notationSize As GATE_NOTATION_SIZE = GATE_NOTATION_SIZE.DYNAMIC
    Public Property GateNotationSize() As GATE_NOTATION_SIZE
        Get
            Return m_notationSize
        End Get
        Set(value As GATE_NOTATION_SIZE)
            m_notationSize = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Default property, so an instance can be indexed directly, as in gates(2), to get or set
    ''' which side of that gate is active.
    ''' </summary>
    Default Public Property ActiveSide(idx As Int32) As GPCartGrid.GateSide
        Get
            If (ValidGateIndex(idx)) Then
                Return m_gates(idx).ActiveSide
            Else
                Return GPCartGrid.GateSide.NONE
            End If
        End Get
        Set(value As GPCartGrid.GateSide)
            If (ValidGateIndex(idx)) Then
                m_gates(idx).ActiveSide = value
            End If
        End Set
    End Property

    Public Property GateStyle(idx As Int32) As GPCartGrid.GateStyles
        Get
            If (ValidGateIndex(idx)) Then
                Return m_gates(idx).GateStyle
            Else
                Return GPCartGrid.GateStyles.SOLID_LINE ' nice default
            End If
        End Get
        Set(value As GPCartGrid.GateStyles)
            If (ValidGateIndex(idx)) Then
                m_gates(idx).GateStyle = value
            End If
        End Set
    End Property

    Public Property GateColor(idx As Int32) As Color
        Get
            If (ValidGateIndex(idx)) Then
                Return m_gates(idx).Color
            End If
        End Get
        Set(value As Color)
            If (ValidGateIndex(idx)) Then
                m_gates(idx).Color = value
            End If
        End Set
    End Property

    Public Property GateState(idx As Int32) As GATE_STATES
        Get
            If (ValidGateIndex(idx)) Then
                Return m_gates(idx).GateState
            Else
                Return GATE_STATES.GATE_OFF
            End If
        End Get
        Set(value As GATE_STATES)
            If (ValidGateIndex(idx)) Then
                m_gates(idx).GateState = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes whichever side ActiveSide names; with no active side the getter returns -1
    ''' and the setter changes nothing. Compare ActiveSidePos, which treats NONE as SIDEB.
    ''' </summary>
    Public Property PositionfActiveSide(idx As Object) As Single
        Get
            If ValidGateIndex(idx) Then
                If m_gates(idx).ActiveSide = GPCartGrid.GateSide.SIDEA Then
                    Return (m_gates(idx).SideA)
                ElseIf (m_gates(idx).ActiveSide = GPCartGrid.GateSide.SIDEB) Then
                    Return (m_gates(idx).SideB)
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        End Get
        Set(value As Single)
            If ValidGateIndex(idx) Then
                If (m_gates(idx).ActiveSide = GPCartGrid.GateSide.SIDEA) Then
                    m_gates(idx).SideA = value
                ElseIf (m_gates(idx).ActiveSide = GPCartGrid.GateSide.SIDEB) Then
                    m_gates(idx).SideB = value
                End If
            End If
        End Set
    End Property

    Public Property SidePos(idx As Int32, side As GPCartGrid.GateSide) As Single
        Get
            If ValidGateIndex(idx) Then
                Select Case side
                    Case GPCartGrid.GateSide.SIDEA
                        Return (m_gates(idx).SideA)
                    Case GPCartGrid.GateSide.SIDEB
                        Return (m_gates(idx).SideB)
                End Select
            Else
                Return -1.0F
            End If
        End Get
        Set(value As Single)
            If ValidGateIndex(idx) Then
                Select Case side
                    Case GPCartGrid.GateSide.SIDEA
                        m_gates(idx).SideA = value
                    Case GPCartGrid.GateSide.SIDEB
                        m_gates(idx).SideB = value
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any active side other than SIDEA, including NONE, reads and writes SideB here; an invalid
    ''' index reads -1.
    ''' </summary>
    Public Property ActiveSidePos(idx As Int32) As Single
        Get
            If (ValidGateIndex(idx)) Then
                If m_gates(idx).ActiveSide = GPCartGrid.GateSide.SIDEA Then
                    Return m_gates(idx).SideA
                Else
                    Return m_gates(idx).SideB
                End If
            Else
                Return -1.0
            End If
        End Get
        Set(value As Single)
            If (ValidGateIndex(idx)) Then
                If m_gates(idx).ActiveSide = GPCartGrid.GateSide.SIDEA Then
                    m_gates(idx).SideA = value
                Else
                    m_gates(idx).SideB = value
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The getter returns a new two-element array {SideA, SideB}; the setter only accepts arrays of
    ''' exactly two values and stores them as given, without ordering them.
    ''' </summary>
    Public Property GatePosition(idx As Int32) As Single()
        Get
            If (ValidGateIndex(idx)) Then
                Return ({m_gates(idx).SideA, m_gates(idx).SideB})
            Else
                Return Nothing
            End If
        End Get
        Set(value As Single())
            If (ValidGateIndex(idx)) Then
                If (value.Length() = 2) Then
                    m_gates(idx).SideA = value(0) : m_gates(idx).SideB = value(1)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Picks the side nearer to the point's X; a tie goes to SIDEA because of &lt;=. For example,
    ''' with SideA=2, SideB=6 and X=4, both distances are 2, so the result is SIDEA.
    ''' </summary>
    Public Function ClosestSide(idx As Int32, pt As PointF) As GPCartGrid.GateSide
        If ValidGateIndex(idx) Then
            If Math.Abs(m_gates(idx).SideA - pt.X) <= Math.Abs(m_gates(idx).SideB - pt.X) Then
                Return GPCartGrid.GateSide.SIDEA
            Else
                Return GPCartGrid.GateSide.SIDEB
            End If
        End If
    End Function

    Public Function ClosestSide(idx As Int32, val As Single) As GPCartGrid.GateSide
        If ValidGateIndex(idx) Then
            If Math.Abs(m_gates(idx).SideA - val) <= Math.Abs(m_gates(idx).SideB - val) Then
                Return GPCartGrid.GateSide.SIDEA
            Else
                Return GPCartGrid.GateSide.SIDEB
            End If
        End If
    End Function

    ''' <summary>
    ''' The getter returns the lowest index whose active flag is set, or -1. The setter clears every
    ''' flag first, so an out-of-range value leaves no gate active.
    ''' </summary>
    Public Property ActiveGate() As Int32
        Get
            For idx As Int32 = FIRST_GATE To LAST_GATE Step 1
                If m_gates(idx).GateActv Then Return (idx)
            Next
            Return (-1) ' no active gates
        End Get
        Set(value As Int32)
            ' first turn all gates off
            For idx As Int32 = FIRST_GATE To LAST_GATE Step 1
                m_gates(idx).GateActv = False
            Next
            ' turn on the new value
            If (ValidGateIndex(value)) Then m_gates(value).GateActv = True
        End Set
    End Property

    ''' <summary>
    ''' Stores the two positions in ascending order, so SideA &lt;= SideB afterwards;
    ''' RepositionGate(i, 9, 3) sets SideA=3 and SideB=9.
    ''' </summary>
    Public Sub RepositionGate(idx As Int32, x1 As Single, x2 As Single)
        If ValidGateIndex(idx) Then
            If x1 < x2 Then
                m_gates(idx).SideA = x1 : m_gates(idx).SideB = x2
            Else
                m_gates(idx).SideA = x2 : m_gates(idx).SideB = x1
            End If
        End If
    End Sub

    Public Sub RepositionGate(idx As Int32, x() As Single)
        If ValidGateIndex(idx) Then
        End If
    End Sub

    ''' <summary>
    ''' A gate counts as visible only when it is switched on and both of its sides lie within the
    ''' grid's left-to-right range.
    ''' </summary>
    Public Function IsVisible(idx As Int32, grid As GridDefinition) As Boolean
        Select Case m_gates(idx).GateState
            Case GATE_STATES.GATE_OFF
                Return (False)
            Case GATE_STATES.GATE_ON
                Dim left As Single, right As Single, top As Single, bottom As Single
                grid.GetGridBoundary(left, top, right, bottom)
                Return (Between(m_gates(idx).SideA, left, right) And Between(m_gates(idx).SideB, left, right))
        End Select
    End Function

#End Region

#Region "Gate Methods"
    ''' <summary>
    ''' Binary search over a trace whose X values are ordered, returning the index of the trace
    ''' point whose X is nearest to x. Example with X = 0..19 and x = 7.3: the window goes from
    ''' (0,19) to (0,10), then (6,10), then (6,8); the middle index 7 has X=7 &lt;= 7.3 and 7.3 &lt;
    ''' 7.5, so the result is 7.
    ''' </summary>
    Public Shared Function IndexOfClosestX(x As Single, tr As Trace) As Int32
        Dim h As Int32, lo As Int32 = 0, hi As Int32 = tr.Length() - 1
        Dim hiIdx As Object

        ' find the index value in the trace whose value is the smallest number >= to x
        ' note that this algorithm works if the step value is negative as well: 
        '  the value closest to but greater than x will be close to position 0
        Do
            ' The quotient is a Double that is rounded to Int32 when stored; for example 6 + 2.5 =
            ' 8.5 becomes 8. That rounding lets the window shrink by about half each pass.
            h = lo + (hi - lo + 1) / 2
            If tr.Pt(h).X >= x Then
                hi = h
            Else
                lo = h
            End If

        Loop While (Math.Abs(hi - lo) > 2)

        ' difference could = -2, 0, 2; -1, 1 do not exist
        If (hi - lo) = 2 Then
            ' Once the window spans two steps, the midpoint index splits it into two neighbouring
            ' pairs, and x is compared with each pair's halfway value.
            hiIdx = hi - 1
            If x < tr.Pt(hiIdx).X Then
                If x < (tr.Pt(lo).X + tr.Pt(hiIdx).X) / 2.0 Then Return (lo) Else Return (hiIdx)
            Else
                If x < (tr.Pt(hiIdx).X + tr.Pt(hi).X) / 2.0 Then Return (hiIdx) Else Return (hi)
            End If
        ElseIf Math.Abs(hi - lo) = 1 Then
            If x < (tr.Pt(hi).X + tr.Pt(lo).X) / 2 Then Return (lo) Else Return (hi)
        ElseIf Math.Abs(hi - lo) = 0 Then
            Return (hi)
        End If
    End Function

    Private Function lclMin(x1 As Single, x2 As Single) As Single
        If x1 <> x2 Then
            Return Math.Min(x1, x2)
        Else
            Return (x1)
        End If
    End Function
    Private Function lclMax(x1 As Single, x2 As Single) As Single
        If (x1 <> x2) Then
            Return Math.Max(x1, x2)
        Else
            Return (x1)
        End If
    End Function

    ''' <summary>
    ''' Writes the gate's label just above the top of the grid: once to the left of the left line,
    ''' right-aligned against it, and once starting at the right line. If notation is off but the
    ''' gate is active, a "*" marker is drawn instead.
    ''' </summary>
    Private Sub DrawGateNotation(idx As Int32, g As Graphics, fnt As Font, br As Brush, grid As GridDefinition)
        ' The world transform is saved, converted to device space, reset and then restored, so the
        ' text is drawn in pixels and is not scaled by the world matrix.
        Dim curXfrm As Drawing2D.Matrix = g.Transform().Clone()
        Dim dLeft As Single, dTop As Single, dRight As Single, dBottom As Single
        Dim ptFs(1) As PointF
        Dim dleft2 As Single, dRight2 As Single
        Dim sSz As SizeF
        If GateNotationOn Then
            grid.GetGridBoundary(dLeft, dTop, dRight, dBottom)
            dleft2 = lclMin(m_gates(idx).SideA, m_gates(idx).SideB) : dRight2 = lclMax(m_gates(idx).SideA, m_gates(idx).SideB)
            With ptFs(0)
                .X = dleft2 : .Y = dTop
            End With
            With ptFs(1)
                .X = dRight2 : .Y = dTop
            End With
            ' Converts the two top corners of the gate from world to device coordinates before the
            ' transform is cleared; the text is then positioned at these pixel points.
            g.TransformPoints(Drawing2D.CoordinateSpace.Device, Drawing2D.CoordinateSpace.World, ptFs)
            g.ResetTransform()
            sSz = g.MeasureString(m_gateNotStr(idx), fnt)
            ' Moves the left label back by its own width so it ends at the left line rather than
            ' starting on it.
            ptFs(0).X -= sSz.Width
            g.DrawString(m_gateNotStr(idx), fnt, br, ptFs(0))
            g.DrawString(m_gateNotStr(idx), fnt, br, ptFs(1))
            g.Transform = curXfrm
        ElseIf m_gates(idx).GateActv Then ' gate activated but null notation, draw a pointer of some sort at each end
            grid.GetGridBoundary(dLeft, dTop, dRight, dBottom)
            dleft2 = lclMin(m_gates(idx).SideA, m_gates(idx).SideB) : dRight2 = lclMax(m_gates(idx).SideA, m_gates(idx).SideB)
            ' transform to get device coordinates
            With ptFs(0)
                .X = dleft2 : .Y = dTop
            End With
            With ptFs(1)
                .X = dRight2 : .Y = dTop
            End With
            g.TransformPoints(Drawing2D.CoordinateSpace.Device, Drawing2D.CoordinateSpace.World, ptFs)
            g.ResetTransform()
            sSz = g.MeasureString(NO_NOTATION_TXT, fnt)
            ptFs(0).X -= sSz.Width
            g.DrawString(NO_NOTATION_TXT, fnt, br, ptFs(0))
            g.DrawString(NO_NOTATION_TXT, fnt, br, ptFs(1))
            g.Transform = curXfrm
        End If
        curXfrm.Dispose()
    End Sub

    ''' <summary>
    ''' Draws two vertical lines from the grid's top to its bottom, at the smaller and the larger
    ''' side position, then adds the notation. The pen width of 0.01 is in world units, because this
    ''' runs under the grid's world transform.
    ''' </summary>
    Private Sub DrawGate(idx As Int32, g As Drawing.Graphics, fnt As Font, br As Brush, grid As GridDefinition)
        Dim gpen As New Pen(m_gates(idx).Color, 0.01F)
        Dim dLeft As Single, dTop As Single, dRight As Single, dBottom As Single

        grid.GetGridBoundary(dLeft, dTop, dRight, dBottom)
        ' sort of know it is within the bounds here
        Dim dleft2 As Single = lclMin(m_gates(idx).SideA, m_gates(idx).SideB)
        Dim dRight2 As Single = lclMax(m_gates(idx).SideA, m_gates(idx).SideB)
        ' draw the gates
        Select Case m_gates(idx).GateStyle
            Case GPCartGrid.GateStyles.SOLID_LINE
                gpen.DashStyle = Drawing2D.DashStyle.Solid
            Case GPCartGrid.GateStyles.DASHED_LINE
                gpen.DashStyle = Drawing2D.DashStyle.Dash
            Case GPCartGrid.GateStyles.DOTTED_LINE
                gpen.DashStyle = Drawing2D.DashStyle.Dot
        End Select
        g.DrawLine(gpen, dleft2, dTop, dleft2, dBottom)
        g.DrawLine(gpen, dRight2, dTop, dRight2, dBottom)
        gpen.Dispose() : gpen = Nothing
        DrawGateNotation(idx, g, fnt, br, grid)
    End Sub

    ''' <summary>
    ''' Drawing entry point for one gate. It needs a trace of more than 10 points and a visible
    ''' gate. Before drawing, it snaps both sides to the nearest trace X values, which changes the
    ''' stored positions permanently. It then chooses the notation font.
    ''' </summary>
    Public Sub PaintGate(idx As Int32, tr As Trace, g As Graphics, grid As GridDefinition)
        Dim iB As Int32 = -1, iA As Int32 = -1, y1 As Object
        Dim xfrmPts(1) As Single
        Dim b As SolidBrush
        Dim gFntStyle As FontStyle = IIf(m_gates(idx).GateActv, FontStyle.Underline, FontStyle.Regular)
        Dim gFont As Font = Nothing
        ' Base size is at least 6. With the default GridFontSize of 10, an active gate at MEDIUM
        ' gets 12 points and an inactive gate at DYNAMIC gets 8.
        Dim fontSz As Single = Math.Max(GridFontSize, 6)
        y1 = m_gates(idx).SideA
        y1 = m_gates(idx).SideB

        If (tr.Length() > 10) Then
            If ValidGateIndex(idx) Then
                If IsVisible(idx, grid) Then
                    b = New SolidBrush(m_txtColor)
                    ' find the two closest values in the trace and make those the designated x values (ie.,, quantize)
                    iA = IndexOfClosestX(m_gates(idx).SideA, tr)
                    iB = IndexOfClosestX(m_gates(idx).SideB, tr)
                    ' Quantization step: later reads of SideA and SideB return trace sample X
                    ' values, not the positions the caller set.
                    m_gates(idx).SideA = tr.Pt(iA).X : m_gates(idx).SideB = tr.Pt(iB).X

                    ' Labels are underlined only when notation is on and the gate is active.
                    gFntStyle = IIf(m_gateNotationOn, IIf(m_gates(idx).GateActv, FontStyle.Underline, FontStyle.Regular), FontStyle.Regular)
                    ' draw in the gate notation
                    If m_gates(idx).GateActv Then
                        Select Case GateNotationSize()
                            Case GATE_NOTATION_SIZE.DYNAMIC
                                gFont = New Font(GridFontName, fontSz, gFntStyle)
                            Case GATE_NOTATION_SIZE.VERY_SMALL
                                gFont = New Font(GridFontName, fontSz - 2, gFntStyle)
                            Case GATE_NOTATION_SIZE.SMALL
                                gFont = New Font(GridFontName, fontSz, gFntStyle)
                            Case GATE_NOTATION_SIZE.MEDIUM
                                gFont = New Font(GridFontName, fontSz + 2, gFntStyle)
                            Case GATE_NOTATION_SIZE.LARGE
                                gFont = New Font(GridFontName, fontSz + 2, gFntStyle)
                            Case GATE_NOTATION_SIZE.VERY_LARGE
                                gFont = New Font(GridFontName, fontSz + 4, gFntStyle)
                        End Select
                    Else                ' just a dynamically sized, non-underlined font
                        Select Case GateNotationSize()
                            Case GATE_NOTATION_SIZE.DYNAMIC
                                gFont = New Font(GridFontName, fontSz - 2, FontStyle.Regular)
                            Case GATE_NOTATION_SIZE.VERY_SMALL
                                gFont = New Font(GridFontName, fontSz - 4, FontStyle.Regular)
                            Case GATE_NOTATION_SIZE.SMALL
                                gFont = New Font(GridFontName, fontSz - 2, FontStyle.Regular)
                            Case GATE_NOTATION_SIZE.MEDIUM
                                gFont = New Font(GridFontName, fontSz, FontStyle.Regular)
                            Case GATE_NOTATION_SIZE.LARGE
                                gFont = New Font(GridFontName, fontSz, FontStyle.Regular)
                            Case GATE_NOTATION_SIZE.VERY_LARGE
                                gFont = New Font(GridFontName, fontSz + 2, FontStyle.Regular)
                        End Select
                    End If
                    DrawGate(idx, g, gFont, b, grid)      ' now that they are drawn...

                    ' The font and brush are created anew on every paint, so they are disposed
                    ' here once DrawGate has finished with them.
                    If (gFont IsNot Nothing) Then gFont.Dispose() : gFont = Nothing
                    If (b IsNot Nothing) Then b.Dispose() : b = Nothing
                End If
            End If
        End If
    End Sub
#End Region

#Region "Instance Variables and Constructors"
    Private Const NO_NOTATION_TXT As String = "*"
    ''' <summary>
    ''' Label text per gate index; DrawGateNotation reads it using the same index as m_gates.
    ''' </summary>
    Private m_gateNotStr() As String = {"A", "B", "C", "D", "E"}

    ''' <summary>
    ''' Makes idx the only active gate. Unlike the ActiveGate setter, an out-of-range index leaves
    ''' the current active gate unchanged, because the method exits before clearing anything.
    ''' </summary>
    Public Sub ActivateGate(idx As Int32)
        If (idx < FIRST_GATE) Or (idx > LAST_GATE) Then Exit Sub

        For i As Int32 = FIRST_GATE To LAST_GATE
            InactivateGate(i)
        Next i

        m_gates(idx).GateActv = True
    End Sub

    Public Sub InactivateGate(idx As Int32)
        m_gates(idx).GateActv = False
    End Sub

    ''' <summary>
    ''' Sets the shared notation size to LARGE. Each gate is then rebuilt through the STRUC_GATE
    ''' constructor with its default color and both sides at 0, which replaces any field set earlier
    ''' in the loop.
    ''' </summary>
    Public Sub New()
        m_notationSize = GATE_NOTATION_SIZE.LARGE ' new
        For i As Int32 = FIRST_GATE To LAST_GATE Step 1
            m_gates(i).GateSize = GATE_NOTATION_SIZE.VERY_LARGE
            m_gates(i) = New STRUC_GATE(DEFAULT_GATE_COLORS(i), 0.0F, 0.0F)
        Next i
    End Sub
#End Region
End Class
