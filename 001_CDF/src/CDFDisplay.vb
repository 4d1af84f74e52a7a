' A Windows Forms control that plots a distribution trace on a grid with power in dB across and a
' percentage on a log10 scale down, spanning six decades by default. The control paints the axis
' labels in its margins, while the child CDFGrid paints the border, the grid lines and the trace
' in world units where x is dB and y is log10 of the percent. Both paint handlers read the shared
' m_GridScale. MinPower and MaxPower snap its edges to multiples of 10 and call FixSizing, which
' lays out CDFGrid from the label text size and repaints. Trace, RefPower and DisplayMode only
' store values, so a repaint must be requested afterwards to show them.
Partial Public Class CDFDisplay


    Private Const DEFAULT_FONT_NAME As String = "Arial"
    Private Const DEFAULT_FONT_SIZE As Single = 10.0!
    Private Const DEFAULT_MIN_PWR As Single = 0.0!
    Private Const DEFAULT_MAX_PWR As Single = 40.0!
    Private Const DEFAULT_DISPLAY_MODE As DISPLAY_MODE = DISPLAY_MODE.CDF

    'User Defined Variables
    Private m_Mode As DISPLAY_MODE = DEFAULT_DISPLAY_MODE
    Private m_GridBackground As Color = Color.Black
    Private m_GridColor As Color = Color.Green
    Private m_FontColor As Color = Color.Yellow
    Private m_FontSize As Single = DEFAULT_FONT_SIZE
    Private m_TraceColor As Color = Color.LightGreen
    Private m_Trace() As PointF = New PointF(0) {}
    Private m_AutoScale As Boolean = True
    ''' <summary>
    ''' Left is the lowest dB, Top the highest percent and Height is negative, so the defaults span
    ''' -10 to 20 dB across and 100% down to Top+Height = 0.0001% (log10 from 2 to -4, six decades).
    ''' </summary>
    Private m_GridScale As RectangleF = New RectangleF(-10, 100, 30, -99.9999)

    'Computed Variables
    Private m_Font As Font
    Private m_RefInDBM As Single = 0

    Public Sub New()
        InitializeComponent()
        ' The control's own surface carries the axis labels, while CDFGrid's handler draws the
        ' grid and trace.
        AddHandler Me.Paint, AddressOf CDFDisplay_Paint
    End Sub

    Private Sub FixSizing()
        ' The widest percent label sets the margins: one label width on each side, 1.5 label
        ' heights above, and 2.5 below for the dB row and the reference line under it.
        Dim labelSize As SizeF = Me.CreateGraphics.MeasureString("100.0000%", Font)
        With Me.CDFGrid
            .Location = New Point(labelSize.Width, labelSize.Height * 1.5)
            .Size = New Point(Me.ClientRectangle.Width - (labelSize.Width * 2), Me.ClientRectangle.Height - (labelSize.Height * 4))
        End With
        Me.Refresh()
        Return
    End Sub

    Public Property DisplayMode() As DISPLAY_MODE
        Get
            Return m_Mode
        End Get
        Set(ByVal value As DISPLAY_MODE)
            ' Setting the mode does not repaint.
            m_Mode = value
        End Set
    End Property
    Public Property RefPower() As Single
        Get
            Return m_RefInDBM
        End Get
        Set(ByVal value As Single)
            ' Only shown in the label under the dB axis; setting it does not repaint.
            m_RefInDBM = value
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property GridBackground() As Color
        Get
            ' The background lives only on CDFGrid, so the label margins keep the control's own
            ' BackColor.
            Return Me.CDFGrid.BackColor
        End Get
        Set(ByVal value As Color)
            Me.CDFGrid.BackColor = value
            Me.Refresh()
            Return
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property GridColor() As Color
        Get
            Return m_GridColor
        End Get
        Set(ByVal value As Color)
            m_GridColor = value
            Me.Refresh()
            Return
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property FontColor() As Color
        Get
            Return m_FontColor
        End Get
        Set(ByVal value As Color)
            m_FontColor = value
            Me.ForeColor = value
            Return
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> _
    Public Property TraceColor() As Color
        Get
            Return m_TraceColor
        End Get
        Set(ByVal value As Color)
            m_TraceColor = value
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property Trace() As PointF()
        Get
            ' Hands out the stored array itself, so edits to it change what the next paint draws.
            Return m_Trace
        End Get
        Set(ByVal value As PointF())
            Try
                ' Clone gives the control its own copy, so later changes to the caller's array do
                ' not alter the plot; a Nothing value throws inside Clone, the exception is
                ' swallowed and the previous trace stays.
                m_Trace = value.Clone
            Catch ex As Exception
            End Try

        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property MaxPower() As Single
        Get
            Return m_GridScale.Left + m_GridScale.Width
        End Get
        Set(ByVal mpValue As Single)
            ' Rounds up to the next multiple of 10 and moves only the right edge: 20 stays 20,
            ' 19.5 takes the Ceiling branch to 20, 23.4 floors to 23 and becomes (2+1)*10 = 30,
            ' and -13.4 floors to -14 and becomes (-2+1)*10 = -10.
            If mpValue Mod 10.0! = 0 Then
                m_GridScale.Width = mpValue - m_GridScale.Left
            ElseIf Math.Ceiling(CType(mpValue, Double)) Mod 10 = 0 Then
                m_GridScale.Width = Math.Ceiling(CType(mpValue, Double)) - m_GridScale.Left
            Else
                Dim tmpValue As Int32 = Math.Floor(CType(mpValue, Double))
                m_GridScale.Width = ((Math.Floor(tmpValue / 10) + 1) * 10) - m_GridScale.Left
            End If
            FixSizing()
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property MinPower() As Single
        Get
            Return m_GridScale.Left
        End Get
        Set(ByVal mpValue As Single)
            ' The right edge is held before Location moves, so the new Left rounds down to a
            ' multiple of 10 without shifting MaxPower; with Left -10 and Right 20, setting -13.4
            ' floors to -14, gives Left -20 and Width 20 - (-20) = 40.
            Dim tmpMaxPower As Object = m_GridScale.Right 'Hold max power value.
            If mpValue Mod 10.0! = 0 Then
                m_GridScale.Location = New PointF(mpValue, m_GridScale.Top)
            ElseIf Math.Floor(CType(mpValue, Double)) Mod 10 = 0 Then
                m_GridScale.Location = New PointF(Math.Floor(CType(mpValue, Double)), m_GridScale.Top)
            Else
                Dim tmpValue As Int32 = Math.Floor(CType(mpValue, Double))
                m_GridScale.Location = New PointF((Math.Floor(tmpValue / 10)) * 10, m_GridScale.Top)
            End If
            m_GridScale.Size = New SizeF(tmpMaxPower - m_GridScale.Left, m_GridScale.Height)
            FixSizing()
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Private Property GridScale() As RectangleF
        Get
            Return m_GridScale
        End Get
        Set(ByVal gsValue As RectangleF)
            ' Replaces the whole scale without laying out or repainting.
            m_GridScale = New RectangleF(gsValue.X, gsValue.Y, gsValue.Width, gsValue.Height)
        End Set
    End Property

    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
            ' Label size depends on the font, so the grid is laid out again.
            FixSizing()
        End Set
    End Property

    Private Sub CDFDisplay_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        FixSizing()
        Return
    End Sub

    Private Sub CDFDisplay_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Axis labels in the margins FixSizing leaves: one percent label per decade left of the
        ' grid, the dB value of each 10 dB line below it, and the reference power under those.
        Dim g As Graphics = e.Graphics
        Dim fBrush As New SolidBrush(m_FontColor)
        Dim lineHeight As Single = g.MeasureString("100.0000%", Font).Height
        Dim pcFormat As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
        Dim dbFormat As New StringFormat With {.Alignment = StringAlignment.Center}
        For Each pc As PER_CENT_VALUES In [Enum].GetValues(GetType(PER_CENT_VALUES))
            ' Row pc sits pc sixths of the way down the grid and reads Top/10^pc: with Top 100,
            ' row 0 is 100.0000% at the top edge and row 6 is 0.0001% at the bottom, matching the
            ' six decades the grid draws by default.
            g.DrawString(Format(m_GridScale.Top / 10 ^ pc, "0.0000") & "%", Font, fBrush, Me.CDFGrid.Left, Me.CDFGrid.Top + Me.CDFGrid.Height * pc / PER_CENT_VALUES.V_000_000_PER_CENT, pcFormat)
        Next
        ' With Left -10 and Right 20 this labels -10, 0, 10 and 20 dB at 0, 1/3, 2/3 and the full
        ' width of the grid.
        For dB As Single = m_GridScale.Left To m_GridScale.Right Step 10
            g.DrawString(dB & " dB", Font, fBrush, Me.CDFGrid.Left + (dB - m_GridScale.Left) * Me.CDFGrid.Width / m_GridScale.Width, Me.CDFGrid.Bottom + lineHeight / 2, dbFormat)
        Next
        g.DrawString("Ref " & Format(m_RefInDBM, "0.00") & " dBm", Font, fBrush, Me.CDFGrid.Left + Me.CDFGrid.Width / 2, Me.CDFGrid.Bottom + lineHeight * 1.5, dbFormat)
        fBrush.Dispose() : pcFormat.Dispose() : dbFormat.Dispose()
    End Sub

    Private Sub CDFGrid_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles CDFGrid.Paint
        Dim g As Graphics = e.Graphics
        ' Counts the log decades between Top and Bottom: log10(100) - log10(0.0001) = 2 - (-4) =
        ' 6. H_Divisions counts 10 dB columns from MinDBM to Right, 3 for -10 to 20.
        Dim H_Decades As Single = Math.Round(Math.Log10(m_GridScale.Top) - Math.Log10(m_GridScale.Top + m_GridScale.Height))
        Dim MinDBM As Object = Math.Floor(m_GridScale.Left / 10) * 10
        Dim H_Divisions As Single = (IIf(Math.Ceiling(m_GridScale.Right / 10) * 10 = m_GridScale.Right, Math.Ceiling((m_GridScale.Right) / 10) * 10, (Math.Ceiling((m_GridScale.Right) / 10) + Double.PositiveInfinity) * 10) - MinDBM) / 10
        ' With no decade or no column there is nothing to scale by, so painting stops before the
        ' transform is built.
        If (H_Decades < 1) Or (H_Divisions < 1) Then Exit Sub
        Dim gPen As New Pen(m_GridColor, 0.01!)

        g.ResetTransform()
        ' The border is drawn in pixels before any transform is set.
        g.DrawRectangle(gPen, Me.CDFGrid.ClientRectangle.Left, Me.CDFGrid.ClientRectangle.Top, Me.CDFGrid.ClientRectangle.Width - 1, Me.CDFGrid.ClientRectangle.Height - 1) 'Border
        ' From here on drawing is in world units. The translate is prepended, so a point is
        ' shifted first and then scaled: (dB, log10 v) lands at pixel x (dB - Left) * width /
        ' Width and pixel y (log10 Top - log10 v) * height / decades, putting 100% on the top edge
        ' and 0.0001% on the bottom.
        g.ScaleTransform(Me.CDFGrid.ClientRectangle.Width / m_GridScale.Width, -Me.CDFGrid.ClientRectangle.Height / CType(Math.Round(H_Decades), Integer)) 'Flip y axis for drawing (negative is positive)
        g.TranslateTransform(-m_GridScale.Left, -Math.Log10(m_GridScale.Top))

        'Lines (inner)
        Dim tmpValue As Object = m_GridScale.Top / 10
        Dim tmpStep As Single = 0.0!
        ' Each decade gets nine horizontal lines at 1 to 9 times its lower bound: with Top 100 the
        ' first decade draws 10, 20 ... 90 and the sixth draws 0.0001 ... 0.0009; the 100% line is
        ' left to the border.
        For decade As Integer = 1 To CType(Math.Round(H_Decades), Integer)
            For cntr As Integer = 1 To 9
                tmpStep = Math.Log10(cntr * tmpValue)
                g.DrawLine(gPen, m_GridScale.Left, tmpStep, m_GridScale.Right, tmpStep)
            Next
            tmpValue /= 10
        Next

        'Lines (middle)
        Dim intStart = m_GridScale.Left
        Dim intTop As Single, intBottom As Single
        intTop = Math.Log10(m_GridScale.Top)
        intBottom = Math.Log10(m_GridScale.Bottom)
        tmpStep = 0.0!
        ' Each 10 dB column draws a solid line at its left edge, fine dashes at +1 to +4 and +6 to
        ' +9 dB, and a coarser dash at +5; the last column's right edge is left to the border.
        ' Setting DashPattern switches the pen to a custom dash style, which is why each pass
        ' first resets it to Solid.
        For x As Integer = 0 To CType(H_Divisions - 1, Integer)
            'Solid line segment
            gPen.DashStyle = Drawing2D.DashStyle.Solid
            g.DrawLine(gPen, MinDBM + (x * 10), intTop, MinDBM + (x * 10), intBottom)

            '1dB line segmnets (below/above)
            gPen.DashPattern = New Single() {CSng(H_Decades / 300), CSng(H_Decades / 300)}
            For cnt1dB As Integer = 1 To 4
                tmpStep = MinDBM + (x * 10) + cnt1dB
                g.DrawLine(gPen, tmpStep, intTop, tmpStep, intBottom)
            Next

            '5dB line segments (below/above)
            gPen.DashPattern = New Single() {CSng(H_Decades / 100), CSng(H_Decades / 100)}
            tmpStep = MinDBM + (x * 10) + 5
            g.DrawLine(gPen, tmpStep, intTop, tmpStep, intBottom)

            '1dB line segments (below/above)
            gPen.DashPattern = New Single() {CSng(H_Decades / 300), CSng(H_Decades / 300)}
            For cnt1dB As Integer = 6 To 9
                tmpStep = MinDBM + (x * 10) + cnt1dB
                g.DrawLine(gPen, tmpStep, intTop, tmpStep, intBottom)
            Next
        Next
        ' Traces of five points or fewer are not drawn.
        If m_Trace.Length > 5 Then
            If m_Mode <> DISPLAY_MODE.POWER_DENSITY Then
                ' X is dB and Y is a percent plotted as log10, so every Y must be positive, since
                ' Log10 of 0 is negative infinity. A zero-width pen draws one pixel wide whatever
                ' the world scale. CDF and CCDF are drawn the same way.
                Dim mp_TraceLine As Pen = New Pen(m_TraceColor, 0.0!)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                For a As Integer = m_Trace.GetLowerBound(0) + 1 To m_Trace.GetUpperBound(0)
                    g.DrawLine(mp_TraceLine, m_Trace(a - 1).X, CType(Math.Log10(m_Trace(a - 1).Y), Single), m_Trace(a).X, CType(Math.Log10(m_Trace(a).Y), Single))
                Next
                mp_TraceLine.Dispose()
            Else
                Dim myBrush As SolidBrush = New SolidBrush(Color.FromArgb(95, m_TraceColor))
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' One slot longer than the trace, so point a-1 goes into slot a and slot 0 stays
                ' an empty rectangle. Each bar is centred on its X with width half the gap between
                ' the first two points, so X is taken as evenly spaced, and rises from
                ' log10(0.0001) = -4 to log10(Y). With 1 dB spacing and Y = 1%, a bar spans X-0.25
                ' to X+0.25 and from -4 up to 0.
                Dim myRect(m_Trace.Length) As RectangleF
                Dim myWidth = ((m_Trace(1).X - m_Trace(0).X) / 2)
                Dim myFloor As Object = myWidth / 2
                Dim yFloor As Object = 0.0001
                For a As Integer = m_Trace.GetLowerBound(0) + 1 To m_Trace.GetUpperBound(0) + 1
                    myRect(a) = New RectangleF(m_Trace(a - 1).X - myFloor, CType(Math.Log10(yFloor), Single), CType(myWidth, Single), -(Math.Log10(yFloor) - Math.Log10(m_Trace(a - 1).Y)))
                Next
                g.FillRectangles(myBrush, myRect)
            End If
        End If
        gPen.Dispose()
    End Sub

    ''' <summary>
    ''' Each value is a label row index and the power of ten that divides Top for that row;
    ''' V_000_000_PER_CENT = 6 is also the divisor that spaces the rows.
    ''' </summary>
    Public Enum PER_CENT_VALUES
        V_100_000_PER_CENT = 0
        V_010_000_PER_CENT = 1
        V_001_000_PER_CENT = 2
        V_000_100_PER_CENT = 3
        V_000_010_PER_CENT = 4
        V_000_001_PER_CENT = 5
        V_000_000_PER_CENT = 6
    End Enum
    ''' <summary>
    ''' Painting only tells POWER_DENSITY (bars) apart from the other two (a line).
    ''' </summary>
    Public Enum DISPLAY_MODE
        CDF = 0
        CCDF = 1
        POWER_DENSITY = 2
    End Enum

End Class
