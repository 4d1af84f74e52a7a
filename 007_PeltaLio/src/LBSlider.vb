''' <summary>
''' Draws a horizontal slider with a tick-marked scale and a needle, and lets the user set its value
''' by clicking or dragging. The mouse handlers pass the pointer's X through LimitedPos,
''' Position2Value and LimitedVal, store the result in the field directly, repaint and raise
''' ValueChanged, while the Value property clamps to Min..Max and raises the same event. Paint,
''' Position2Value and Value2Position share one linear mapping that puts Min half a margin in from
''' the left edge, where m_OverRun holds that margin and is recomputed on each resize. Paint also
''' overwrites m_MinorTick with the step it picks, which MinorTicksPainted reads later. Every
''' property setter ends with a synchronous Refresh.
''' </summary>
Public Class LBSlider

    ''' <summary>
    ''' m_OverRun is the client width divided by this, split evenly between both ends, so a
    ''' 200-pixel control gets 10 pixels, 5 on each side. The 0.05 in Position2Value and
    ''' Value2Position is the same twentieth.
    ''' </summary>
    Private Const OVER_RUN_FACTOR As Integer = 20
    ''' <summary>
    ''' Upper bound accepted by the MajorTick setter.
    ''' </summary>
    Public Const MAX_VALUE As Double = 50000.0
    Public Const DEFAULT_MAX As Double = 26.5
    Public Const MIN_VALUE As Double = 0.0
    Public Const DEFAULT_FONT_NAME As String = "Arial"
    Public Const DEFAULT_FONT_SIZE As Single = 9.0
    Public Const DEFAULT_MIN As Double = 0.01
    Public Const DEFAULT_VALUE As Double = 1.0
    Public Const DEFAULT_MAJOR_TICK As Double = 1.0
    Public Const DEFAULT_MINOR_TICK As Double = 0.2
    Public Const DEFAULT_SHOW_MINOR_TICKS As Boolean = True
    Public Const DEFAULT_SHOW_MAJOR_TICKS As Boolean = True
    Public Const DEFAULT_SHOW_FIRST_MINOR_TICK As Boolean = True
    Public Const DEFAULT_SHOW_FIRST_MAJOR_TICK As Boolean = True
    Public Const DEFAULT_SHOW_LAST_MINOR_TICK As Boolean = True
    Public Const DEFAULT_SHOW_LAST_MAJOR_TICK As Boolean = True
    Public DEFAULT_NEEDLE_COLOR As Color = Color.Blue
    Public DEFAULT_NEEDLE_WARNING_COLOR As Color = Color.Red
    Public DEFAULT_GAUGE_COLOR As Color = Color.Black

    Public Event ValueChanged(ByVal sender As LBSlider, ByVal newValue As Double)

    Private m_Value As Double = DEFAULT_VALUE
    Private m_Max As Double = DEFAULT_MAX
    Private m_Min As Double = DEFAULT_MIN
    ''' <summary>
    ''' Field initializers run in order, so the warning limits start at 0.01 and 26.5 and do not
    ''' follow later changes to Min or Max. With these defaults Value is clamped into the same band,
    ''' so the needle keeps its normal colour until a limit is narrowed.
    ''' </summary>
    Private m_LowerNeedleWaringValue As Double = m_Min
    Private m_UpperNeedleWaringValue As Double = m_Max
    Private m_MajorTick As Double = DEFAULT_MAJOR_TICK
    Private m_MinorTick As Double = DEFAULT_MINOR_TICK
    Private m_ShowMajorTicks As Boolean = True
    Private m_ShowMinorTicks As Boolean = True
    Private m_ShowFirstMajorTick As Boolean = True
    Private m_ShowFirstMinorTick As Boolean = True
    Private m_ShowLastMajorTick As Boolean = True
    Private m_ShowLastMinorTick As Boolean = True
    Private m_NeedleColor As Color = DEFAULT_NEEDLE_COLOR
    Private m_NeedleWarningColor As Color = DEFAULT_NEEDLE_WARNING_COLOR
    Private m_GaugeColor As Color = DEFAULT_GAUGE_COLOR
    Private m_Units As String = "GHz"
    Private m_ShortUnits As String = "G"
    ''' <summary>
    ''' Evaluated once when the instance is built, from the width at that moment.
    ''' LBSlider_SizeChanged recomputes it, and the Double quotient is rounded to Integer on
    ''' assignment.
    ''' </summary>
    Private m_OverRun As Integer = Me.ClientRectangle.Width / OVER_RUN_FACTOR

    ''' <summary>
    ''' Clamps a mouse X to the drawn scale, between half the overrun and the right edge less half
    ''' the overrun. With width 200 and m_OverRun 10, x = -3 gives 5 and x = 250 gives 195.
    ''' </summary>
    Private Function LimitedPos(ByVal x As Integer) As Integer
        If x < m_OverRun / 2 Then
            Return m_OverRun / 2
        ElseIf x > Me.ClientRectangle.Left + Me.ClientRectangle.Width - m_OverRun / 2 Then
            Return Me.ClientRectangle.Left + Me.ClientRectangle.Width - m_OverRun / 2
        End If
        Return x
    End Function

    ''' <summary>
    ''' The mouse path needs this second clamp because LimitedPos allows one pixel past the point
    ''' where Position2Value reaches Max, which is 195 against 194 on a 200-pixel control.
    ''' </summary>
    Private Function LimitedVal(ByVal y As Double) As Double
        If y < m_Min Then
            Return m_Min
        ElseIf y > m_Max Then
            Return m_Max
        End If
        Return y
    End Function

    ''' <summary>
    ''' Linear map from pixel to value, with Min at 2.5% of the width and Max at 97.5% of the width
    ''' less one pixel. With width 200, Min 0.01 and Max 26.5, the slope is 26.49 / 189 ≈ 0.1402, so
    ''' x = 5 gives 0.01 and x = 194 gives 26.5.
    ''' </summary>
    Private Function Position2Value(ByVal x As Integer) As Double
        Dim slope As Double
        Dim yint As Double
        slope = (m_Max - m_Min) / (Me.ClientRectangle.Width * 0.95 - 1)
        yint = m_Min - slope * Me.ClientRectangle.Width * 0.05 / 2
        Return (slope * x + yint)
    End Function

    ''' <summary>
    ''' Inverse of Position2Value, solving x = (y - yint) / slope, with the Double rounded to the
    ''' nearest Integer on return. With the numbers above, yint ≈ -0.691, so 1.0 maps to about 12.06
    ''' and becomes pixel 12.
    ''' </summary>
    Private Function Value2Position(ByVal y As Double) As Integer
        Dim slope As Double
        Dim yint As Double
        slope = (m_Max - m_Min) / (Me.ClientRectangle.Width * 0.95 - 1)
        yint = m_Min - slope * Me.ClientRectangle.Width * 0.05 / 2
        Return (y - yint) / slope
    End Function

    ''' <summary>
    ''' Pixel spacing between ticks of the given step: the drawn width (client width less overrun)
    ''' divided by the number of steps in Min..Max. Width 200, overrun 10, range 26.49 and step 1
    ''' give 190 / 26.49 ≈ 7.2. A step of 0 turns the step count into infinity and returns 0, so
    ''' every &gt; 5 test fails and nothing is drawn.
    ''' </summary>
    Private Function PixelsPerTick(ByVal tickSpacing As Double)
        Return (Me.ClientRectangle.Width - m_OverRun) / ((m_Max - m_Min) / tickSpacing)
    End Function

    ''' <summary>
    ''' Reads m_MinorTick as the last paint with minor ticks shown left it: a tenth, quarter or half
    ''' of the major step, or 0.2 before any such paint. The answer therefore follows the most
    ''' recent repaint.
    ''' </summary>
    Public Function MinorTicksPainted() As Boolean
        Return PixelsPerTick(m_MinorTick) > 5
    End Function

    ''' <summary>
    ''' Uses the same 5-pixel threshold Paint applies before drawing major ticks, without looking at
    ''' ShowMajorTicks.
    ''' </summary>
    Public Function MajorTickPainted() As Boolean
        Return PixelsPerTick(m_MajorTick) > 5
    End Function

    ''' <summary>
    ''' Reports whether Min and Max, each formatted with no decimals and followed by the units
    ''' string, are shorter than a quarter of the control's height and narrower than one major-tick
    ''' spacing. It measures on its own Graphics and disposes it before returning. Paint does not
    ''' call it, and Paint tests label height against half the height instead.
    ''' </summary>
    Public Function LongNotationPainted() As Boolean

        Dim g As Graphics
        Dim minString As Object
        Dim maxString As Object
        Dim minValueSize As SizeF
        Dim maxValueSize As SizeF
        Dim drawValue As Boolean
        drawValue = False
        g = Me.CreateGraphics

        ' F0 rounds to a whole number, so a Min of 0.01 is measured as 0 followed by the units.
        minString = String.Format("{0:F0}" & m_Units, m_Min)
        minValueSize = g.MeasureString(minString, Me.Font)
        maxString = String.Format("{0:F0}" & m_Units, m_Max)
        maxValueSize = g.MeasureString(maxString, Me.Font)
        If (minValueSize.Height < Me.ClientRectangle.Height / 4) And (minValueSize.Width < Me.PixelsPerTick(m_MajorTick)) Then
            If (maxValueSize.Height < Me.ClientRectangle.Height / 4) And (maxValueSize.Width < Me.PixelsPerTick(m_MajorTick)) Then
                drawValue = True
            End If
        End If
        g.Dispose()
        Return drawValue

    End Function

    ''' <summary>
    ''' Runs the same test as LongNotationPainted on the bare numbers, without units.
    ''' </summary>
    Public Function ShortNotationPainted() As Boolean

        Dim g As Graphics
        Dim minString As Object
        Dim maxString As Object
        Dim minValueSize As SizeF
        Dim maxValueSize As SizeF
        Dim drawValue As Boolean
        drawValue = False
        g = Me.CreateGraphics

        minString = String.Format("{0:F0}", m_Min)
        minValueSize = g.MeasureString(minString, Me.Font)
        maxString = String.Format("{0:F0}", m_Max)
        maxValueSize = g.MeasureString(maxString, Me.Font)
        If (minValueSize.Height < Me.ClientRectangle.Height / 4) And (minValueSize.Width < Me.PixelsPerTick(m_MajorTick)) Then
            If (maxValueSize.Height < Me.ClientRectangle.Height / 4) And (maxValueSize.Width < Me.PixelsPerTick(m_MajorTick)) Then
                drawValue = True
            End If
        End If
        g.Dispose()
        Return drawValue

    End Function

    Public Property UnitsString() As String
        Get
            Return m_Units
        End Get
        Set(value As String)
            m_Units = value
            Me.Refresh()
        End Set
    End Property

    Public Property GaugeColor() As Color
        Get
            Return m_GaugeColor
        End Get
        Set(value As Color)
            m_GaugeColor = value
            Me.Refresh()
        End Set
    End Property

    Public Property NeedleColor() As Color
        Get
            Return m_NeedleColor
        End Get
        Set(value As Color)
            m_NeedleColor = value
            Me.Refresh()
        End Set
    End Property

    Public Property NeedelWarningColor() As Color
        Get
            Return m_NeedleWarningColor
        End Get
        Set(value As Color)
            m_NeedleWarningColor = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' The needle takes the warning colour when Value is above this. Nothing ties it to Max or to
    ''' LowerNeedleWarningValue.
    ''' </summary>
    Public Property UpperNeedleWarningValue() As Double
        Get
            Return m_UpperNeedleWaringValue
        End Get
        Set(value As Double)
            m_UpperNeedleWaringValue = value
            Me.Refresh()
        End Set
    End Property

    Public Property LowerNeedleWarningValue() As Double
        Get
            Return m_LowerNeedleWaringValue
        End Get
        Set(value As Double)
            m_LowerNeedleWaringValue = value
            Me.Refresh()
        End Set
    End Property

    Public Property ShowMajorTicks() As Boolean
        Get
            Return m_ShowMajorTicks
        End Get
        Set(value As Boolean)
            m_ShowMajorTicks = value
            Me.Refresh()
        End Set
    End Property

    Public Property ShowMinorTicks() As Boolean
        Get
            Return m_ShowMinorTicks
        End Get
        Set(value As Boolean)
            m_ShowMinorTicks = value
            Me.Refresh()
        End Set
    End Property

    Public Property ShowFirstMajorTickMark() As Boolean
        Get
            Return m_ShowFirstMajorTick
        End Get
        Set(value As Boolean)
            m_ShowFirstMajorTick = value
            Me.Refresh()
        End Set
    End Property

    Public Property ShowFirstMinorTickMark() As Boolean
        Get
            Return m_ShowFirstMinorTick
        End Get
        Set(value As Boolean)
            m_ShowFirstMinorTick = value
            Me.Refresh()
        End Set
    End Property

    Public Property ShowLastMajorTickMark() As Boolean
        Get
            Return m_ShowLastMajorTick
        End Get
        Set(value As Boolean)
            m_ShowLastMajorTick = value
            Me.Refresh()
        End Set
    End Property

    Public Property ShowLastMinorTickMark() As Boolean
        Get
            Return m_ShowLastMinorTick
        End Get
        Set(value As Boolean)
            m_ShowLastMinorTick = value
            Me.Refresh()
        End Set
    End Property

    Public Property Value() As Double
        Get
            Return m_Value
        End Get
        Set(ByVal value As Double)
            ' Out-of-range input is pinned to the nearest bound, so 30 with Max 26.5 stores 26.5.
            ' ValueChanged is raised on every set, even when the stored value is unchanged, and it
            ' is raised before the repaint, whereas the mouse handlers repaint first.
            If value > m_Max Then
                m_Value = m_Max
            ElseIf value < m_Min Then
                m_Value = m_Min
            Else
                m_Value = value
            End If
            RaiseEvent ValueChanged(Me, m_Value)
            Me.Refresh()
        End Set
    End Property

    Public Property Max() As Double
        Get
            Return m_Max
        End Get
        Set(ByVal value As Double)
            ' A Max not above Min is ignored without error, but the control still repaints. Value
            ' and the warning limits are left as they are.
            If value > m_Min Then
                m_Max = value
            End If
            Me.Refresh()
        End Set
    End Property

    Public Property Min() As Double
        Get
            Return m_Min
        End Get
        Set(ByVal value As Double)
            ' Mirrors Max and accepts only values below the current Max. Moving both bounds above
            ' the old Max therefore needs Max set first.
            If value < m_Max Then
                m_Min = value
            End If
            Me.Refresh()
        End Set
    End Property

    Public Property MajorTick() As Double
        Get
            Return m_MajorTick
        End Get
        Set(ByVal value As Double)
            ' Steps from 0 to MAX_VALUE inclusive are accepted. A step of 0 makes PixelsPerTick
            ' return 0, which hides all ticks and labels.
            If value >= 0.0 And value <= LBSlider.MAX_VALUE Then
                m_MajorTick = value
            End If
            Me.Refresh()
        End Set
    End Property


    Private Sub LBSlider_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Capturing the mouse keeps MouseMove and MouseUp coming to this control when a drag
        ' leaves its bounds. The other two handlers act only while capture is held.
        Me.Capture = True
        ' The pixel is clamped to the scale, mapped to a value and clamped again, then written to
        ' the field, bypassing the Value setter.
        m_Value = LimitedVal(Position2Value(LimitedPos(e.X)))
        Me.Refresh()
        RaiseEvent ValueChanged(Me, m_Value)
    End Sub

    Private Sub LBSlider_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Without capture the movement is a plain hover and leaves the value alone.
        If Me.Capture = True Then
            m_Value = LimitedVal(Position2Value(LimitedPos(e.X)))
            Me.Refresh()
            RaiseEvent ValueChanged(Me, m_Value)
        End If
    End Sub

    Private Sub LBSlider_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Me.Capture = True Then
            m_Value = LimitedVal(Position2Value(LimitedPos(e.X)))
            Me.Refresh()
            RaiseEvent ValueChanged(Me, m_Value)
            ' Capture is released only after the final value has been stored and announced.
            Me.Capture = False
        End If
    End Sub

    ''' <summary>
    ''' Draws, in order, a baseline, the minor ticks, the major ticks with optional labels, and then
    ''' the needle on top. Tick locations are Single and advance by repeated addition.
    ''' </summary>
    Private Sub LBSlider_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As System.Drawing.Graphics
        Dim baseRect As Rectangle
        Dim minorTickLoc As Single
        Dim majorTickLoc As Single
        Dim x As Integer
        Dim labelTextStr As String
        Dim longNotation As Boolean
        Dim mediumNotation As Boolean
        Dim shortNotation As Boolean
        g = e.Graphics

        ' A one-pixel line two pixels above the bottom, spanning the width less the overrun, so it
        ' covers the same pixel range LimitedPos allows.
        baseRect = New Rectangle(Me.ClientRectangle.Left + m_OverRun / 2, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 2, Me.ClientRectangle.Width - m_OverRun, 1)
        g.FillRectangle(Brushes.Black, baseRect)

        If m_ShowMinorTicks = True Then
            ' Tries a tenth of the major step first, then a quarter, then a half, and keeps the
            ' first that leaves more than 5 pixels between ticks, storing that step in
            ' m_MinorTick. With the defaults on a 200-pixel control these give about 0.72, 1.8 and
            ' 3.6 pixels, so no minor ticks are drawn.
            m_MinorTick = m_MajorTick / 10
            If PixelsPerTick(m_MinorTick) > 5 Then
                ' First multiple of the step at or above Min, so Min 0.01 with step 0.1 starts at
                ' 0.1.
                minorTickLoc = Math.Ceiling(m_Min / m_MinorTick) * m_MinorTick
                Dim majorTickPosition As Single
                majorTickPosition = Math.Ceiling(m_Min / m_MajorTick) * m_MajorTick
                While (minorTickLoc >= m_Min And minorTickLoc <= m_Max)
                    x = Value2Position(minorTickLoc)
                    ' Skips a minor tick lying within half a minor step of majorTickPosition,
                    ' which starts at the first major tick and moves on one major step at a time.
                    ' The half step absorbs Single rounding as locations are summed.
                    If majorTickPosition - m_MinorTick / 2 <= minorTickLoc Then
                        majorTickPosition = majorTickPosition + m_MajorTick
                    Else
                        ' Minor ticks are 2 pixels tall, running from 4 to 2 pixels above the
                        ' bottom.
                        g.DrawLine(Pens.Black, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 4, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 2)
                    End If
                    minorTickLoc = minorTickLoc + m_MinorTick
                End While
            Else
                m_MinorTick = m_MajorTick / 4
                If PixelsPerTick(m_MinorTick) > 5 Then
                    minorTickLoc = Math.Ceiling(m_Min / m_MinorTick) * m_MinorTick
                    Dim majorTickPosition As Single
                    ' Here the skip position starts at the first minor tick itself. When the test
                    ' fails only majorTickPosition moves on by a major step, and the same minor
                    ' location is tested again on the next pass.
                    majorTickPosition = minorTickLoc
                    While (minorTickLoc >= m_Min And minorTickLoc <= m_Max)
                        x = Value2Position(minorTickLoc)
                        If majorTickPosition - m_MinorTick / 2 > minorTickLoc Then
                            g.DrawLine(Pens.Black, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 4, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 2)
                            minorTickLoc = minorTickLoc + m_MinorTick
                        Else
                            majorTickPosition = majorTickPosition + m_MajorTick
                        End If
                    End While
                Else
                    m_MinorTick = m_MajorTick / 2
                    If PixelsPerTick(m_MinorTick) > 5 Then
                        minorTickLoc = Math.Ceiling(m_Min / m_MinorTick) * m_MinorTick
                        Dim majorTickPosition As Single
                        ' Same scheme as the quarter-step branch: a failed test moves only
                        ' majorTickPosition on, so the same minor location is tested again.
                        majorTickPosition = minorTickLoc
                        While (minorTickLoc >= m_Min And minorTickLoc <= m_Max)
                            x = Value2Position(minorTickLoc)
                            If majorTickPosition - m_MinorTick / 2 > minorTickLoc Then
                                g.DrawLine(Pens.Black, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 4, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 2)
                                minorTickLoc = minorTickLoc + m_MinorTick
                            Else
                                majorTickPosition = majorTickPosition + m_MajorTick
                            End If
                        End While
                    End If
                End If
            End If

        End If

        Dim minString As Object
        Dim maxString As Object
        Dim minValueSize As SizeF
        Dim maxValueSize As SizeF

        minString = String.Format("{0:F0}" & "GHz", m_Min)
        minValueSize = g.MeasureString(minString, Me.Font)
        maxString = String.Format("{0:F0}" & "GHz", m_Max)
        maxValueSize = g.MeasureString(maxString, Me.Font)


        longNotation = False
        mediumNotation = False
        shortNotation = False

        Dim DrawValues As Boolean
        DrawValues = False

        minString = String.Format("{0:F0}", m_Min)

        minValueSize = g.MeasureString(minString, Me.Font)

        maxString = String.Format("{0:F0}", m_Max)
        maxValueSize = g.MeasureString(maxString, Me.Font)

        ' Medium notation applies when both bare bounds are shorter than half the height and
        ' narrower than one major spacing, and then every major tick gets a label.
        If (minValueSize.Height < Me.ClientRectangle.Height / 2) And (minValueSize.Width < Me.PixelsPerTick(m_MajorTick)) Then
            If (maxValueSize.Height < Me.ClientRectangle.Height / 2) And (maxValueSize.Width < Me.PixelsPerTick(m_MajorTick)) Then
                mediumNotation = True
            End If
        End If
        If mediumNotation = False Then
            minString = String.Format("{0:F0}", m_Min)
            minValueSize = g.MeasureString(minString, Me.Font)
            maxString = String.Format("{0:F0}", m_Max)
            maxValueSize = g.MeasureString(maxString, Me.Font)

            ' Short notation allows labels up to two spacings wide and goes with the alternate
            ' labelling below.
            If (minValueSize.Height < Me.ClientRectangle.Height / 2) And (minValueSize.Width < 2 * Me.PixelsPerTick(m_MajorTick)) Then
                If (maxValueSize.Height < Me.ClientRectangle.Height / 2) And (maxValueSize.Width < 2 * Me.PixelsPerTick(m_MajorTick)) Then
                    shortNotation = True
                End If
            End If

        End If
        ' When neither measured case fits, the major ticks are drawn without labels.
        DrawValues = longNotation Or mediumNotation Or shortNotation

        If m_ShowMajorTicks = True Then
            If PixelsPerTick(m_MajorTick) > 5 Then
                majorTickLoc = Math.Ceiling(m_Min / m_MajorTick) * m_MajorTick
                Dim labelTextLeft As Point
                Dim draw As Boolean
                draw = False
                While (majorTickLoc >= m_Min And majorTickLoc <= m_Max)
                    x = Value2Position(majorTickLoc)
                    ' Major ticks are 7 pixels tall, running from 9 to 2 above the bottom, so they
                    ' stand above the 2-pixel minor ticks.
                    g.DrawLine(Pens.Black, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 9, x, Me.ClientRectangle.Top + Me.ClientRectangle.Height - 2)

                    If DrawValues = True Then
                        labelTextStr = String.Format("{0:F0}", majorTickLoc)
                        Dim labelSize As SizeF
                        labelSize = g.MeasureString(labelTextStr, Me.Font)

                        ' Centres the label on its tick, then shifts it back inside the client
                        ' area if it would spill past either edge, which keeps the end labels
                        ' whole. The label sits directly on top of the tick.
                        labelTextLeft.X = x - labelSize.Width / 2
                        If labelTextLeft.X + labelSize.Width > Me.ClientRectangle.Right Then
                            labelTextLeft.X = Me.ClientRectangle.Right - labelSize.Width
                        ElseIf labelTextLeft.X < Me.ClientRectangle.Left Then
                            labelTextLeft.X = Me.ClientRectangle.Left
                        End If
                        labelTextLeft.Y = Me.ClientRectangle.Top + Me.ClientRectangle.Height - 9 - labelSize.Height

                        If shortNotation = True Then
                            ' Alternates from a labelled first tick in range, so the first, third
                            ' and fifth ticks carry labels.
                            If draw = False Then
                                g.DrawString(labelTextStr, Me.Font, Brushes.Black, labelTextLeft)
                                draw = True
                            Else
                                draw = False
                            End If
                        Else
                            g.DrawString(labelTextStr, Me.Font, Brushes.Black, labelTextLeft)

                        End If
                    End If
                    majorTickLoc = majorTickLoc + m_MajorTick
                End While

            End If
        End If

        Dim needleBrush As SolidBrush
        ' The comparisons are strict, so a value exactly on either limit keeps the normal colour.
        If (m_Value < m_LowerNeedleWaringValue) Or (m_Value > m_UpperNeedleWaringValue) Then
            needleBrush = New SolidBrush(m_NeedleWarningColor)
        Else
            needleBrush = New SolidBrush(m_NeedleColor)
        End If

        Dim indexRect As Rectangle
        ' A 3-pixel bar centred on the value's pixel, covering the top three fifths of the height.
        indexRect = New Rectangle(Value2Position(m_Value) - 1, Me.ClientRectangle.Top, 3, Me.ClientRectangle.Height * 3 / 5)
        g.FillRectangle(needleBrush, indexRect)

        Dim valueIndicatorLine As Rectangle
        ' Below the bar runs a 1-pixel line, 5 pixels shorter than the remaining two fifths. At
        ' height 40 the bar spans 0 to 24 and the line spans 24 to 35.
        valueIndicatorLine = New Rectangle(Value2Position(m_Value), Me.ClientRectangle.Top + Me.ClientRectangle.Height * 3 / 5, 1, (Me.ClientRectangle.Height * 2 / 5) - 1 - 3 - 1)

        g.FillRectangle(needleBrush, valueIndicatorLine)
        ' A new brush is created on every paint, so it is disposed here.
        needleBrush.Dispose()
    End Sub

    Private Sub LBSlider_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the overrun at a twentieth of the new width before repainting, so LimitedPos and
        ' the baseline follow the resize.
        m_OverRun = Me.ClientRectangle.Width / OVER_RUN_FACTOR
        Me.Refresh()
    End Sub

End Class
