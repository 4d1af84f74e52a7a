' Lays out, paints and hit-tests a 5 by 5 set of text notations placed around and over a drawing
' area. NotationDef owns the NotationCell array. Before each paint, SetUpNotation measures each
' cell's prefix, text and suffix with the configured font, may widen the four borders to fit that
' text, and gives each cell its rectangle. PaintNotation then draws the visible cells at their
' aligned origins, and the hit-test functions map a point back to an active cell. Measuring and
' layout must run before painting or hit testing, because cell sizes and rectangles are stored
' only by SetUpNotation.
Imports System.Drawing
Imports System.Math

''' <summary>
''' Carries one notation cell's grid position, current text, mouse position and button, and its
''' rectangle in scaled and device coordinates to event handlers.
''' </summary>
Public Class NotationEventArgs
    Inherits EventArgs
    Public Row As Integer = 0
    Public Col As Integer = 0
    Public CurrentText As String = ""
    Public MouseX As Single = 0
    Public MouseY As Single = 0
    Public MouseBtns As Windows.Forms.MouseButtons = Windows.Forms.MouseButtons.None
    Public ScaledRect As RectangleF = New RectangleF(0, 0, 0, 0)
    Public DeviceRect As RectangleF = New RectangleF(0, 0, 0, 0)

    Public Sub New()
    End Sub
    ''' <summary>
    ''' MouseBtns is not a parameter here, so it keeps its default of None unless the caller sets it
    ''' afterwards.
    ''' </summary>
    Public Sub New(ByVal _row As Integer, ByVal _col As Integer, ByVal _currentText As String,
                   ByVal _mouseX As Single, ByVal _mouseY As Single, ByVal _scaledRect As RectangleF, ByVal _deviceRect As RectangleF)
        Row = _row
        Col = _col
        CurrentText = _currentText
        MouseX = _mouseX
        MouseY = _mouseY
        ScaledRect = _scaledRect
        DeviceRect = _deviceRect
    End Sub
End Class

Public Class NotationDef
    'the Notation definition defines if the grid will have notation, what each cell's origin
    'what is in it, and how it is aligned, and any reference text. Reference text

    Public Const NUM_ROWS As Integer = 5
    ''' <summary>
    ''' Row and column indexes 0 and 4 are the outer border cells. Indexes 1 to 3 all share the
    ''' inner span and differ only in alignment.
    ''' </summary>
    Public Const NUM_COLS As Integer = 5
    Const TOP_ROW As Integer = 0
    Const BOT_ROW As Integer = NUM_ROWS - 1
    Const LEFT_COL As Integer = 0
    Const RIGHT_COL As Integer = NUM_COLS - 1

    ''' <summary>
    ''' Set to True by the ClientRect setter to record that a client rectangle has been assigned.
    ''' </summary>
    Private m_ClientRectSet As Boolean = False
    Private m_ClientRect As RectangleF
    Private m_NotationOn As Boolean = True
    ''' <summary>
    ''' The font defaults are copied from Gbl once, when the object is built, so later changes to
    ''' Gbl do not reach an existing instance.
    ''' </summary>
    Private m_FontName As String = Gbl.GridFontName
    Private m_FontSize As Single = Gbl.GridFontSize
    Private m_FontStyle As FontStyle = FontStyle.Regular
    Private m_FontColor As Color = Color.LightGray

    Private m_DynamicBorders As Boolean = False

    ''' <summary>
    ''' Filled by the constructor, so every element exists before any property or paint call indexes
    ''' it.
    ''' </summary>
    Private m_Notation(NUM_ROWS - 1, NUM_COLS - 1) As NotationCell

    Private Function lclMin(ByVal x1 As Single, ByVal x2 As Single) As Single
        If Not x1 = x1 Then 'true if x1(single) is NAN
            lclMin = Min(x1, x2)
        Else
            lclMin = x1
        End If
    End Function
    Private Function lclMax(ByVal x1 As Single, ByVal x2 As Single) As Single
        If Not x1 = x2 Then
            lclMax = Max(x1, x2)
        Else
            lclMax = x1
        End If
    End Function

    ''' <summary>
    ''' SetUpNotation assigns this on every layout. CalcTextSize then uses it as the bounding size
    ''' for each measurement.
    ''' </summary>
    Public Property ClientRect() As RectangleF
        Get
            Return m_ClientRect
        End Get
        Set(ByVal newValue As RectangleF)
            m_ClientRect = newValue
            m_ClientRectSet = True
        End Set
    End Property

    Public Property FontName() As String
        Get
            Return m_FontName
        End Get
        Set(ByVal nm As String)
            m_FontName = nm
        End Set
    End Property
    Public Property FontSize() As Single
        Get
            Return m_FontSize
        End Get
        Set(ByVal sz As Single)
            m_FontSize = sz
        End Set
    End Property
    ''' <summary>
    ''' Sets only the style of the font that CalcTextSize creates for measuring. PaintNotation draws
    ''' with whatever font the caller passes in.
    ''' </summary>
    Public Property FontSyle() As FontStyle
        Get
            Return m_FontStyle
        End Get
        Set(ByVal stl As FontStyle)
            m_FontStyle = stl
        End Set
    End Property
    Public Property FontColor() As System.Drawing.Color
        Get
            Return m_FontColor
        End Get
        Set(ByVal clr As Color)
            m_FontColor = clr
        End Set
    End Property

    ''' <summary>
    ''' As the default property, notation(row, col) reads or writes the prefix. Indexes outside 0 to
    ''' 4 throw IndexOutOfRangeException.
    ''' </summary>
    Default Public Property NotationPrefix(ByVal row As Integer, ByVal col As Integer) As String
        Get
            Return m_Notation(row, col).Prefix
        End Get
        Set(ByVal value As String)
            m_Notation(row, col).Prefix = value
        End Set
    End Property

    Public Property NotationSuffix(ByVal row As Integer, ByVal col As Integer) As String
        Get
            Return m_Notation(row, col).Suffix
        End Get
        Set(ByVal value As String)
            m_Notation(row, col).Suffix = value
        End Set
    End Property

    ''' <summary>
    ''' Row and column are taken as Object and converted with CType, so numeric or numeric-string
    ''' arguments work. Values that cannot convert throw InvalidCastException.
    ''' </summary>
    Public Property NotationVisibilty(ByVal row As Object, ByVal col As Object) As Boolean
        Get
            Return m_Notation(CType(row, Integer), CType(col, Integer)).Visible
        End Get
        Set(ByVal value As Boolean)
            m_Notation(CType(row, Integer), CType(col, Integer)).Visible = value
        End Set
    End Property
    Public Property NotationActive(ByVal row As Object, ByVal col As Object) As Boolean
        Get
            Return m_Notation(CType(row, Integer), CType(col, Integer)).Active
        End Get
        Set(ByVal value As Boolean)
            m_Notation(CType(row, Integer), CType(col, Integer)).Active = value
        End Set
    End Property

    Public Property NotationAlignment(ByVal row As Object, ByVal col As Object) As ContentAlignment
        Get
            Return m_Notation(CType(row, Integer), CType(col, Integer)).Alignment
        End Get
        Set(ByVal value As ContentAlignment)
            m_Notation(CType(row, Integer), CType(col, Integer)).Alignment = value
        End Set
    End Property

    ''' <summary>
    ''' Builds its own font from the stored name, size and style, and measures all 25 cells against
    ''' the client rectangle. The result is cached in each cell's MeasuredSize. The returned
    ''' two-element array is left at zero, and the afnt and rect arguments are not read.
    ''' </summary>
    Public Function CalcTextSize(ByRef g As Graphics, ByVal afnt As Font, ByRef rect As RectangleF) As Single()
        'request the textsize/fit. This potentially could be done in the CellNotation object
        Dim fnt As Font = New Font(m_FontName, m_FontSize, m_FontStyle)
        Dim totalSize(1) As Single
        For irow As Integer = 0 To NUM_ROWS - 1
            For ic As Integer = 0 To NUM_COLS - 1
                m_Notation(irow, ic).TextSize(g, fnt, m_ClientRect)
            Next
        Next
        ' The font is created here, so it is disposed here after every cell has been measured.
        fnt.Dispose()
        Return totalSize
    End Function
    ''' <summary>
    ''' Lays out the 25 cells in pixels before each paint. Column 0 and row 0 are the left and top
    ''' borders, columns and rows 1 to 3 span the grid, column 4 and row 4 are the right and bottom
    ''' borders. With dynamic borders on, each border grows to fit the visible text in it.
    ''' </summary>
    Public Sub SetUpNotation(ByVal g As Graphics, ByVal rect As RectangleF, ByVal border As BorderDefinition)
        ' Holds the pixels each side needs, indexed by SIDES. Each entry starts at zero, so a side
        ' with no visible text asks for no extra room.
        Dim need(SIDES.LAST_SIDE) As Single
        ' Goes through the property so m_ClientRectSet is also set before measuring.
        ClientRect = rect
        CalcTextSize(g, Nothing, m_ClientRect)
        For i As Integer = 0 To NUM_ROWS - 1
            ' Each side needs its widest (left and right) or tallest (top and bottom) visible cell
            ' plus one pixel. Only the border row or column on that side is checked.
            If m_Notation(i, LEFT_COL).Visible Then need(SIDES.LEFT) = Max(need(SIDES.LEFT), m_Notation(i, LEFT_COL).MeasuredSize.Width + 1)
            If m_Notation(TOP_ROW, i).Visible Then need(SIDES.TOP) = Max(need(SIDES.TOP), m_Notation(TOP_ROW, i).MeasuredSize.Height + 1)
            If m_Notation(i, RIGHT_COL).Visible Then need(SIDES.RIGHT) = Max(need(SIDES.RIGHT), m_Notation(i, RIGHT_COL).MeasuredSize.Width + 1)
            If m_Notation(BOT_ROW, i).Visible Then need(SIDES.BOTTOM) = Max(need(SIDES.BOTTOM), m_Notation(BOT_ROW, i).MeasuredSize.Height + 1)
        Next
        For side As Integer = SIDES.FIRST_SIDE To SIDES.LAST_SIDE
            ' Turns pixel need into a fraction of the rect: even sides are divided by width and
            ' odd sides by height. The stored fraction is never below the configured border.
            ' Example: 30 px needed on a 300 px wide rect gives 0.1. With a fixed border of 0.05
            ' the result is 0.1, and with dynamic borders off it stays 0.05.
            border.DynamicBorders(side) = Max(border.Borders(side), If(border.DynamicBordersEnabled, need(side) / If(side Mod 2 = 0, rect.Width, rect.Height), 0))
        Next
        ' gl, gr, gt and gb are the pixel edges of the inner grid. Continuing the example, a rect
        ' with Left 0 and Width 300 gives gl = 30.
        Dim gl As Single = rect.Left + rect.Width * border.DynamicBorders(SIDES.LEFT), gr As Single = rect.Right - rect.Width * border.DynamicBorders(SIDES.RIGHT)
        Dim gt As Single = rect.Top + rect.Height * border.DynamicBorders(SIDES.TOP), gb As Single = rect.Bottom - rect.Height * border.DynamicBorders(SIDES.BOTTOM)
        ' Column boundaries by index: column 0 runs from the rect edge to gl, columns 1 to 3 all
        ' span gl to gr, and column 4 runs from gr to the right edge. Rows follow the same pattern
        ' in t and b.
        Dim l() As Single = {rect.Left, gl, gl, gl, gr}, r() As Single = {gl, gr, gr, gr, rect.Right}
        Dim t() As Single = {rect.Top, gt, gt, gt, gb}, b() As Single = {gt, gb, gb, gb, rect.Bottom}
        For irow As Integer = 0 To NUM_ROWS - 1
            For ic As Integer = 0 To NUM_COLS - 1
                ' FromLTRB with the border fractions can give a negative width if the borders
                ' overlap. The RegionRect setter then flips the rect to a positive size.
                m_Notation(irow, ic).RegionRect = RectangleF.FromLTRB(l(ic), t(irow), r(ic), b(irow))
            Next
        Next
    End Sub
    ''' <summary>
    ''' Counts cells flagged Active, whether or not they are visible.
    ''' </summary>
    Public Function ActiveRegionCnt() As Integer
        Dim total As Integer = 0
        For irow As Integer = 0 To NUM_ROWS - 1
            For i As Integer = 0 To NUM_COLS - 1
                If m_Notation(irow, i).Active Then
                    total += 1
                End If
            Next
        Next
        Return total
    End Function
    Public Property RefText(ByVal row As Object, ByVal col As Object) As String
        Get
            Return m_Notation(CType(row, Integer), CType(col, Integer)).Text
        End Get
        Set(ByVal value As String)
            m_Notation(CType(row, Integer), CType(col, Integer)).Text = value
        End Set
    End Property
    ''' <summary>
    ''' Same cell text as RefText, but with Integer indexes instead of Object.
    ''' </summary>
    Public Property Text(ByVal row As Integer, ByVal col As Integer) As String
        Get
            Return m_Notation(row, col).Text
        End Get
        Set(ByVal value As String)
            m_Notation(row, col).Text = value
        End Set
    End Property
    Public Function TextOrigin(ByVal row As Integer, ByVal col As Integer) As PointF
        Return m_Notation(row, col).TextOrigin
    End Function
    Public Function CellDef(ByVal row As Integer, ByVal col As Integer) As NotationCell
        Return m_Notation(row, col)
    End Function
    ''' <summary>
    ''' Relies on the MeasuredSize from the last SetUpNotation. A cell whose text is larger than its
    ''' region in either direction is skipped silently.
    ''' </summary>
    Public Sub PaintText(ByVal g As Graphics, ByVal fnt As Font, ByVal br As Brush, ByVal row As Integer, ByVal col As Integer)
        If m_Notation(row, col).TextFits Then
            g.DrawString(m_Notation(row, col).CompleteText, fnt, br, m_Notation(row, col).TextOrigin)
        End If
    End Sub

    Public Sub PaintNotation(ByVal g As Graphics, ByVal fnt As Font, ByVal br As Brush)
        For i As Integer = 0 To NUM_ROWS - 1
            For K As Integer = 0 To NUM_COLS - 1
                ' Hidden cells are never drawn, even if their text fits.
                If Not m_Notation(i, K).Visible Then
                    Continue For
                End If

                'when there is no displayable text entry
                If Not m_Notation(i, K).Displayable Then
                    'and the problem is just a length problem,
                    If m_Notation(i, K).DisplayProblemIsLengthOnly Then
                        'we will paint a partial string with a trailing "..."
                        'there are only so many "..." lengths that will fit
                        'try one, then one 6 chars shorter, and finaly 12 chars shorter
                        'if the length of the partial string is only 10 then try no shorter, etc
                        'doing this will be waaay faster than the MeasureString function
                        If m_Notation(i, K).Text.Length > 10 Then
                            ' Trims six characters from Text and appends "..."; the prefix and
                            ' suffix are not included. Example: 20 characters become 14 plus "..."
                            ' (17). If that is too wide they become 11 plus "..." (14), then 8
                            ' plus "..." (11). After that nothing is drawn.
                            Dim s As String = Left(m_Notation(i, K).Text, m_Notation(i, K).Text.Length - 6) + "..."
                            If m_Notation(i, K).RegionSize.Width >= g.MeasureString(s, fnt).Width Then
                                ' Each attempt draws at TextOrigin, which still reflects the full
                                ' measured size. The shortened string therefore starts where the
                                ' untrimmed text would have been aligned.
                                g.DrawString(s, fnt, br, m_Notation(i, K).TextOrigin)
                            Else
                                If s.Length > 10 Then
                                    s = Left(s, s.Length - 6) + "..."
                                    If m_Notation(i, K).RegionSize.Width >= g.MeasureString(s, fnt).Width Then
                                        g.DrawString(s, fnt, br, m_Notation(i, K).TextOrigin)
                                    Else
                                        If s.Length > 10 Then
                                            s = Left(s, s.Length - 6) + "..."
                                            If m_Notation(i, K).RegionSize.Width >= g.MeasureString(s, fnt).Width Then
                                                g.DrawString(s, fnt, br, m_Notation(i, K).TextOrigin)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Displayable cells go through PaintText, which draws the complete prefix,
                    ' text and suffix.
                    PaintText(g, fnt, br, i, K)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Searches in row-major order and returns the first active cell whose region contains pt,
    ''' filling Row and Col. Because inner cells share the same span, several cells can contain one
    ''' point. When the first containing cell in a row is inactive, the rest of that row is skipped
    ''' and the next row is searched.
    ''' </summary>
    Public Function PointInAvticeCell(ByVal pt As PointF, ByRef Row As Integer, ByRef Col As Integer) As Boolean
        'tell us which cell and if its active
        For irow As Integer = 0 To NUM_ROWS - 1
            For ic As Integer = 0 To NUM_COLS - 1
                If m_Notation(irow, ic).PointInRect(pt) Then
                    If m_Notation(irow, ic).Active Then
                        Row = irow
                        Col = ic
                        Return True
                    Else
                        Exit For
                    End If
                End If
            Next
        Next
        ' On a miss both indexes are set to -1, so callers can test either the return value or the
        ' indexes.
        Row = -1
        Col = -1
        Return False
    End Function
    ''' <summary>
    ''' Works like PointInAvticeCell, but tests the measured text box at its aligned origin instead
    ''' of the whole region. It therefore depends on sizes from the last measurement.
    ''' </summary>
    Public Function PointOverAvticeText(ByVal pt As PointF, ByRef Row As Integer, ByRef Col As Integer) As Boolean
        'tell us which cell and if its active
        For irow As Integer = 0 To NUM_ROWS - 1
            For ic As Integer = 0 To NUM_COLS - 1
                If m_Notation(irow, ic).PointOverText(pt) Then
                    If m_Notation(irow, ic).Active Then
                        Row = irow
                        Col = ic
                        Return True
                    Else
                        Exit For
                    End If
                End If
            Next
        Next
        Row = -1
        Col = -1
        Return False
    End Function
    Public Sub New()
        For irow As Integer = 0 To NUM_ROWS - 1
            For icol As Integer = 0 To NUM_COLS - 1
                ' Every cell starts with a single space as text. Visible and Active stay False
                ' until a caller sets them.
                m_Notation(irow, icol) = New NotationCell
                m_Notation(irow, icol).Text = " "
                m_Notation(irow, icol).Row = irow
                m_Notation(irow, icol).Col = icol
            Next
        Next
        ' Column 0 is right-aligned so its text hugs the left edge of the grid. Rows 0 and 3 are
        ' bottom-aligned, rows 1 and 4 top-aligned, and row 2 is middle-aligned.
        m_Notation(0, 0).Alignment = ContentAlignment.BottomRight
        m_Notation(1, 0).Alignment = ContentAlignment.TopRight
        m_Notation(2, 0).Alignment = ContentAlignment.MiddleRight
        m_Notation(3, 0).Alignment = ContentAlignment.BottomRight
        m_Notation(4, 0).Alignment = ContentAlignment.TopRight

        m_Notation(0, 3).Alignment = ContentAlignment.BottomRight
        m_Notation(1, 3).Alignment = ContentAlignment.TopRight
        m_Notation(2, 3).Alignment = ContentAlignment.MiddleRight
        m_Notation(3, 3).Alignment = ContentAlignment.BottomRight
        m_Notation(4, 3).Alignment = ContentAlignment.TopRight

        ' Column 2 is centred, column 1 is left-aligned and column 3 is right-aligned across the
        ' shared inner span. Column 4 is left-aligned to hug the grid's right edge.
        m_Notation(0, 2).Alignment = ContentAlignment.BottomCenter
        m_Notation(1, 2).Alignment = ContentAlignment.TopCenter
        m_Notation(2, 2).Alignment = ContentAlignment.MiddleCenter
        m_Notation(3, 2).Alignment = ContentAlignment.BottomCenter
        m_Notation(4, 2).Alignment = ContentAlignment.TopCenter

        m_Notation(0, 1).Alignment = ContentAlignment.BottomLeft
        m_Notation(1, 1).Alignment = ContentAlignment.TopLeft
        m_Notation(2, 1).Alignment = ContentAlignment.MiddleLeft
        m_Notation(3, 1).Alignment = ContentAlignment.BottomLeft
        m_Notation(4, 1).Alignment = ContentAlignment.TopLeft

        m_Notation(0, 4).Alignment = ContentAlignment.BottomLeft
        m_Notation(1, 4).Alignment = ContentAlignment.TopLeft
        m_Notation(2, 4).Alignment = ContentAlignment.MiddleLeft
        m_Notation(3, 4).Alignment = ContentAlignment.BottomLeft
        m_Notation(4, 4).Alignment = ContentAlignment.TopLeft
    End Sub
End Class
''' <summary>
''' Holds one notation position: its text with optional prefix and suffix, alignment, flags, last
''' measured size, and the region it may draw in.
''' </summary>
Public Class NotationCell
    Private m_Row As Integer
    Private m_Col As Integer
    Private m_TextAlignment As ContentAlignment
    Private m_Text As String
    Private m_Prefix As String = vbNullString
    Private m_Suffix As String = vbNullString
    Private m_Visible As Boolean = False
    Private m_Active As Boolean = False
    Private m_Displayable As Boolean = False
    Private m_Origin As PointF
    Private m_TextSize As SizeF
    ''' <summary>
    ''' A lower bound on the text size. Displayable and DisplayProblemIsLengthOnly compare the
    ''' measured size against it. It stays at zero unless MinSize is set.
    ''' </summary>
    Private m_MinSize As SizeF
    Private m_RegionRect As RectangleF

    ''' <summary>
    ''' Normalises a rectangle with negative size so that Contains and the alignment maths work.
    ''' Example: X = 50 with Width = -20 becomes X = 30 with Width = 20.
    ''' </summary>
    Private Sub RectFixUp()
        '"fix" the rectangle
        If m_RegionRect.Width < 0 Then
            m_RegionRect.X += m_RegionRect.Width
            m_RegionRect.Width = Abs(m_RegionRect.Width)
        End If
        If m_RegionRect.Height < 0 Then
            m_RegionRect.Y += m_RegionRect.Height
            m_RegionRect.Height = Abs(m_RegionRect.Height)
        End If
    End Sub

    Private Function ValidRow(ByVal candidateRow As Integer) As Boolean
        ' Uses non-short-circuit And. Both comparisons are cheap, so the result is the same as
        ' AndAlso.
        Return candidateRow >= 0 And candidateRow <= NotationDef.NUM_ROWS - 1
    End Function
    Private Function ValidCol(ByVal candidateCol As Integer) As Boolean
        Return candidateCol >= 0 And candidateCol <= NotationDef.NUM_COLS - 1
    End Function
    ''' <summary>
    ''' Example: region (10, 20, 100, 40) with measured text 30 by 12 and MiddleCenter gives Y = 20
    ''' + 20 - 6 = 34 and X = 10 + 50 - 15 = 45. An alignment outside these cases leaves the origin
    ''' at 0,0.
    ''' </summary>
    Private Function LclTextOrigin() As PointF
        'determine the top left location for a string of TextSize length, and
        'the alignment and position within the cell defined by m_RegionRect
        Dim origin As PointF
        Select Case m_TextAlignment
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                origin.Y = m_RegionRect.Top
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                origin.Y = m_RegionRect.Top + (m_RegionRect.Height / 2.0F) - (m_TextSize.Height / 2.0)
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                origin.Y = m_RegionRect.Bottom - m_TextSize.Height
        End Select
        Select Case m_TextAlignment
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                origin.X = m_RegionRect.Left
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                origin.X = m_RegionRect.Left + (m_RegionRect.Width / 2.0) - (m_TextSize.Width / 2.0)
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                origin.X = m_RegionRect.Right - m_TextSize.Width
        End Select
        Return origin
    End Function

    Friend Function PointOverText(ByVal pt As PointF) As Boolean
        'true if the point is inside of the text rect
        Return New RectangleF(LclTextOrigin.X, LclTextOrigin.Y, m_TextSize.Width, m_TextSize.Height).Contains(pt.X, pt.Y)
    End Function

    Friend Function TextSize(ByVal g As Graphics, ByVal fnt As Font, ByVal devRect As RectangleF) As SizeF
        'determine the displayable size of the cell
        Try
            ' The layout size bounds the measurement, so long text is measured as wrapped within
            ' devRect. NotationDef passes the whole client rect here, not the cell's region.
            m_TextSize = g.MeasureString(CompleteText, fnt, devRect.Size)
            Return m_TextSize
        Catch ex As Exception
            m_TextSize = New SizeF(0, 0)
            Return m_TextSize
        End Try
    End Function
    Friend ReadOnly Property MeasuredSize() As SizeF
        'the size TextSize last measured
        Get
            Return m_TextSize
        End Get
    End Property
    Public Property MaxSize() As SizeF
        'the maximum allowed notation area 
        Get
            ' This is the same storage as RegionSize. Unlike RegionSize, it does not normalise a
            ' negative size.
            Return m_RegionRect.Size
        End Get
        Set(ByVal newSize As SizeF)
            m_RegionRect.Size = newSize
        End Set
    End Property
    Public Property MinSize() As SizeF
        'the minimum allowed display string... the mins can be either part of the
        'major grid's definition, or that of the min string w/e var is big
        Get
            Return m_MinSize
        End Get
        Set(ByVal newSize As SizeF)
            m_MinSize = newSize
        End Set
    End Property

    Public ReadOnly Property Displayable() As Boolean
        'whether or not the current string can be displayed
        'this requires both having been calculated and that the calculation be current
        Get
            ' True only when the text is at least MinSize in both directions and the region is at
            ' least as big as the text. With MinSize at zero, this reduces to the same test as
            ' TextFits.
            Return (m_MinSize.Width <= m_TextSize.Width) And (m_MinSize.Height <= m_TextSize.Height) And
                (m_RegionRect.Size.Width >= m_TextSize.Width) And (m_RegionRect.Size.Height >= m_TextSize.Height)
        End Get
    End Property
    Public ReadOnly Property DisplayProblemIsLengthOnly() As Boolean
        'whether or not the current string can acompletely displayed
        Get
            ' Same as Displayable without the width check. PaintNotation uses it to tell a
            ' too-long string, which it can shorten, from a too-tall one, which it skips.
            Return (m_MinSize.Width <= m_TextSize.Width) And (m_MinSize.Height <= m_TextSize.Height) And
                (m_RegionRect.Size.Height >= m_TextSize.Height)
        End Get
    End Property
    Public Property Row() As Integer
        Get
            Return m_Row
        End Get
        Set(ByVal value As Integer)
            ' Values outside 0 to 4 are ignored silently and the old row is kept. Col below works
            ' the same way.
            If ValidRow(value) Then
                m_Row = value
            End If
        End Set
    End Property
    Public Property Col() As Integer
        Get
            Return m_Col
        End Get
        Set(ByVal value As Integer)
            If ValidCol(value) Then
                m_Col = value
            End If
        End Set
    End Property
    Public Property Text() As String
        Get
            Return m_Text

        End Get
        Set(ByVal newText As String)
            m_Text = newText
        End Set
    End Property
    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal newVisible As Boolean)
            m_Visible = newVisible
        End Set
    End Property
    Public Property Active() As Boolean
        Get
            Return m_Active
        End Get
        Set(ByVal newActive As Boolean)
            m_Active = newActive
        End Set
    End Property
    Public Property Alignment() As ContentAlignment
        Get
            Return m_TextAlignment
        End Get
        Set(ByVal newAlignment As ContentAlignment)
            m_TextAlignment = newAlignment
        End Set
    End Property
    Public Property Prefix() As String
        Get
            Return m_Prefix
        End Get
        Set(ByVal value As String)
            m_Prefix = value
        End Set
    End Property
    Public Property Suffix() As String
        Get
            Return m_Suffix
        End Get
        Set(ByVal value As String)
            m_Suffix = value
        End Set
    End Property
    Public ReadOnly Property TextOrigin() As PointF
        'the top left corner of where the string will be displayed.
        Get
            ' Recomputed on every read, so it always reflects the current region, alignment and
            ' last measured size.
            m_Origin = LclTextOrigin()
            Return m_Origin
        End Get
    End Property

    Public Property RegionOrigin() As PointF
        'the rectangle that defines where the cell notation can be displayed
        Get
            Return New PointF(m_RegionRect.X, m_RegionRect.Y)
        End Get
        Set(ByVal newOrigin As PointF)
            ' Moves the region without changing its size. RectFixUp is only needed here if the
            ' size is already negative.
            m_RegionRect.X = newOrigin.X
            m_RegionRect.Y = newOrigin.Y
            RectFixUp()
        End Set
    End Property

    Public Property RegionSize() As SizeF
        'the rectangle that defines where the cell notation can be displayed
        Get
            Return m_RegionRect.Size
        End Get
        Set(ByVal newSize As SizeF)
            m_RegionRect.Size = newSize
            RectFixUp()
        End Set
    End Property
    Public Property RegionRect() As RectangleF
        'the rectangle that defines where the cell notation can be displayed
        Get
            Return m_RegionRect
        End Get
        Set(ByVal newRect As RectangleF)
            m_RegionRect = newRect
            RectFixUp()
        End Set
    End Property
    Public Function PointInRect(ByVal pt As PointF) As Boolean
        'true if the point is inside of the cell region rectangle
        Return m_RegionRect.Contains(pt)
    End Function

    Public Function CompleteText() As String
        ' Concatenation treats vbNullString parts as empty, so a cell with no prefix or suffix
        ' yields just its text.
        Return m_Prefix + m_Text + m_Suffix

    End Function
    Public Function TextFits() As Boolean
        'this requires that the TextSize property have been set!
        Return m_TextSize.Width <= m_RegionRect.Width And m_TextSize.Height <= m_RegionRect.Height
    End Function
    Public Sub New()
        m_Row = 0
        m_Col = 0
        m_TextAlignment = ContentAlignment.MiddleCenter
        ' vbNullString is a null reference. CompleteText still works because string concatenation
        ' treats it as empty.
        m_Prefix = vbNullString
        m_Suffix = vbNullString
        m_Text = vbNullString
        m_Visible = False
        m_Active = False
        m_RegionRect = New RectangleF(0, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' The refTxt argument is not stored. Text comes from txt, and Prefix and Suffix default to
    ''' empty strings here, not to vbNullString as in the parameterless constructor.
    ''' </summary>
    Public Sub New(ByVal r As Integer, ByVal c As Integer,
                   ByVal txtAln As ContentAlignment, ByVal refTxt As String, ByVal txt As String, ByVal vis As Boolean, ByVal act As Boolean, Optional ByVal Prefix As String = "", Optional ByVal Suffix As String = "")
        m_Row = r
        m_Col = c
        m_TextAlignment = txtAln
        m_Prefix = Prefix
        m_Suffix = Suffix
        m_Text = txt
        m_Visible = vis
        m_Active = act
        m_RegionRect = New RectangleF(0, 0, 0, 0)
    End Sub

End Class
