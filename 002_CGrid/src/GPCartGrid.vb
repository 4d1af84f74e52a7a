''' <summary>
''' A Windows Forms control that draws a Cartesian grid with notation text around it, an optional
''' data trace with markers and gates, and a translucent highlight rectangle, and it reports mouse
''' activity in both pixel and world coordinates. Layout is held in three helper objects: the grid
''' definition, the border definition and the notation definition. Every conversion between pixels
''' and world units is rebuilt on demand from the current client rectangle, using Gbl.DeviceScaling
''' to go from pixels to world and Gbl.WorldScaling to go from world to pixels. The trace object
''' does not exist until the Trace property is first assigned, and until then the marker and gate
''' members do nothing or return fixed defaults. Paint draws the notation in pixel space, then
''' switches to the world transform for the grid, the trace and the highlight.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(GPCartGrid), "GPCartGrid.ico")> _
Public Class GPCartGrid
    Inherits System.Windows.Forms.UserControl
#Region "Enumerations"
    ''' <summary>
    ''' Marker shapes, passed through unchanged to the trace's per-index MkrStyle.
    ''' </summary>
    Enum MkrStyles
        SOLID_DIAMOND
        OPEN_DIAMOND
        SOLID_TRIANGLE
        OPEN_TRIANGLE
        TEE
        BOLD_TEE
    End Enum

    ''' <summary>
    ''' Line patterns for gates, passed through to the trace's per-index GateStyle.
    ''' </summary>
    Enum GateStyles
        SOLID_LINE
        DASHED_LINE
        DOTTED_LINE
    End Enum

    ''' <summary>
    ''' Picks one edge of a gate; SidePos and ActiveSide take it, and MouseDown sets it from the
    ''' trace's ClosestSide result.
    ''' </summary>
    Enum GateSide
        NONE
        SIDEA
        SIDEB
    End Enum


#End Region

#Region "Data Members"
    'Trace and grid define the graphical structure that is under the covers so to speak
    Dim DEFAULT_GRID_COLOR As System.Drawing.Color = System.Drawing.Color.DarkGray
    ''' <summary>
    ''' These defaults only seed the m_ fields below; the property setters change the m_ fields,
    ''' never these.
    ''' </summary>
    Dim DEFAULT_TRACE_COLOR As System.Drawing.Color = System.Drawing.Color.LimeGreen
    Dim DEFAULT_NOTATION_COLOR As System.Drawing.Color = System.Drawing.Color.White
    Dim DEFAULT_BORDER As Single = 0.05

    ''' <summary>
    ''' Holds the world boundary, the division counts and the grid color; it is passed to every
    ''' scaling call, to the hit tests and to trace painting.
    ''' </summary>
    Private m_grid As New CGrid.GridDefinition 'object that layouts coordinates
    ''' <summary>
    ''' Four border fractions in left, top, right, bottom order, each starting at 0.05; the scaling
    ''' helpers read them together with the client rectangle.
    ''' </summary>
    Private m_border As New CGrid.BorderDefinition(0.05, 0.05, 0.05, 0.05) 'layout the boarders
    Private m_notation As New CGrid.NotationDef 'sets the nature of the tics and notation around the grid
    ''' <summary>
    ''' Stays Nothing until the Trace setter first runs, which is why nearly every marker and gate
    ''' member checks it first.
    ''' </summary>
    Private m_trace As CGrid.Trace
    Private m_matrix As System.Drawing.Drawing2D.Matrix
    Private m_notationColor As System.Drawing.Color = DEFAULT_NOTATION_COLOR
    Private m_fontName As String = "Arial"
    Private m_fontSize As Single = 8
    Private m_gridColor As System.Drawing.Color = DEFAULT_GRID_COLOR
    Private m_traceColor As System.Drawing.Color = DEFAULT_TRACE_COLOR
    ''' <summary>
    ''' Cursor restored by MouseMove when the pointer is not over visible clickable notation; the
    ''' constructor replaces this initial value with the control's own cursor.
    ''' </summary>
    Private m_NormalCursor As System.Windows.Forms.Cursor = Cursors.Default
    ''' <summary>
    ''' Shown over visible clickable notation; because it starts as Cursors.Default, no change is
    ''' seen until ActiveAreaCursor is set.
    ''' </summary>
    Private m_ActiveAreaCursor As System.Windows.Forms.Cursor = Cursors.Default
    Private m_DynamicBordersEnabled As Boolean = True
    Private m_IMode As IMODE = IMODE.NONE

    Enum IMODE
        NONE
        MARKERS
        GATES
    End Enum

    ''' <summary>
    ''' Highlighting starts on but with an empty rectangle, so nothing shows until a rectangle is
    ''' supplied.
    ''' </summary>
    Private m_highlightOn As Boolean = True
    Private m_highLightRect As New System.Drawing.RectangleF
    Private m_highLightColor As System.Drawing.Color = Drawing.Color.LimeGreen
    ''' <summary>
    ''' A percentage from 0 to 100, not an alpha byte; Paint scales it by 255/100.
    ''' </summary>
    Private m_highLightOpacity As Single = 30.0

#End Region

    ''' <summary>
    ''' With these styles every resize repaints the whole control in WM_PAINT, so the layout follows
    ''' the new client size.
    ''' </summary>
    Private Sub GPCartGrid_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
    End Sub

    Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Read after InitializeComponent so that any cursor set by the designer becomes the one
        ' MouseMove restores.
        m_NormalCursor = Me.Cursor
        If Not m_trace Is Nothing Then
            m_trace.MkrNotationColor = m_notationColor
        End If
    End Sub

#Region "Read/Write Public Properties"
    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Sets the color of the text displayed on the control")> _
    Public Property NotationColor() As Drawing.Color
        Get
            Return m_notationColor
        End Get
        Set(ByVal ClrProp As Drawing.Color)
            ' The color goes to the notation definition, whose FontColor Paint uses for the text
            ' brush, and to the trace's marker labels; Refresh redraws at once.
            m_notation.FontColor = ClrProp
            m_notationColor = ClrProp
            If Not m_trace Is Nothing Then
                m_trace.MkrNotationColor = m_notationColor
            End If
            Me.Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Sets the name of font displayed on the control")> _
    Public Property FontName() As String
        Get
            Return m_fontName
        End Get
        Set(ByVal Value As String)
            ' Paint builds its font from Gbl.GridFontName and Gbl.GridFontSize, not from
            ' m_fontName, so this Gbl write is what changes the drawn text; there is no Refresh,
            ' so the change shows on the next paint.
            m_fontName = Value
            m_notation.FontName = Value
            Gbl.GridFontName = m_fontName
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Sets the size of the text displayed on the control")> _
    Public Property FontSize() As Single
        Get
            Return m_fontSize
        End Get
        Set(ByVal Value As Single)
            ' Like FontName, the size takes effect through Gbl.GridFontSize on the next paint,
            ' because this setter does not refresh.
            m_notation.FontSize = Value
            m_fontSize = Value
            Gbl.GridFontSize = m_fontSize
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Sets the color of the grid lines")> _
    Public Property GridColor() As Drawing.Color
        Get
            Return m_gridColor
        End Get
        Set(ByVal Value As Drawing.Color)
            m_gridColor = Value
            m_grid.GridColor = Value
            Me.Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Sets the color of the trace visible during run time.")> _
    Public Property TraceColor() As Drawing.Color
        Get
            Return m_traceColor
        End Get
        Set(ByVal clrProp As Drawing.Color)
            ' Also kept in m_traceColor so that a trace created later by the Trace setter receives
            ' it.
            m_traceColor = clrProp
            If Not m_trace Is Nothing Then
                m_trace.TraceColor = clrProp
            End If
            Me.Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("The cursor that appears when the cursor move over active areas")> _
    Public Property ActiveAreaCursor() As System.Windows.Forms.Cursor
        Get
            Return m_ActiveAreaCursor
        End Get
        Set(ByVal Value As System.Windows.Forms.Cursor)
            ' Applied only by MouseMove, so the new cursor appears the next time the pointer moves
            ' over visible clickable notation.
            m_ActiveAreaCursor = Value
        End Set
    End Property

    <System.ComponentModel.Category("Layout"), _
     System.ComponentModel.Description("Sets the world coordinate boundaries of the grid (left, top, right, bottom)")> _
    Public Property GridDefinitionTmAmp() As Single()
        Get
            ' GridDisplayCoordinatesPxl reads elements 0 and 1 as one corner and elements 2 and 3
            ' as the opposite corner; this setter does not repaint.
            Return m_grid.GridBoundary
        End Get
        Set(ByVal GridDefs As Single())
            m_grid.GridBoundary = GridDefs
        End Set
    End Property

    <System.ComponentModel.Category("Layout"), _
     System.ComponentModel.Description("Sets the minimum border as a fraction of the control's width and height (left, top, right, bottom).")> _
    Public Property Borders() As Single()
        Get
            Return m_border.Borders
        End Get
        Set(ByVal BorderDefs As Single())
            ' The new fractions affect both drawing and the pixel to world conversions, because
            ' each conversion rebuilds its matrix from m_border.
            m_border.Borders = BorderDefs
            Me.Refresh()
        End Set
    End Property
    <System.ComponentModel.Category("Layout"), _
     System.ComponentModel.Description("Sets the minimum border as a fraction of the control's width and height (left, top, right, bottom).")> _
    Public Property DynamiceBorders() As Boolean
        Get
            Return m_DynamicBordersEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' The flag is kept here and mirrored into the border definition, which is the object
            ' the scaling helpers read.
            m_DynamicBordersEnabled = Value
            m_border.DynamicBordersEnabled = Value
            Me.Refresh()
        End Set
    End Property
    <System.ComponentModel.Category("Layout"), _
     System.ComponentModel.Description("Sets the number of vertical divisions (horizontal lines -1) .")> _
    Public Property VerticalDivisions() As Integer
        Get
            Return m_grid.VerticalDivisions
        End Get
        Set(ByVal Divisons As Integer)
            ' Division counts live in m_grid, which DrawGrid reads on the repaint triggered here.
            m_grid.VerticalDivisions = Divisons
            Me.Refresh()
        End Set
    End Property

    <System.ComponentModel.Category("Layout"), _
     System.ComponentModel.Description("Sets the number of horizonatal divisions (vertical lines -1) .")> _
    Public Property HorizontalDivisions() As Integer
        Get
            Return m_grid.HorizontalDivisions
        End Get
        Set(ByVal Divisons As Integer)
            m_grid.HorizontalDivisions = Divisons
            Me.Refresh()
        End Set
    End Property

    Public Property InteractiveMode() As IMODE
        Get
            Return m_IMode
        End Get
        Set(ByVal Value As IMODE)
            ' Only stored and returned here; the mouse handlers in this class do not branch on it.
            m_IMode = Value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Sets the sytle of marker")> _
    Default Public Property MkrStyle(ByVal idx As Integer) As MkrStyles
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.MkrStyle(idx)
            Else
                Return MkrStyles.SOLID_DIAMOND
            End If
        End Get
        Set(ByVal Style As MkrStyles)
            If Not m_trace Is Nothing Then
                m_trace.MkrStyle(idx) = Style
            End If
        End Set
    End Property

    Public Property MkrColor(ByVal idx As Integer) As Color
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.MkrColor(idx)
            Else
                ' Color is a structure, so Nothing returns an empty Color, not a null reference.
                Return Nothing
            End If
        End Get
        Set(ByVal value As Color)
            If Not m_trace Is Nothing Then
                m_trace.MkrColor(idx) = value
            End If
        End Set
    End Property


    Public Property MkrSize(ByVal idx As Integer) As Markers.MkrSizes
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.MkrSize(idx)
            Else
                ' Without a trace the size reads as DYNAMIC and writes are dropped.
                Return Markers.MkrSizes.DYNAMIC
            End If
        End Get
        Set(ByVal value As Markers.MkrSizes)
            If Not m_trace Is Nothing Then
                m_trace.MkrSize(idx) = value
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Displays the marker number")> _
    Public Property MkrNotationOn() As Boolean
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.MkrNotationOn
            Else
                Return False
            End If
        End Get
        Set(ByVal OnOff As Boolean)
            If Not m_trace Is Nothing Then
                m_trace.MkrNotationOn = OnOff
            End If

        End Set
    End Property

    Public Sub AllMarkersOff()
        If Not m_trace Is Nothing Then
            m_trace.AllMarkersOff()
        End If
    End Sub

    Public Property ActiveMkr() As Integer
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.ActiveMkr()
            Else
                ' Without a trace the result is -1, which reads as no active marker.
                Return -1
            End If
        End Get
        Set(ByVal idx As Integer)
            If Not m_trace Is Nothing Then
                m_trace.ActiveMkr() = idx
            End If
        End Set
    End Property

    Public Property MkrPos(ByVal idx As Integer) As PointF
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.MkrPos(idx)
            Else
                ' Nothing for a PointF yields the point (0, 0), not a null.
                Return Nothing
            End If
        End Get
        Set(ByVal pt As PointF)
            If Not m_trace Is Nothing Then
                m_trace.MkrPos(idx) = pt
            End If
        End Set
    End Property

    ''' <summary>
    ''' Silently ignored until a trace exists, so markers must be placed after Trace has been
    ''' assigned.
    ''' </summary>
    Public Sub MkrOn(ByVal idx As Integer, ByVal pt As System.Drawing.PointF)
        If Not m_trace Is Nothing Then
            m_trace.MkrOn(idx, pt)
        End If
    End Sub

    Public Sub MkrOff(ByVal idx As Integer)
        If Not m_trace Is Nothing Then
            m_trace.MkrOff(idx)
        End If
    End Sub

    Public Property DltaMkrRelPos(ByVal idx As Integer) As PointF
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.DltaMkrRelPos(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal DiffPt As PointF)
            If Not m_trace Is Nothing Then
                m_trace.DltaMkrRelPos(idx) = DiffPt
            End If
        End Set
    End Property

    Public Property DltaMkrAbsPos(ByVal idx As Integer) As PointF
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.DltaMkrAbsPos(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal DiffPt As PointF)
            If Not m_trace Is Nothing Then
                m_trace.DltaMkrAbsPos(idx) = DiffPt
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the following notation properties write straight into m_notation without calling
    ''' Refresh, so the caller repaints when needed.
    ''' </summary>
    Public Property NotationAlignment(ByVal row As Integer, ByVal col As Integer) As System.Drawing.ContentAlignment
        Get
            Return m_notation.NotationAlignment(row, col)
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            m_notation.NotationAlignment(row, col) = value
        End Set
    End Property

    Public Property NotationVisibility(ByVal row As Integer, ByVal col As Integer) As Boolean
        Get
            Return m_notation.NotationVisibilty(row, col)
        End Get
        Set(ByVal value As Boolean)
            m_notation.NotationVisibilty(row, col) = value
        End Set
    End Property

    Public Property NotationClickEnabled(ByVal row As Integer, ByVal col As Integer) As Boolean
        Get
            Return m_notation.NotationActive(row, col)
        End Get
        Set(ByVal value As Boolean)
            m_notation.NotationActive(row, col) = value
        End Set
    End Property

    Public Property NotationText(ByVal row As Integer, ByVal col As Integer) As String
        Get
            Return m_notation.Text(row, col)
        End Get
        Set(ByVal value As String)
            m_notation.Text(row, col) = value
        End Set
    End Property

    Public Property NotationSuffix(ByVal row As Integer, ByVal col As Integer) As String
        Get
            Return m_notation.NotationSuffix(row, col)
        End Get
        Set(ByVal value As String)
            m_notation.NotationSuffix(row, col) = value
        End Set
    End Property

    Public Property Trace() As System.Drawing.PointF()
        Get
            If Not m_trace Is Nothing Then
                ' Returns the trace's NewTrace data, or Nothing before any trace has been
                ' assigned.
                Return m_trace.NewTrace
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal NewTrace As System.Drawing.PointF())
            ' The first assignment creates the trace and copies in the trace and notation colors,
            ' because setters run before this point skipped the trace; later assignments reuse the
            ' same Trace object through CopyNewTraceData. Neither path repaints.
            If m_trace Is Nothing Then
                m_trace = New Trace(NewTrace)
                m_trace.TraceColor = m_traceColor
                m_trace.MkrNotationColor = m_notationColor
            Else
                m_trace.CopyNewTraceData(NewTrace)
                m_trace.MkrNotationColor = m_notationColor
            End If
        End Set
    End Property

    ''' <summary>
    ''' Does nothing when there is no trace.
    ''' </summary>
    Public Sub AllGatesOff()
        If Not m_trace Is Nothing Then
            m_trace.AllGatesOff()
        End If
    End Sub

    Public Property ActiveGate() As Integer
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.ActiveGate
            End If
        End Get
        Set(ByVal GateIdx As Integer)
            If Not m_trace Is Nothing Then
                m_trace.ActiveGate = GateIdx
            End If
        End Set
    End Property
    <System.ComponentModel.Category("Appearance"), _
     System.ComponentModel.Description("Sets the sytle of gates")> _
    Public Property GateState(ByVal idx As Integer) As Gates.GATE_STATES
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.GateState(idx)
            Else
                ' Without a trace every gate reports GATE_OFF.
                Return Gates.GATE_STATES.GATE_OFF
            End If
        End Get
        Set(ByVal value As Gates.GATE_STATES)
            If Not m_trace Is Nothing Then
                m_trace.GateState(idx) = value
            End If
        End Set
    End Property

    Public Property GateNotationSize(ByVal idx As Integer) As Gates.GATE_NOTATION_SIZE
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.GateNotationSize(idx)
            Else
                Return Gates.GATE_NOTATION_SIZE.DYNAMIC
            End If
        End Get
        Set(ByVal notationSz As Gates.GATE_NOTATION_SIZE)
            If Not m_trace Is Nothing Then
                m_trace.GateNotationSize(idx) = notationSz
            End If
        End Set
    End Property

    Public Property GateColor(ByVal idx As Integer) As Color
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.GateColor(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Color)
            If Not m_trace Is Nothing Then
                m_trace.GateColor(idx) = value
            End If
        End Set
    End Property

    Public Property GateStyle(ByVal idx As Integer) As GateStyles
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.GateStyle(idx)
            Else
                Return GateStyles.SOLID_LINE
            End If
        End Get
        Set(ByVal value As GateStyles)
            If Not m_trace Is Nothing Then
                m_trace.GateStyle(idx) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes one edge of gate idx, chosen by Side; without a trace it reads 0.0.
    ''' </summary>
    Public Property SidePos(ByVal idx As Integer, ByVal Side As GateSide) As Single
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.SidePos(idx, Side)
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Single)
            If Not m_trace Is Nothing Then
                m_trace.SidePos(idx, Side) = value
            End If
        End Set
    End Property
    Public Property ActiveSidePos(ByVal idx As Integer) As Single
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.ActiveSidePos(idx)
            Else
                Return 0.0
            End If
        End Get
        Set(ByVal value As Single)
            If Not m_trace Is Nothing Then
                m_trace.ActiveSidePos(idx) = value
            End If
        End Set
    End Property

    Public Property GatePosition(ByVal idx As Integer) As Single()
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.GatePosition(idx)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Single())
            If Not m_trace Is Nothing Then
                m_trace.GatePosition(idx) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gate edges arrive as an array in world units; the call is ignored until a trace exists.
    ''' </summary>
    Public Sub GateOn(ByVal idx As Integer, ByVal sides() As Single)
        If Not m_trace Is Nothing Then
            m_trace.GateOn(idx, sides)
        End If
    End Sub

    ''' <summary>
    ''' Turning a gate off is done by setting its state to GATE_OFF, so it matches GateState(idx) =
    ''' GATE_OFF.
    ''' </summary>
    Public Sub GateOff(ByVal idx As Integer)
        If Not m_trace Is Nothing Then
            m_trace.GateState(idx) = Gates.GATE_STATES.GATE_OFF
        End If
    End Sub

    Public Property GateNotationOn() As Boolean
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.GateNotationOn
            Else
                Return False
            End If
        End Get
        Set(ByVal OnOff As Boolean)
            If Not m_trace Is Nothing Then
                m_trace.GateNotationOn = OnOff
            End If
        End Set
    End Property

    Public Property ActiveSide(ByVal idx) As GateSide
        Get
            If Not m_trace Is Nothing Then
                Return m_trace.GateActiveSide(idx)
            End If
        End Get
        Set(ByVal value As GateSide)
            If Not m_trace Is Nothing Then
                m_trace.GateActiveSide(idx) = value
            End If
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Matrix.TransformPoints works on arrays, so the point is wrapped in a one-element array. The
    ''' matrix is rebuilt on every call so the result follows the current size and borders, and it
    ''' is disposed because it holds a GDI+ handle.
    ''' </summary>
    Public Function Device2WorldCoordinates(ByVal pt As System.Drawing.PointF) As System.Drawing.PointF
        Dim myInverseTransform As Drawing.Drawing2D.Matrix
        Dim ptArry(0) As System.Drawing.PointF

        myInverseTransform = Gbl.DeviceScaling(Me.ClientRectangle, m_grid, m_border)
        ptArry(0).X = pt.X : ptArry(0).Y = pt.Y
        myInverseTransform.TransformPoints(ptArry)
        myInverseTransform.Dispose()
        Return ptArry(0)
    End Function

    ''' <summary>
    ''' Clone gives a new array holding copies of the PointF values, so the caller's array is left
    ''' unchanged by the transform.
    ''' </summary>
    Public Function Device2WorldCoordinates(ByVal pt() As System.Drawing.PointF) As System.Drawing.PointF()
        Dim myInverseTransform As Drawing.Drawing2D.Matrix
        Dim ptArry() As System.Drawing.PointF = pt.Clone

        myInverseTransform = Gbl.DeviceScaling(Me.ClientRectangle, m_grid, m_border)
        myInverseTransform.TransformPoints(ptArry)
        myInverseTransform.Dispose()
        Return ptArry
    End Function

    ''' <summary>
    ''' The inverse direction uses the same matrix that Paint installs for world drawing, so a
    ''' returned point lines up with what is drawn.
    ''' </summary>
    Public Function World2DeviceCoordinates(ByVal pt As System.Drawing.PointF) As System.Drawing.PointF
        Dim myDsply_Matrix As System.Drawing.Drawing2D.Matrix
        Dim ptArry() As System.Drawing.PointF = {pt}

        myDsply_Matrix = Gbl.WorldScaling(Me.ClientRectangle, m_grid, m_border)
        myDsply_Matrix.TransformPoints(ptArry)
        myDsply_Matrix.Dispose()
        Return ptArry(0)
    End Function

    Public Function World2DeviceCoordinates(ByVal pt() As System.Drawing.PointF) As System.Drawing.PointF()
        Dim myDsply_Matrix As System.Drawing.Drawing2D.Matrix
        Dim ptArry() As System.Drawing.PointF = pt.Clone
        myDsply_Matrix = Gbl.WorldScaling(Me.ClientRectangle, m_grid, m_border)
        myDsply_Matrix.TransformPoints(ptArry)
        myDsply_Matrix.Dispose()
        Return ptArry
    End Function

    ''' <summary>
    ''' Method pairs that mirror the indexed Notation properties above, for callers that prefer
    ''' methods; they read and write the same notation data.
    ''' </summary>
    Public Sub SetNotationVisibility(ByVal row As Integer, ByVal col As Integer, ByVal visible As Boolean)
        m_notation.NotationVisibilty(row, col) = visible
    End Sub

    Public Function GetNotationVisibility(ByVal row As Integer, ByVal col As Integer) As Boolean
        Return m_notation.NotationVisibilty(row, col)
    End Function

    Public Sub SetNotationText(ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        m_notation.Text(row, col) = text
    End Sub

    Public Function GetNotationText(ByVal row As Integer, ByVal col As Integer) As String
        Return m_notation.Text(row, col)
    End Function

    Public Sub SetNotationSuffix(ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        m_notation.NotationSuffix(row, col) = text
    End Sub

    Public Function GetNotationSuffix(ByVal row As Integer, ByVal col As Integer) As String
        Return m_notation.NotationSuffix(row, col)
    End Function

    Public Sub SetNotationClickEnabled(ByVal row As Integer, ByVal col As Integer, ByVal enabled As Boolean)
        m_notation.NotationActive(row, col) = enabled
    End Sub

    Public Function GetNotationClickEnabled(ByVal row As Integer, ByVal col As Integer) As Boolean
        Return m_notation.NotationActive(row, col)
    End Function

    ''' <summary>
    ''' Forwarded to the trace; ignored when there is none.
    ''' </summary>
    Public Sub InactivateGate(ByVal idx)
        If Not m_trace Is Nothing Then
            m_trace.InactivateGate(idx)
        End If
    End Sub

    Public Sub ActivateGate(ByVal idx)
        If Not m_trace Is Nothing Then
            m_trace.ActivateGate(idx)
        End If
    End Sub

    Public Sub InactivateAllGates()
        Dim idx As Integer

        If Not m_trace Is Nothing Then
            ' Gate indices 0 through 4 are cleared, five in all.
            For idx = 0 To 4
                m_trace.InactivateGate(idx)
            Next idx
        End If
    End Sub


#Region "Events"

    Public Event NotationClick(ByVal sender As GPCartGrid, ByVal e As NotationEventArgs)
    Public Event GridClick(ByVal sender As GPCartGrid, ByVal e As GridEventArgs)
    ''' <summary>
    ''' The notation hit test uses the raw pixel point, while the grid test uses the world point.
    ''' Notation is checked first, so a click on active text raises only NotationClick even when it
    ''' lies over the grid area.
    ''' </summary>
    Private Sub GPCartGrid_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Dim Row As Integer
        Dim Col As Integer

        Dim myInverseTransform As Drawing.Drawing2D.Matrix
        Dim ptArry(0) As System.Drawing.PointF
        Dim pt As New System.Drawing.PointF(e.X, e.Y)
        Dim evntArgs As New NotationEventArgs

        ' The world point is computed before either test because both events carry it.
        myInverseTransform = Gbl.DeviceScaling(Me.ClientRectangle, m_grid, m_border)
        ptArry(0).X = e.X : ptArry(0).Y = e.Y
        myInverseTransform.TransformPoints(ptArry)
        myInverseTransform.Dispose()

        If Me.m_notation.PointOverAvticeText(pt, Row, Col) Then
            evntArgs.Row = Row  ' notation's row
            evntArgs.Col = Col ' notation's column
            ' Only the position of ScaledRect is filled, with the world coordinates of the click.
            evntArgs.ScaledRect.X = ptArry(0).X
            evntArgs.ScaledRect.Y = ptArry(0).Y
            evntArgs.MouseX = e.X    'mouse coordinates
            evntArgs.MouseY = e.Y
            evntArgs.MouseBtns = e.Button
            RaiseEvent NotationClick(Me, evntArgs)

        ElseIf Me.m_grid.PointInGird(ptArry(0)) Then

            Dim myGridEvntArgs As New GridEventArgs
            myGridEvntArgs.MouseX = e.X
            myGridEvntArgs.MouseY = e.Y
            myGridEvntArgs.ScaledPt.X = ptArry(0).X
            myGridEvntArgs.ScaledPt.Y = ptArry(0).Y
            myGridEvntArgs.MouseBtns = e.Button
            RaiseEvent GridClick(Me, myGridEvntArgs)

        Else
            If (Row >= 0) And (Col >= 0) Then
                Dim isVisible As Boolean = m_notation.NotationVisibilty(Row, Col)
            End If
        End If

    End Sub
    Public Event GridMouseDn(ByVal sender As GPCartGrid, ByVal e As CGrid.GridEventArgs)
    ''' <summary>
    ''' Acts only when a trace exists and a gate is active, with an index of 0 or more. The active
    ''' gate's side nearest the pressed world X is selected even when the press is outside the grid,
    ''' and GridMouseDn is raised only for presses inside it, so with no active gate the event never
    ''' fires.
    ''' </summary>
    Private Sub GPCartGrid_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        Dim myInverseTransform As Drawing.Drawing2D.Matrix
        Dim ptArry(0) As System.Drawing.PointF

        If Not m_trace Is Nothing Then
            If m_trace.ActiveGate >= 0 Then
                myInverseTransform = Gbl.DeviceScaling(Me.ClientRectangle, m_grid, m_border)
                ptArry(0).X = e.X : ptArry(0).Y = e.Y
                myInverseTransform.TransformPoints(ptArry)
                myInverseTransform.Dispose()
                ' ClosestSide compares only the X coordinate, so for gates the vertical position
                ' of the press does not matter.
                m_trace.GateActiveSide(m_trace.ActiveGate) = _
                   m_trace.ClosestSide(m_trace.ActiveGate, ptArry(0).X)

                If m_grid.PointInGird(ptArry(0)) Then
                    Dim myGridEvntArgs As New GridEventArgs
                    myGridEvntArgs.MouseX = e.X
                    myGridEvntArgs.MouseY = e.Y
                    myGridEvntArgs.ScaledPt.X = ptArry(0).X
                    myGridEvntArgs.ScaledPt.Y = ptArry(0).Y
                    myGridEvntArgs.MouseBtns = e.Button
                    RaiseEvent GridMouseDn(Me, myGridEvntArgs)
                End If
            End If
        End If
    End Sub

    Public Event GridMouseMove(ByVal sender As GPCartGrid, ByVal e As CGrid.GridEventArgs)
    ''' <summary>
    ''' Cursor choice uses pixel coordinates and needs text that is both clickable and visible.
    ''' GridMouseMove fires on every move inside the grid, including moves with no button pressed.
    ''' </summary>
    Private Sub GPCartGrid_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim Row As Integer, Col As Integer
        Dim myInverseTransform As Drawing.Drawing2D.Matrix
        Dim ptArry(0) As System.Drawing.PointF

        'If the mouse is over an active text then change the cursor
        If Me.m_notation.PointOverAvticeText(New System.Drawing.PointF(e.X, e.Y), Row, Col) AndAlso m_notation.NotationVisibilty(Row, Col) Then
            Me.Cursor = m_ActiveAreaCursor
        Else
            Me.Cursor = m_NormalCursor
        End If

        myInverseTransform = Gbl.DeviceScaling(Me.ClientRectangle, m_grid, m_border)
        ptArry(0).X = e.X : ptArry(0).Y = e.Y
        myInverseTransform.TransformPoints(ptArry)
        myInverseTransform.Dispose()

        If Me.m_grid.PointInGird(ptArry(0)) Then
            Dim myGridEvntArgs As New GridEventArgs
            myGridEvntArgs.MouseX = e.X
            myGridEvntArgs.MouseY = e.Y
            myGridEvntArgs.ScaledPt.X = ptArry(0).X
            myGridEvntArgs.ScaledPt.Y = ptArry(0).Y
            myGridEvntArgs.MouseBtns = e.Button
            RaiseEvent GridMouseMove(Me, myGridEvntArgs)
        End If
    End Sub

    Public Event GridMouseUp(ByVal sender As GPCartGrid, ByVal e As GridEventArgs)
    ''' <summary>
    ''' Unlike MouseDown, this raises GridMouseUp for any release inside the grid, whether or not a
    ''' trace or gate exists.
    ''' </summary>
    Private Sub GPCartGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Dim myInverseTransform As Drawing.Drawing2D.Matrix
        Dim ptArry(0) As System.Drawing.PointF

        myInverseTransform = Gbl.DeviceScaling(Me.ClientRectangle, m_grid, m_border)
        ptArry(0).X = e.X : ptArry(0).Y = e.Y
        myInverseTransform.TransformPoints(ptArry)
        myInverseTransform.Dispose()

        If Me.m_grid.PointInGird(ptArry(0)) Then
            Dim myGridEvntArgs As New GridEventArgs
            myGridEvntArgs.MouseX = e.X
            myGridEvntArgs.MouseY = e.Y
            myGridEvntArgs.ScaledPt.X = ptArry(0).X
            myGridEvntArgs.ScaledPt.Y = ptArry(0).Y
            myGridEvntArgs.MouseBtns = e.Button
            RaiseEvent GridMouseUp(Me, myGridEvntArgs)
        End If

    End Sub

#End Region

#Region "Graphics"
    ''' <summary>
    ''' Paints in two coordinate spaces: notation in pixels, then the grid, the trace and the
    ''' highlight under the world transform. Each layer draws over the one before it.
    ''' </summary>
    Private Sub GPCartGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim myGraphics As Graphics = e.Graphics
        ' Font name and size come from the Gbl values that the FontName and FontSize setters
        ' write.
        Dim myFont As New Drawing.Font(Gbl.GridFontName, Gbl.GridFontSize, m_notation.FontSyle)
        ' The pen is used only after the world transform is set, so its 0.01 width is in world
        ' units.
        Dim myPen As New Drawing.Pen(m_grid.GridColor, 0.01)
        Dim myBrush As Drawing.Brush = New Drawing.SolidBrush(m_notation.FontColor)
        Dim gs As Drawing2D.GraphicsState

        ' Saving the state lets the transform changes below be undone before the Graphics goes
        ' back to the framework.
        gs = myGraphics.Save()

        Try
            ' A client area of 10 pixels or less in either direction draws nothing; for example, a
            ' 10 by 200 control paints blank.
            If Me.ClientRectangle.Height <= 10 Or _
               Me.ClientRectangle.Width <= 10 Then
                myGraphics.Restore(gs)
                myBrush.Dispose()
                myPen.Dispose()
                myFont.Dispose()
                Exit Sub
            End If
            ' Clears any inherited transform so the notation is laid out and drawn in plain pixel
            ' coordinates.
            myGraphics.ResetTransform()
            ' The notation is laid out for the current client size and borders before it is
            ' painted.
            m_notation.SetUpNotation(myGraphics, Me.ClientRectangle, m_border)
            m_notation.PaintNotation(myGraphics, myFont, myBrush)
            Dim worldMatrix As Drawing2D.Matrix = Gbl.WorldScaling(Me.ClientRectangle, m_grid, m_border)
            ' The Graphics keeps its own copy of the transform, so the matrix can be disposed
            ' right after it is assigned.
            myGraphics.Transform = worldMatrix
            worldMatrix.Dispose()
            m_grid.DrawGrid(myGraphics, myPen)

            ' The trace is drawn after the grid so that it sits on top of the grid lines.
            If Not m_trace Is Nothing Then
                m_trace.Paint(myGraphics, m_grid)
            End If


            ' The highlight is filled last, over the trace, and its rectangle is interpreted under
            ' the world transform now in effect.
            If m_highlightOn = True Then
                ' Opacity is a percentage mapped to alpha: 30 gives CInt(76.5), which rounds to
                ' even as 76. Values above 100 give an alpha over 255, which Color.FromArgb
                ' rejects with an exception.
                Dim fillClr As Color = Drawing.Color.FromArgb(CInt(m_highLightOpacity * 255 / 100), m_highLightColor)
                Using fillBrush As New SolidBrush(fillClr)
                    myGraphics.FillRectangle(fillBrush, m_highLightRect)
                End Using
            End If
            myGraphics.Restore(gs)
            myBrush.Dispose()
            myPen.Dispose()
            myFont.Dispose()
        Catch ex As ApplicationException
            'Do nothing 
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns the grid boundary in pixels by mapping its two corners through the world scaling
    ''' matrix, using a temporary Graphics from CreateGraphics that is always disposed in the
    ''' Finally block.
    ''' </summary>
    Public Function GridDisplayCoordinatesPxl() As System.Drawing.Rectangle
        Dim myGridRect As System.Drawing.Rectangle
        Dim myGridBoundary(3) As Single
        Dim ptArry(1) As System.Drawing.PointF
        Dim myGraphics As System.Drawing.Graphics
        Dim scaleTransform As System.Drawing.Drawing2D.Matrix

        myGraphics = Me.CreateGraphics
        Try
            myGridBoundary = m_grid.GridBoundary
            ptArry(0).X = myGridBoundary(0)
            ptArry(0).Y = myGridBoundary(1)
            ptArry(1).X = myGridBoundary(2)
            ptArry(1).Y = myGridBoundary(3)
            scaleTransform = Gbl.WorldScaling(Me.ClientRectangle, m_grid, m_border)
            myGraphics.Transform = scaleTransform
            scaleTransform.Dispose()
            ' Converts from World to Device space using the transform just assigned, so each
            ' corner becomes a pixel position.
            myGraphics.TransformPoints(Drawing.Drawing2D.CoordinateSpace.Device, Drawing.Drawing2D.CoordinateSpace.World, ptArry)
            ' Assigning Single values to Integer fields rounds them. For example, corners (40.4,
            ' 20.6) and (400.5, 280.2) give X 40, Y 21, Width 360 and Height 260. Height is
            ' negative if the second corner maps above the first.
            myGridRect.X = ptArry(0).X
            myGridRect.Y = ptArry(0).Y
            myGridRect.Width = ptArry(1).X - ptArry(0).X
            myGridRect.Height = ptArry(1).Y - ptArry(0).Y

        Finally
            myGraphics.Dispose()
        End Try
        Return myGridRect
    End Function

#Region "Highlighed Regions"

    ''' <summary>
    ''' Keeps the current opacity and color and changes only visibility and the rectangle.
    ''' </summary>
    Public Sub SetHighlightedRectangle(ByVal IsVisible As Boolean, ByVal rect As System.Drawing.RectangleF)
        HighlightedRectangle(IsVisible, CInt(m_highLightOpacity), m_highLightColor, rect)
    End Sub
    ''' <summary>
    ''' Transforms both corners of rect through the DeviceScaling matrix. X comes from the first
    ''' corner, Y from the second, and the height is first Y minus second Y. For example, corners
    ''' mapping to (10, 80) and (60, 20) store X 10, Y 20, Width 50 and Height 60. There is no
    ''' repaint.
    ''' </summary>
    Public Sub HighlightedRectangle(ByVal IsVisible As Boolean, ByVal Opacity As Integer, ByVal color As Drawing.Color, ByVal rect As System.Drawing.RectangleF)
        Dim scaleTransform As Drawing.Drawing2D.Matrix
        Dim rectScaledArry(1) As System.Drawing.PointF
        'set the matrix to transform from world coordinates to device(screen) coordinates
        scaleTransform = Gbl.DeviceScaling(Me.ClientRectangle, m_grid, m_border)
        m_highlightOn = IsVisible
        ' Stored as a percentage; Paint turns it into alpha.
        m_highLightOpacity = Opacity
        m_highLightColor = color
        rectScaledArry(0).X = rect.X : rectScaledArry(0).Y = rect.Y
        rectScaledArry(1).X = rect.X + rect.Width : rectScaledArry(1).Y = rect.Y + rect.Height
        scaleTransform.TransformPoints(rectScaledArry)
        scaleTransform.Dispose()

        m_highLightRect.X = rectScaledArry(0).X
        m_highLightRect.Y = rectScaledArry(1).Y
        m_highLightRect.Width = (rectScaledArry(1).X - rectScaledArry(0).X)
        m_highLightRect.Height = (rectScaledArry(0).Y - rectScaledArry(1).Y)
    End Sub

    Public Sub HighlightedScaledRect(ByVal IsVisible As Boolean, ByVal rect As System.Drawing.RectangleF)
        HighlightedScaledRect(IsVisible, CInt(m_highLightOpacity), m_highLightColor, rect)
    End Sub
    ''' <summary>
    ''' Stores the rectangle exactly as given, with no conversion, and Paint fills it under the
    ''' world transform.
    ''' </summary>
    Public Sub HighlightedScaledRect(ByVal IsVisible As Boolean, ByVal Opacity As Integer, ByVal color As Drawing.Color, ByVal rect As System.Drawing.RectangleF)
        m_highlightOn = IsVisible
        m_highLightOpacity = Opacity
        m_highLightColor = color
        m_highLightRect = rect
    End Sub

    Public Property HighlightColor() As System.Drawing.Color
        Get
            Return m_highLightColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_highLightColor = value
        End Set
    End Property

    ''' <summary>
    ''' Percentage from 0 to 100; values above 100 make Paint's alpha exceed 255.
    ''' </summary>
    Public Property HighlightOpacity() As Integer
        Get
            Return CInt(m_highLightOpacity)
        End Get
        Set(ByVal value As Integer)
            m_highLightOpacity = value
        End Set
    End Property

    Public Function HighlightedRectTmAmp() As System.Drawing.RectangleF
        Return m_highLightRect
    End Function

    ''' <summary>
    ''' Only changes the flag; the highlight disappears on the next paint.
    ''' </summary>
    Public Sub HighLightOff()
        m_highlightOn = False
    End Sub

    Public Sub HighLightOn()
        m_highlightOn = True
    End Sub

    Public Function HighlightIsOn() As Boolean
        Return m_highlightOn
    End Function

#End Region

#Region "Peaks"
    ''' <summary>
    ''' The peak methods dereference m_trace without a check, so Trace must be assigned before any
    ''' of them is called.
    ''' </summary>
    Public Function IndexOfNextPk(ByVal startIdx As Long) As Long
        Return m_trace.NextPeak(startIdx)
    End Function

    Public Function IndexOfAllPeaks() As Long()
        Return m_trace.IndexOfPeaks
    End Function

    Public Function AllPeaks() As System.Drawing.PointF()
        Return m_trace.GetPeaks
    End Function

    Public Function AllPeaksThreshold(ByVal threshold As Single) As System.Drawing.PointF()
        Return m_trace.GetPeaksUsingThreshold(threshold)
    End Function

    Public Function AllPeaksAscending() As System.Drawing.PointF()
        Return m_trace.GetAscendingPeaks
    End Function
    Public Function AllPeaksAscendingThreshold(ByVal threshold As Single) As System.Drawing.PointF()
        Return m_trace.GetAscendingPeaksThreshold(threshold)
    End Function

    Public Function AllPeakTimeSort() As System.Drawing.PointF()
        Return m_trace.GetPeaksTime
    End Function

    Public Function AllPeakTimeSortThreshold(ByVal threshold As Single) As System.Drawing.PointF()
        Return m_trace.GetPeaksTimeThreshold(threshold)
    End Function

    ''' <summary>
    ''' Reverses, in place, the array returned by GetPeaksTime, giving the opposite of its time
    ''' order.
    ''' </summary>
    Public Function AllPeakTimeInverseSort() As System.Drawing.PointF()
        Dim pts() As System.Drawing.PointF = m_trace.GetPeaksTime
        System.Array.Reverse(pts)
        Return pts
    End Function
    ''' <summary>
    ''' The same reversal applied to the threshold-filtered time-ordered peaks.
    ''' </summary>
    Public Function AllPeakTimeInverseSortThreshold(ByVal threshold As Single) As System.Drawing.PointF()
        Dim pts() As System.Drawing.PointF = m_trace.GetPeaksTimeThreshold(threshold)
        System.Array.Reverse(pts)
        Return pts
    End Function

#End Region

#Region "Misc Methods"
    ''' <summary>
    ''' Checks against the current grid definition; like the peak methods, this requires that a
    ''' trace already exists.
    ''' </summary>
    Public Function MarkerIsVisible(ByVal idx As Integer) As Boolean
        Return m_trace.MarkerIsVisible(idx, m_grid)
    End Function
    Public Function GateIsVisible(ByVal idx As Integer) As Boolean
        Return m_trace.GateIsVisible(idx, m_grid)
    End Function

#End Region

End Class
