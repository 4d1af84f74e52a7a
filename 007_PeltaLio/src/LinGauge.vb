' Draws a horizontal linear meter as a WinForms control. Major and minor tick marks hang from the
' top edge, numeric labels sit under the major ticks, a needle marks the current value, and a
' caption line gives units and title. Property setters validate and store state and mostly call
' Refresh, and OnPaint rebuilds everything from those fields on every paint through a matrix that
' maps scale units to pixel columns. Range, tick interval, unit prefix and units text exist twice:
' as live fields that OnPaint reads and as requested copies, and MeterAutoRange copies between the
' two sets when its state changes. Right-click context menus pick fixed ranges by turning
' MeterAutoRange off and then writing the live fields directly, and the unit prefix also rescales
' the needle value before it is drawn.
Imports System.Windows.Forms.ToolStripMenuItem

Public Class LinGauge

#Region "Constants"

    ''' <summary>
    ''' Slack allowed, as a fraction of one minor interval, when OnPaint decides whether a loop
    ''' value lies within the major-tick span; with interval 10 and 3 minor intervals it is 0.005 ×
    ''' 10 / 3 ≈ 0.0167 units.
    ''' </summary>
    Const MAX_ERROR_RATIO As Double = 0.005
    ''' <summary>
    ''' Tick and needle lengths are fractions of the client height, so 0.5 on a control 60 pixels
    ''' tall gives a 30-pixel tick; widths are pen widths in pixels. Setters silently ignore values
    ''' outside these bounds.
    ''' </summary>
    Const MIN_TICK_LENGTH As Double = 0.1
    Const MAX_TICK_LENGTH As Double = 1
    Const MIN_TICK_WIDTH As Integer = 1
    Const MAX_TICK_WIDTH As Integer = 20

    ''' <summary>
    ''' Bounds checked by the MajorTickInterval setter, and only while MeterAutoRange is on.
    ''' </summary>
    Const MIN_MAJOR_TICK_INTERFAL As Double = Double.MinValue
    Const MAX_MAJOR_TICK_INTERVAL As Double = 1.0E+21

    ''' <summary>
    ''' Accepted range for the number of minor intervals per major interval; 3 intervals means 2
    ''' minor ticks between each pair of major ticks.
    ''' </summary>
    Const MIN_MINOR_TICK_INTERVAL_COUNT As Integer = 1
    Const MAX_MINOR_TICK_INTERVAL_COUNT As Integer = 100

    Const DEFAULT_MINOR_TICK_LENGTH As Double = 0.4
    Const DEFAULT_MAJOR_TICK_LENGTH As Double = 0.5

    Const DEFAULT_MAJOR_TICK_INTERVAL As Double = 10
    Const DEFAULT_MAJOR_TICK_WIDTH As Integer = 2

    Const DEFAULT_MINOR_TICK_WIDTH As Integer = 1
    Const DEFAULT_MINOR_TICK_INTERVAL_COUNT As Double = 3

    Const MIN_NEEDLE_LENGTH As Double = 0.1
    Const MAX_NEEDLE_LENGTH As Double = 1
    Const MIN_NEEDLE_WIDTH As Integer = 1
    Const MAX_NEEDLE_WIDTH As Integer = 20

    Const DEFAULT_NEEDLE_LENGTH As Double = 0.6
    Const DEFAULT_NEEDLE_WIDTH As Integer = 3

    ''' <summary>
    ''' SetGaugeLimits refuses limits beyond these, and ValidTickValue requires tick values strictly
    ''' inside them. The leftmost and rightmost tick functions return them as markers when there are
    ''' no major ticks, which ValidTickValue then rejects.
    ''' </summary>
    Const ABS_MAX As Double = 1000
    Const ABS_MIN As Double = -1000


    Const DEFAULT_MAX_VALUE As Double = 20
    Const DEFAULT_MIN_VALUE As Double = -80
    Const DEFAULT_VAL As Double = 0

    ''' <summary>
    ''' The end gutter is a fraction of the scale range left blank beyond the ends, half on each
    ''' side; the text gutter is a pixel gap between a major tick and its label.
    ''' </summary>
    Const MIN_END_GUTTER As Double = 0
    Const MAX_END_GUTTTER As Double = 0.25
    Const MIN_TEXT_GUTTER As Integer = 1
    Const MAX_TEXT_GUTTER As Integer = 20

    Const DEFAULT_END_GUTTER As Double = 0.05
    ''' <summary>
    ''' Format string for major tick labels, giving at most one decimal: 2.5 shows as 2.5 and -80 as
    ''' -80.
    ''' </summary>
    Const DEFAULT_NUMERIC_FORMAT As String = "####0.#"
    Const DEFAULT_UNITS_TEXT As String = "dBm"
    Const DEFAULT_VENDOR_TEXT As String = "DallaRen"
    ''' <summary>
    ''' Defaults for the caption, which OnPaint draws as prefix, units text, title spacing and title
    ''' joined together; the default prefix matches none of the SI letters that rescale the needle,
    ''' so the needle value is drawn unscaled.
    ''' </summary>
    Const DEFAULT_UNITS_PREFIX As String = "Units = "
    Const DEFAULT_TITLE_SPACE As String = "      "

    Const DEFAULT_MAX_NUM_RES As Integer = 1

    Const DEFAULT_TICK_TEXT_GUTTER As Integer = 5
    ''' <summary>
    ''' Labels are drawn only when the wider of the measured min and max labels is narrower than
    ''' this factor times the pixel width of one major interval.
    ''' </summary>
    Const TEXT_GUTTER_FUDGE As Double = 1.2

#End Region

#Region "Member Variables"

    Dim mEndGutter As Double = DEFAULT_END_GUTTER '---the amount of space at the top and the bottom of the range
    Dim mMaxValue As Double = DEFAULT_MAX_VALUE '---scale maximum
    Dim mMinValue As Double = DEFAULT_MIN_VALUE
    Dim mMajorTickInterval As Double = DEFAULT_MAJOR_TICK_INTERVAL
    Dim mMajTicksOn As Boolean = True
    Dim mMajTextRes As Integer = DEFAULT_MAX_NUM_RES '---number of significant digits at major tick text
    Dim mMajorTickTextVisible As Boolean = True
    Dim mMinorTickIntervals As Double = DEFAULT_MINOR_TICK_INTERVAL_COUNT
    Dim mMinTicksOn As Boolean = True
    Dim mValue As Double = DEFAULT_VAL '---needle value
    Dim mUnitsText As String = DEFAULT_UNITS_TEXT
    Dim mUnitsPrefix As String = DEFAULT_UNITS_PREFIX
    Dim mTitleText As String = DEFAULT_VENDOR_TEXT
    Dim mTitleSpace As String = DEFAULT_TITLE_SPACE
    Dim mNumericFont As Font = Me.Font
    Dim mNeedleColor As Color = Color.Red
    Dim mScaleColor As Color = Color.Black
    Dim mNumericFontColor As Color = Color.Black
    Dim mNotationFontColor As Color = Color.Black
    Dim mNeedleWidth As Integer = DEFAULT_NEEDLE_WIDTH
    Dim mMajorTickWidth As Integer = DEFAULT_MAJOR_TICK_WIDTH
    Dim mMinorTickWidth As Integer = DEFAULT_MINOR_TICK_WIDTH
    Dim mMajorTickLength As Double = DEFAULT_MAJOR_TICK_LENGTH
    Dim mMinorTickLength As Double = DEFAULT_MINOR_TICK_LENGTH
    Dim mNeedleLength As Double = DEFAULT_NEEDLE_LENGTH
    Dim mTickTextGutter As Integer = DEFAULT_TICK_TEXT_GUTTER '---minimum spacing between the long tick marks and their corresponding text
    Dim mNumericFormat As String = DEFAULT_NUMERIC_FORMAT
    Dim mNotationOn As Boolean = True
    Dim mAutoAdjust As Boolean = True
    ''' <summary>
    ''' Set by OnPaint to the area around the needle it just drew, and consumed once by the Value
    ''' setter, which invalidates that area and clears the flag.
    ''' </summary>
    Dim mNeedleRectToInvalidateIsOK As Boolean = False
    Dim mNeedleRectToInvalidate As Rectangle
    ''' <summary>
    ''' While True, the range and tick-interval setters skip their Refresh; see RefreshHoldOff.
    ''' </summary>
    Dim mRefreshHoldOff As Boolean = False

    ''' <summary>
    ''' When True, the range, tick, prefix and units setters change the live fields; when False, a
    ''' menu-selected fixed range owns them and those setters only record requests.
    ''' </summary>
    Dim mMeterAutoRange As Boolean = True

    ''' <summary>
    ''' Requests kept while a fixed range is shown; MeterAutoRange snapshots the live fields into
    ''' them when auto range is switched off and copies them back when it is switched on again.
    ''' </summary>
    Dim mRequestedMaxValue As Double = DEFAULT_MAX_VALUE '---scale maximum
    Dim mRequestedMinValue As Double = DEFAULT_MIN_VALUE
    Dim mRequestedMajorTickInterval As Double = DEFAULT_MAJOR_TICK_INTERVAL
    Dim mRequestedUnitsText As String = DEFAULT_UNITS_TEXT
    Dim mRequestedUnitsPrefix As String = DEFAULT_UNITS_PREFIX
    Dim mRequestedMinorTickIntervals As Double = DEFAULT_MINOR_TICK_INTERVAL_COUNT
#End Region

#Region "Private Methods"

    '---the absolute number of units between minor tick marks---
    Private Function MinorTickInterval() As Double

        '---if there's no major tick interval, there are 0 minor ticks between them
        If mMajorTickInterval <= 0 Then
            Return 0
        End If

        '---if there not even a single minor tick on, return 0
        If mMinorTickIntervals <= 0 Then
            Return 0
        End If

        ' Units between neighbouring minor ticks, e.g. 10 / 3 ≈ 3.33, so the minor ticks after a
        ' major tick at -80 fall near -76.67 and -73.33.
        Return mMajorTickInterval / mMinorTickIntervals

    End Function

    ''' <summary>
    ''' Width of the scale in units, 100 for the default -80..20.
    ''' </summary>
    Private Function ScaleRange() As Double
        Return mMaxValue - mMinValue
    End Function

    ''' <summary>
    ''' Range plus the whole end gutter: 100 × 1.05 = 105 units spread across the client width.
    ''' </summary>
    Private Function ScaleRangeWithGutter() As Double
        Return ScaleRange() * (1 + mEndGutter)
    End Function

    Private Function ScaleMaximumWithGutter() As Double
        Return mMaxValue - ScaleRange() * mEndGutter / 2
    End Function

    ''' <summary>
    ''' Value placed at the left pixel edge: half the gutter below the minimum, -80 - 100 × 0.05 / 2
    ''' = -82.5 with the defaults.
    ''' </summary>
    Private Function ScaleMinimumWithGutter() As Double
        Return mMinValue - ScaleRange() * mEndGutter / 2
    End Function

    ''' <summary>
    ''' Strict comparisons, so the ABS_MIN and ABS_MAX markers returned when there are no major
    ''' ticks fail the test.
    ''' </summary>
    Private Function ValidTickValue(ByVal val As Double) As Boolean
        Return (((val > ABS_MIN) And (val < ABS_MAX)))
    End Function

    '---the left most major tick---
    Private Function LeftMostMajorTickValue() As Double

        ' With major ticks hidden or no positive interval, the marker ABS_MIN is returned so
        ' callers can tell there is no leftmost tick.
        If mMajTicksOn = False Then
            Return ABS_MIN
        End If

        If mMajorTickInterval <= 0 Then
            Return ABS_MIN
        End If

        ' The quotient is rounded up, so the first major tick lies at or above the minimum: -83
        ' with interval 10 gives -80, and 3 with interval 2.5 gives 5.
        ' CInt throws OverflowException when the quotient is outside the Integer range, e.g. a
        ' tiny interval against a large minimum.
        Return CInt(Math.Ceiling(mMinValue / mMajorTickInterval)) * mMajorTickInterval

    End Function

    '---the right most major tick---
    Private Function RightMajorTickValue() As Double

        ' Mirrors the leftmost case with the ABS_MAX marker.
        If mMajTicksOn = False Then
            Return ABS_MAX
        End If

        If mMajorTickInterval <= 0 Then
            Return ABS_MAX
        End If

        ' The quotient is rounded down, so the last major tick lies at or below the maximum: 20
        ' with 10 gives 20, and -83 gives -90.
        Return CInt(Math.Floor(mMaxValue / mMajorTickInterval)) * mMajorTickInterval

    End Function

    '---the count of major ticks---
    Private Function MajorTickCount() As Double

        If (mMajTicksOn = False) Then
            Return 0
        End If

        '---if there not even a single major tick on, return 0
        If Not (mMajorTickInterval > 0) Then
            Return 0
        End If

        Dim limMajorTickLeft As Double = LeftMostMajorTickValue()
        Dim limMajorTickRight As Double = RightMajorTickValue()

        ' Either marker from hidden ticks or a zero interval, or a tick outside ±1000, gives a
        ' count of zero.
        If (ValidTickValue(limMajorTickLeft) = False) Or _
        (ValidTickValue(limMajorTickRight) = False) Then
            Return 0
        End If

        ' A range narrower than one interval can put the rounded-up left tick beyond the
        ' rounded-down right tick, e.g. 3..4 with interval 10 gives 10 and 0.
        If limMajorTickLeft >= limMajorTickRight Then
            Return 0
        End If

        ' Ticks from left to right inclusive: for -80..20 with interval 10 this is 100 / 10 + 1 =
        ' 11, with CInt rounding the quotient to the nearest whole count.
        Return CInt((limMajorTickRight - limMajorTickLeft) / mMajorTickInterval) + 1
    End Function

    '---return the average pixels for each numeric value---
    Private Function CalculatedNumericPixelHeight() As Integer

        ' A third of the control height, rounded by CInt: 100 pixels gives 33.
        Return CInt(Me.Size.Height / 3)

    End Function
#End Region

#Region "Public Functions"

    ''' <summary>
    ''' Sets both limits at once, which the separate setters cannot always do. In auto range mode,
    ''' moving from -80..20 to 30..50 through MinValue first fails, because 30 is not below the
    ''' current maximum of 20. It writes the live fields directly, leaving the requested copies and
    ''' MeterAutoRange alone. It clamps the needle value into the new range and refreshes regardless
    ''' of RefreshHoldOff. A rejected call changes nothing.
    ''' </summary>
    Public Sub SetGaugeLimits(ByVal min As Double, ByVal max As Double)

        If min < ABS_MIN Then Exit Sub
        If max > ABS_MAX Then Exit Sub
        If max > ABS_MAX Then Exit Sub

        ' Equal limits are refused as well, since the scale needs a nonzero width.
        If min >= max Then Exit Sub

        mMaxValue = max
        mMinValue = min

        ' The stored needle value is pulled inside the new limits so it cannot sit off the scale.
        If mValue < mMinValue Then
            mValue = mMinValue
        End If

        If mValue > mMaxValue Then
            mValue = mMaxValue
        End If

        Me.Refresh()

    End Sub

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' While True, MaxValue, MinValue, MajorTickInterval and MinorTickIntervals store their changes
    ''' without repainting, so several can be set and then drawn once; the other setters still
    ''' refresh.
    ''' </summary>
    Public Property RefreshHoldOff() As Boolean
        Get
            Return mRefreshHoldOff
        End Get
        Set(ByVal value As Boolean)

            ' Only the change from True to False repaints, catching up on everything set during
            ' the hold.
            If (mRefreshHoldOff <> value) And (value = False) Then
                mRefreshHoldOff = value
                Me.Refresh()
            Else
                mRefreshHoldOff = value
            End If

        End Set

    End Property

    Public Property NeedleColor() As Color
        Get
            Return mNeedleColor
        End Get
        Set(ByVal value As Color)
            mNeedleColor = value
            Me.Refresh()
        End Set
    End Property

    Public Property ScaleColor() As Color
        Get
            Return mScaleColor
        End Get
        Set(ByVal value As Color)
            mScaleColor = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' In auto range mode, the new maximum must exceed the live minimum; it then becomes live and
    ''' drags the needle value down with it. In fixed mode, the live scale is left alone and the
    ''' value is only checked against the requested minimum. In both modes an accepted value is
    ''' recorded as the request. So with a fixed range shown and a requested minimum of -80,
    ''' MaxValue = 50 is held and appears when MeterAutoRange is set back to True.
    ''' </summary>
    Public Property MaxValue() As Double
        Get
            Return mMaxValue
        End Get
        Set(ByVal value As Double)

            If mMeterAutoRange = True Then
                If value > mMinValue Then
                    mMaxValue = value

                    If mValue > mMaxValue Then
                        mValue = mMaxValue
                    End If

                Else
                    ' A refused value leaves the request untouched as well.
                    Exit Property
                End If
            Else
                If value <= mRequestedMinValue Then
                    Exit Property
                End If
            End If

            mRequestedMaxValue = value

            If RefreshHoldOff = False Then
                Me.Refresh()
            End If

        End Set
    End Property
    ''' <summary>
    ''' Same scheme as MaxValue with the comparisons reversed: the new minimum must lie below the
    ''' live maximum in auto mode, or below the requested maximum in fixed mode.
    ''' </summary>
    Public Property MinValue() As Double
        Get
            Return mMinValue
        End Get
        Set(ByVal value As Double)

            If mMeterAutoRange = True Then
                If value < mMaxValue Then
                    mMinValue = value

                    If mValue < mMinValue Then
                        mValue = mMinValue
                    End If

                Else
                    Exit Property
                End If
            Else
                If value >= mRequestedMaxValue Then
                    Exit Property
                End If
            End If

            mRequestedMinValue = value

            If RefreshHoldOff = False Then
                Me.Refresh()
            End If

        End Set
    End Property

    ''' <summary>
    ''' Sets both visibility flags with a single repaint instead of one per property.
    ''' </summary>
    Public Sub SetTickVisibility(ByVal minVis As Boolean, ByVal majVis As Boolean)

        mMinTicksOn = minVis
        mMajTicksOn = majVis

        Me.Refresh()

    End Sub

    Public Property MinorTicksVisible() As Boolean
        Get
            Return mMinTicksOn
        End Get
        Set(ByVal value As Boolean)
            mMinTicksOn = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Hiding major ticks also hides minor ticks, because OnPaint draws minor ticks inside the
    ''' major-tick branch.
    ''' </summary>
    Public Property MajorTickVisible() As Boolean
        Get
            Return mMajTicksOn
        End Get
        Set(ByVal value As Boolean)
            mMajTicksOn = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Applied and drawn only in auto range mode and within the interval bounds. The value is
    ''' recorded as the request in every case, and MeterAutoRange copies the request into the live
    ''' interval when auto range is switched back on.
    ''' </summary>
    Public Property MajorTickInterval() As Double
        Get
            Return mMajorTickInterval
        End Get
        Set(ByVal value As Double)
            If MeterAutoRange = True Then
                If (value >= MIN_MAJOR_TICK_INTERFAL) And (value <= MAX_MAJOR_TICK_INTERVAL) Then
                    mMajorTickInterval = value
                    If Not (RefreshHoldOff) Then Me.Refresh()
                End If
            End If
            mRequestedMajorTickInterval = value
        End Set
    End Property
    ''' <summary>
    ''' Count of minor intervals per major interval, 1 to 100; it is a Double, but OnPaint draws
    ''' CInt(count - 1) minor ticks per interval. Like MajorTickInterval, it changes the live value
    ''' only in auto mode and always records the request.
    ''' </summary>
    Public Property MinorTickIntervals() As Double
        Get
            Return mMinorTickIntervals
        End Get
        Set(ByVal value As Double)
            If MeterAutoRange = True Then
                If (value >= (MIN_MINOR_TICK_INTERVAL_COUNT)) And _
                (value <= (MAX_MINOR_TICK_INTERVAL_COUNT)) Then
                    mMinorTickIntervals = value
                    If RefreshHoldOff = False Then Me.Refresh()
                End If
            End If
            mRequestedMinorTickIntervals = value
        End Set
    End Property

    '---the value of the indicator---
    Public Property Value() As Double
        Get
            Return mValue
        End Get
        Set(ByVal value As Double)
            ' Stored as given, without clamping; OnPaint rescales it by the unit prefix and pins
            ' it to the scale ends only when drawing.
            mValue = value
            '---clear previous needle to improve performance---
            If (mNeedleRectToInvalidateIsOK) Then
                ' Invalidates the area where the previous needle was drawn; the flag is cleared so
                ' the same rectangle is not reused until the next paint records a new one.
                Me.Invalidate(mNeedleRectToInvalidate)
                mNeedleRectToInvalidateIsOK = False
            End If
            Me.Refresh()
        End Set
    End Property

    Public Property NumericFont() As Font
        Get
            Return mNumericFont
        End Get
        Set(ByVal value As Font)
            mNumericFont = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' The width and length setters share one pattern: values outside the constant bounds are
    ''' ignored without error, and accepted ones repaint at once.
    ''' </summary>
    Public Property MajorTickWidth() As Integer
        Get
            Return mMajorTickWidth
        End Get
        Set(ByVal value As Integer)
            If (value >= MIN_TICK_WIDTH) And (value <= MAX_TICK_WIDTH) Then
                mMajorTickWidth = value
                Me.Refresh()
            End If
        End Set
    End Property

    Public Property MinorTickWidth() As Integer
        Get
            Return mMinorTickWidth
        End Get
        Set(ByVal value As Integer)
            If (value >= MIN_TICK_WIDTH) And (value <= MAX_TICK_WIDTH) Then
                mMinorTickWidth = value
                Me.Refresh()
            End If
        End Set
    End Property

    Public Property NeedleWidth() As Integer
        Get
            Return mNeedleWidth
        End Get
        Set(ByVal value As Integer)
            If (value >= MIN_NEEDLE_WIDTH) And (value <= MAX_NEEDLE_WIDTH) Then
                mNeedleWidth = value
                Me.Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Fraction of the client height. While AutoArrange is on, OnPaint computes tick and needle
    ''' lengths from the text heights instead, so these values only take effect with it off.
    ''' </summary>
    Public Property MajorTickLength() As Double
        Get
            Return mMajorTickLength
        End Get
        Set(ByVal value As Double)
            If (value >= MIN_TICK_LENGTH) And (value <= MAX_TICK_LENGTH) Then
                mMajorTickLength = value
                Me.Refresh()
            End If
        End Set
    End Property

    Public Property MinorTickLength() As Double
        Get
            Return mMinorTickLength
        End Get
        Set(ByVal value As Double)
            If (value >= MIN_TICK_LENGTH) And (value <= MAX_TICK_LENGTH) Then
                mMinorTickLength = value
                Me.Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Pixels between the bottom of a major tick and the top of its label; also reserved when
    ''' AutoArrange sizes the ticks.
    ''' </summary>
    Public Property TickTextGap() As Integer
        Get
            Return mTickTextGutter
        End Get
        Set(ByVal value As Integer)
            If (value >= MIN_TEXT_GUTTER) And (value <= MAX_TEXT_GUTTER) Then
                mTickTextGutter = value
                Me.Refresh()
            End If
        End Set
    End Property

    Public Property TextColor() As Color
        Get
            Return mNumericFontColor
        End Get
        Set(ByVal value As Color)
            mNumericFontColor = value
            Me.Refresh()
        End Set
    End Property

    '---the amount of space at the top and the bottom of the range---
    Public Property EndSpacing() As Double
        Get
            Return mEndGutter
        End Get
        Set(ByVal value As Double)
            If (value >= MIN_END_GUTTER) And (value <= MAX_END_GUTTTER) Then
                mEndGutter = value
                Me.Refresh()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Passed to Format for each major tick label; it does not affect the label widths measured to
    ''' decide whether labels fit.
    ''' </summary>
    Public Property NumericFormat() As String
        Get
            Return mNumericFormat
        End Get
        Set(ByVal value As String)
            mNumericFormat = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Turns major tick labels on or off; with AutoArrange on, hiding them also frees their height
    ''' for longer ticks.
    ''' </summary>
    Public Property NumericTextOn() As Boolean
        Get
            Return mMajorTickTextVisible
        End Get
        Set(ByVal value As Boolean)
            mMajorTickTextVisible = value
            Me.Refresh()
        End Set
    End Property

    Public Property NeedleLength() As Double
        Get
            Return mNeedleLength
        End Get
        Set(ByVal value As Double)
            If (value >= MIN_NEEDLE_LENGTH) And (value <= MAX_NEEDLE_LENGTH) Then
                mNeedleLength = value
                Me.Refresh()
            End If
        End Set
    End Property

    Public Property NotationOn() As Boolean
        Get
            Return mNotationOn
        End Get
        Set(ByVal value As Boolean)
            mNotationOn = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Changes the live units text only in auto range mode, but always records the request. The
    ''' live text also decides which context menu a right click opens, so it must equal W or V for a
    ''' menu to appear.
    ''' </summary>
    Public Property NotationUnits() As String
        Get
            Return mUnitsText
        End Get
        Set(ByVal value As String)
            If MeterAutoRange = True Then
                mUnitsText = value
                Me.Refresh()
            End If
            mRequestedUnitsText = value
        End Set
    End Property

    ''' <summary>
    ''' The live prefix is changed only in auto mode; besides being drawn in the caption, it selects
    ''' the factor OnPaint applies to the needle value.
    ''' </summary>
    Public Property NotationUnitPrefix() As String
        Get
            Return mUnitsPrefix
        End Get
        Set(ByVal value As String)
            If MeterAutoRange = True Then
                mUnitsPrefix = value
                Me.Refresh()
            End If
            mRequestedUnitsPrefix = value
        End Set
    End Property

    Public Property NotationTitle() As String
        Get
            Return mTitleText
        End Get
        Set(ByVal value As String)
            mTitleText = value
            Me.Refresh()
        End Set
    End Property

    Public Property NotationTitlePrefix() As String
        Get
            Return mTitleSpace
        End Get
        Set(ByVal value As String)
            mTitleSpace = value
            Me.Refresh()
        End Set
    End Property

    Public Property NotationFontColor() As Color
        Get
            Return mNotationFontColor
        End Get
        Set(ByVal value As Color)
            mNotationFontColor = value
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Changes take effect at the next paint; unlike most setters, this one does not repaint.
    ''' </summary>
    Public Property AutoArrange() As Boolean
        Get
            Return mAutoAdjust
        End Get
        Set(ByVal value As Boolean)
            mAutoAdjust = value
        End Set
    End Property

    ''' <summary>
    ''' Switching between automatic and fixed range swaps the live and requested field sets. Setting
    ''' the current state again does nothing, not even a repaint.
    ''' </summary>
    Public Property MeterAutoRange() As Boolean
        Get
            Return mMeterAutoRange
        End Get
        Set(ByVal value As Boolean)
            ' Staying in fixed mode must not snapshot again; otherwise a second fixed-range pick
            ' would overwrite the saved auto settings with the first fixed range.
            If (mMeterAutoRange = False) And (value = False) Then
                Exit Property
            End If
            ' Leaving auto mode saves the live settings, so the menu handlers can overwrite the
            ' live fields freely.
            If (mMeterAutoRange = True) And (value = False) Then
                mRequestedMaxValue = mMaxValue
                mRequestedMinValue = mMinValue
                mRequestedMajorTickInterval = mMajorTickInterval
                mRequestedUnitsPrefix = mUnitsPrefix
                mRequestedUnitsText = mUnitsText
                mRequestedMinorTickIntervals = mMinorTickIntervals
            ElseIf (mMeterAutoRange = False) And (value = True) Then
                ' Returning to auto mode makes the saved settings live again, including any
                ' requests made through the setters while the fixed range was shown.
                mMaxValue = mRequestedMaxValue
                mMinValue = mRequestedMinValue
                mMajorTickInterval = mRequestedMajorTickInterval
                mUnitsPrefix = mRequestedUnitsPrefix
                mUnitsText = mRequestedUnitsText
                mMinorTickIntervals = mRequestedMinorTickIntervals

                ' The needle value is clamped into the restored limits, just as the limit setters
                ' do.
                If mValue > mMaxValue Then
                    mValue = mMaxValue
                End If

                If mValue < mMinValue Then
                    mValue = mMinValue
                End If
            ElseIf (mMeterAutoRange = True) And (value = True) Then
                Exit Property
            End If

            mMeterAutoRange = value

            ' Keeps the Auto item in both context menus checked exactly while auto range is on.
            Me.mnuRangeAutoWatts.Checked = value
            Me.mnuRangeAutoVolts.Checked = value

            Me.Refresh()

        End Set
    End Property

#End Region


    ''' <summary>
    ''' Repaints the whole gauge from the fields each time. A matrix maps scale values to pixel
    ''' columns while leaving Y as pixels, and every mark is a two-point segment from the top edge
    ''' down to a fraction of the client height. Ticks are drawn first, then the needle, whose
    ''' rectangle is recorded for the Value setter, then the caption at the bottom. The pens,
    ''' brushes and matrix created here are disposed at the end.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        ' Point 0 is the top end and point 1 the bottom end of the current segment. X is written
        ' in scale units and TransformPoints overwrites both points with pixel positions, so X
        ' must be reassigned before every transform; Y survives because the matrix leaves Y
        ' unchanged.
        Dim limTickMark(1) As PointF
        Dim limMajorTickPen As Pen = New Pen(mScaleColor, mMajorTickWidth)
        Dim limMinorTickPen As Pen = New Pen(mScaleColor, mMinorTickWidth)
        Dim limNeedleTickPen As Pen = New Pen(mNeedleColor, mNeedleWidth)
        Dim sizeText As SizeF = e.Graphics.MeasureString("A0", Me.Font)
        Dim heightText As Object = sizeText.Height
        Dim matOrient As System.Drawing.Drawing2D.Matrix = New System.Drawing.Drawing2D.Matrix()
        Dim limNumericBrush As New SolidBrush(mNumericFontColor)
        Dim limNeedleLength As Double = mNeedleLength
        Dim limMajorTickLength As Double = mMajorTickLength
        Dim limMinorTickLength As Double = mMinorTickLength
        Dim limNotationTop As Double = 0.0
        Dim valText As String
        Dim sizText As SizeF

        ' Translate and Scale build the pixel-to-value mapping, and Invert turns it into
        ' value-to-pixel: x = (value - minimum with gutter) × width / range with gutter. With the
        ' defaults and a width of 210 pixels, -80 maps to (-80 + 82.5) × 210 / 105 = 5 and 20 maps
        ' to 205.
        matOrient.Translate(ScaleMinimumWithGutter(), 0)  '---move origin to minimum---
        matOrient.Scale(ScaleRangeWithGutter() / Me.ClientRectangle.Width, 1) '---scale axis---
        matOrient.Invert()
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        limTickMark(0).Y = Me.ClientRectangle.Top

        ' AutoArrange makes the needle and major ticks reach down to whatever height the caption
        ' and labels leave free. With a height of 100, both text heights 15 and a gutter of 5, the
        ' needle and major ticks become (100 - 22.5 - 20) / 100 = 0.575 of the height, minor ticks
        ' 0.525, and the caption top 100 - 18.75 = 81.25. A control too short for the text gets
        ' zero lengths and a zero caption top, which suppresses the caption below.
        If mAutoAdjust = True Then
            '---scale the needle length, so text at the bottom fit---
            limNeedleLength = (Me.ClientRectangle.Height - _
            IIf(mNotationOn, 1.5! * e.Graphics.MeasureString("A0", Me.Font).Height, 0.0!) - _
            IIf(mMajorTickTextVisible, e.Graphics.MeasureString("A0", mNumericFont).Height + mTickTextGutter, 0.0!)) / _
            Me.ClientRectangle.Height
            If limNeedleLength < 0 Then
                limNeedleLength = 0
                limMajorTickLength = 0
                limMinorTickLength = 0
                limNotationTop = 0
            Else
                limMajorTickLength = limNeedleLength
                limMinorTickLength = limMajorTickLength - 0.05
                limNotationTop = Me.ClientRectangle.Height - _
                IIf(mNotationOn, 1.25 * e.Graphics.MeasureString("A0", Me.Font).Height, 0.0!)
            End If

        End If

        '---draw the major tick marks---
        If mMajorTickInterval > 0 Then
            ' Pixel width of one major interval, floored: 10 units × 210 / 105 = 20 pixels. It
            ' gates both the labels and the minor ticks.
            Dim limMajorIntervalWidth As Integer = CInt(Math.Floor(mMajorTickInterval * (Me.ClientRectangle.Width / ScaleRangeWithGutter())))
            ' The widest label is estimated from the scale limits rather than from each formatted
            ' label, measuring the maximum with the numeric font and the minimum with the control
            ' font.
            Dim sizMaxValue As SizeF = e.Graphics.MeasureString(CSng(mMaxValue).ToString, mNumericFont)
            Dim sizMinValue As SizeF = e.Graphics.MeasureString(CSng(mMinValue).ToString, Me.Font)

            Dim maxTextWidth As Object = Math.Max(sizMaxValue.Width, sizMinValue.Width)

            Dim limLeftMostMajorTickValue As Double = LeftMostMajorTickValue()
            Dim limRightMajorTickValue As Double = RightMajorTickValue()
            Dim limErrorTolerance As Double = MAX_ERROR_RATIO * (mMajorTickInterval / mMinorTickIntervals)

            ' The loop runs one interval beyond the outermost major ticks on each side, so minor
            ' ticks in the partial intervals at both ends are also drawn. With minimum -85 it
            ' starts at -90, skips the major tick there and still draws the minor tick at -83.33.
            ' The counter is a Single, and the error tolerance lets a slightly drifted end value
            ' still count as a major tick.
            For i As Single = limLeftMostMajorTickValue - mMajorTickInterval To _
            limRightMajorTickValue + mMajorTickInterval Step mMajorTickInterval

                ' With major ticks hidden, the whole body is skipped, minor ticks included.
                If mMajTicksOn = True Then
                    If (i + limErrorTolerance >= limLeftMostMajorTickValue) And _
                    (i - limErrorTolerance <= limRightMajorTickValue) Then

                        limTickMark(0).X = i
                        limTickMark(1).X = i
                        valText = Format(i, mNumericFormat)
                        sizText = e.Graphics.MeasureString(valText, mNumericFont)

                        ' Bottom end of the tick, at its length fraction of the client height,
                        ' already in pixels because the matrix does not touch Y.
                        limTickMark(1).Y = Me.ClientRectangle.Height() * limMajorTickLength
                        matOrient.TransformPoints(limTickMark) '---map the endpoints---
                        e.Graphics.DrawLine(limMajorTickPen, limTickMark(0), limTickMark(1))

                        ' Labels appear only when the widest estimate is narrower than 1.2
                        ' major-interval widths; each is centred under its tick, one text gutter
                        ' below the tick end.
                        If maxTextWidth < (TEXT_GUTTER_FUDGE * limMajorIntervalWidth) And _
                        mMajorTickTextVisible = True Then

                            e.Graphics.DrawString(valText, mNumericFont, limNumericBrush, _
                            limTickMark(0).X - sizText.Width / 2, limTickMark(1).Y + mTickTextGutter)

                        End If
                    End If

                    ' Minor ticks are drawn only when a major interval has more than four pixels
                    ' per minor interval: 20 pixels with 3 intervals gives 5 > 3 and draws, while
                    ' 10 pixels gives 2.5 and does not.
                    If (mMinTicksOn = True) AndAlso (limMajorIntervalWidth / 4) > (mMinorTickIntervals) Then
                        ' A count of intervals needs count - 1 ticks between the majors; a
                        ' fractional count is rounded by CInt.
                        For j As Integer = 1 To CInt(mMinorTickIntervals - 1)
                            ' Minor ticks are clipped to the exact scale limits, not the gutter,
                            ' so none appear in the blank end space.
                            If ((i + j * MinorTickInterval()) >= mMinValue) And _
                               ((i + j * MinorTickInterval()) <= mMaxValue) Then
                                limTickMark(0).X = i + j * MinorTickInterval()
                                limTickMark(1).X = i + j * MinorTickInterval()
                                limTickMark(1).Y = Me.ClientRectangle.Height() * limMinorTickLength
                                matOrient.TransformPoints(limTickMark) '---map the endpoints---
                                e.Graphics.DrawLine(limMinorTickPen, limTickMark(0), limTickMark(1))
                            End If
                        Next
                    End If
                End If
            Next
        End If

        '---draw the value indicator---
        Dim needlePlaceHolder As Double = mValue
        ' The needle value is taken as a base-unit quantity and multiplied by the power of ten
        ' that expresses it in the selected prefix. So 0.0015 with m becomes 1.5 on a 2 milli
        ' scale, and 2.5E-12 with p becomes 2.5. A prefix matching no case, such as the default
        ' caption prefix, leaves the value unscaled.
        Select Case mUnitsPrefix
            Case "z"    'zepto
                needlePlaceHolder *= (1.0E+21)
            Case "a"    'atto 
                needlePlaceHolder *= (1.0E+18)
            Case "f"    'femto
                needlePlaceHolder *= (1.0E+15)
            Case "p"    'pico
                needlePlaceHolder *= (1.0E+12)
            Case "n"    'nano
                needlePlaceHolder *= (1.0E+9)
            Case "u"    'micro
                needlePlaceHolder *= (1.0E+6)
            Case "m"    'milli
                needlePlaceHolder *= (1.0E+3)
            Case ""  'unity
                needlePlaceHolder *= (1.0E+0)
            Case "k"    'kilo
                needlePlaceHolder *= (1.0E-3)
            Case "M"    'mega
                needlePlaceHolder *= (1.0E-6)
            Case "G"    'giga
                needlePlaceHolder *= (1.0E-9)
            Case "T"    'tera
                needlePlaceHolder *= (1.0E-12)
            Case "P"    'peta
                needlePlaceHolder /= (1.0E+15)
            Case "E"    'exa
                needlePlaceHolder /= (1.0E+18)
        End Select

        ' The scaled value is pinned to the limits, so an out-of-range reading parks the needle at
        ' the nearer end instead of off the control.
        needlePlaceHolder = IIf(needlePlaceHolder < mMinValue, MinValue, _
        IIf(needlePlaceHolder > MaxValue, MaxValue, needlePlaceHolder))

        limTickMark(0).X = needlePlaceHolder
        limTickMark(1).X = needlePlaceHolder

        '---draw the Needle
        limTickMark(1).Y = Me.ClientRectangle.Height() * limNeedleLength
        matOrient.TransformPoints(limTickMark) '---map the endpoints---
        e.Graphics.DrawLine(limNeedleTickPen, limTickMark(0), limTickMark(1))

        ' Records a band one needle width either side of the drawn needle, for the Value setter to
        ' invalidate on the next change.
        mNeedleRectToInvalidate.X = CInt(limTickMark(0).X - mNeedleWidth)
        mNeedleRectToInvalidate.Width = mNeedleWidth * 2
        mNeedleRectToInvalidate.Y = 0
        mNeedleRectToInvalidate.Height = CInt(limNeedleLength * 1.1)
        mNeedleRectToInvalidateIsOK = True

        '---draw the lower left hand corner notiation---
        limTickMark(0).X = LeftMostMajorTickValue()
        ' limTickMark(0) still holds pixel coordinates from the needle, so its X is reset to a
        ' scale value before the next transform.
        If Not ValidTickValue(limTickMark(0).X) Then limTickMark(0).X = mMinValue
        ' The caption's left edge lines up with the leftmost major tick, or with the scale minimum
        ' when there is none. Only X is changed before mapping, and Y stays at the top.
        matOrient.TransformPoints(limTickMark)
        ' With AutoArrange, the caption top comes from the layout computed earlier; without it,
        ' the caption is centred in the space below the lowest drawn element.
        If mNotationOn Then
            If mAutoAdjust = True Then
                ' A zero top means the control was too short for the text, so nothing is drawn.
                If limNotationTop > 0 Then
                    If limNotationTop + heightText <= Me.ClientRectangle.Height() Then
                        Dim limNotationBrush As New SolidBrush(mNotationFontColor)
                        ' The caption is prefix, units, title spacing and title in that order;
                        ' prefix u with units W starts the line with uW.
                        e.Graphics.DrawString(mUnitsPrefix + (mUnitsText + (mTitleSpace + (mTitleText))), _
                        Me.Font, limNotationBrush, limTickMark(0).X, limNotationTop)
                        limNotationBrush.Dispose()
                    End If
                End If
            Else
                '---center the text in the remaining blank area.
                Dim limTopForTicks As Double = mMinorTickLength * Me.ClientRectangle.Height
                ' The free area starts below the lowest of the minor tick end, the major tick
                ' label and the needle end. With height 100, lengths 0.4, 0.5 and 0.6, text height
                ' 15 and gutter 5, these are 40, 70 and 60. The caption is then centred on 70 + 30
                ' / 2 = 85, with its top at 77.5.
                Dim limTopInReservedText As Double = _
                        mMajorTickLength * Me.ClientRectangle.Height + _
                        heightText + _
                        mTickTextGutter
                Dim limTopForNeedle As Double = limNeedleLength * Me.ClientRectangle.Height

                Dim limTopAllowed As Single = Math.Max(limTopForTicks, _
                                                 Math.Max(limTopInReservedText, limTopForNeedle))

                Dim limNotationLeftTop As Single = (limTopAllowed + (Me.ClientRectangle.Height - limTopAllowed) / 2) _
                                        - heightText / 2
                ' A caption whose bottom would pass the client edge is skipped rather than
                ' clipped.
                If (limNotationLeftTop + heightText <= Me.ClientRectangle.Height) Then
                    Dim limNotationBrush As New SolidBrush(mNotationFontColor)
                    e.Graphics.DrawString(mUnitsPrefix + (mUnitsText + (mTitleSpace + (mTitleText))), _
                    Me.Font, limNotationBrush, limTickMark(0).X, limNotationLeftTop)
                    limNotationBrush.Dispose()
                End If
            End If
        End If

        ' The GDI objects are created on each paint, so each is released here.
        limMajorTickPen.Dispose()
        limMinorTickPen.Dispose()
        limNeedleTickPen.Dispose()
        limNumericBrush.Dispose()
        matOrient.Dispose()

    End Sub

    ''' <summary>
    ''' Double buffering, with all painting in WM_PAINT, smooths the full repaints. ResizeRedraw
    ''' repaints on every resize because the whole layout scales with the client size.
    ''' </summary>
    Private Sub LinGauge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        SetStyle(ControlStyles.ResizeRedraw, True)

    End Sub

    ''' <summary>
    ''' While auto range is on, switching it off first saves the auto settings before the live
    ''' fields are overwritten. It then sets 0 to 200 micro watts with majors every 25 and 5 minor
    ''' intervals. Unlike the menu handlers below, it does not refresh after setting the fields.
    ''' </summary>
    Private Sub tsmiMicroWatts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        MeterAutoRange = False

        mMaxValue = 200.0!
        mMinValue = 0.0!
        mMajorTickInterval = 25.0!
        mUnitsPrefix = "u"
        mUnitsText = "W"
        mMinorTickIntervals = 5.0

    End Sub

    ''' <summary>
    ''' Both Auto items restore the settings saved when the fixed range was chosen.
    ''' </summary>
    Private Sub mnuRangeAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRangeAutoVolts.Click, _
    mnuRangeAutoWatts.Click

        MeterAutoRange = True

    End Sub

    ''' <summary>
    ''' A right click opens the watts or volts range menu at the cursor, chosen by the live units
    ''' text; any other units text opens nothing.
    ''' </summary>
    Private Sub LinGauge_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Right Then

            If NotationUnits = "W" Then
                ctxWattMenu.Show(Me, e.X, e.Y)

            ElseIf NotationUnits = "V" Then
                ctxVoltMenu.Show(Me, e.X, e.Y)

            End If

        End If

    End Sub

    ''' <summary>
    ''' The Tag on the clicked item picks a prefix and a full scale of 2, 20 or 200, with the major
    ''' interval at one eighth of it; Tag 17, for example, gives micro, 20 and 2.5. Auto range is
    ''' switched off first, so auto settings are saved before being overwritten. Only the prefix,
    ''' maximum and interval change; minimum, minor intervals, units text and needle value keep
    ''' their values, and the needle is clamped only when drawn.
    ''' </summary>
    Private Sub WattsFixedRange(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    mnuRangekWatts200.Click, mnuRangekWatts20.Click, mnuRangekWatts2.Click, _
    mnuRangeWatts200.Click, mnuRangeWatts20.Click, mnuRangeWatts2.Click, _
    mnuRangeMilliWatts200.Click, mnuRangeMilliWatts20.Click, mnuRangeMilliWatts2.Click, _
    mnuRangeMicroWatts200.Click, mnuRangeMicroWatts20.Click, mnuRangeMicroWatts2.Click, _
    mnuRangeNanoWatts200.Click, mnuRangeNanoWatts20.Click, mnuRangeNanoWatts2.Click, _
    mnuRangePicoWatts200.Click, mnuRangePicoWatts20.Click, mnuRangePicoWatts2.Click, _
    mnuRangeFemptoWatts200.Click, mnuRangeFemptoWatts20.Click, mnuRangeFemptoWatts2.Click, _
    mnuRangeAttoWatts200.Click, mnuRangeAttoWatts20.Click, mnuRangeAttoWatts2.Click, _
    mnuRangeZeptoWatts200.Click, mnuRangeZeptoWatts20.Click, mnuRangeZeptoWatts2.Click, _
    mnuRangeEWatts200.Click, mnuRangeEWatts20.Click, mnuRangeEWatts2.Click, _
    mnuRangePWatts200.Click, mnuRangePWatts20.Click, mnuRangePWatts2.Click, _
    mnuRangeTWatts200.Click, mnuRangeTWatts20.Click, mnuRangeTWatts2.Click, _
    mnuRangeGWatts200.Click, mnuRangeGWatts20.Click, mnuRangeGWatts2.Click, _
    mnuRangeMWatts200.Click, mnuRangeMWatts20.Click, mnuRangeMWatts2.Click


        Dim limMenuItem As ToolStripMenuItem = sender

        MeterAutoRange = False

        ' Tags run in threes, from 1 for zepto to 42 for exa, each three ordered 2, 20, 200. A Tag
        ' matching no case leaves the scale as it was, but auto range stays off.
        Select Case limMenuItem.Tag

            Case 1 'Zepto
                mUnitsPrefix = "z"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 2 'Zepto
                mUnitsPrefix = "z"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 3 'Zepto
                mUnitsPrefix = "z"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 4 'Atto
                mUnitsPrefix = "a"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 5 'Atto
                mUnitsPrefix = "a"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 6 'Atto
                mUnitsPrefix = "a"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 7 'Femto
                mUnitsPrefix = "f"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 8 'Femto
                mUnitsPrefix = "f"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 9 'Femto
                mUnitsPrefix = "f"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 10 'Pico
                mUnitsPrefix = "p"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 11 'Pico
                mUnitsPrefix = "p"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 12 'Pico
                mUnitsPrefix = "p"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 13 'Nano
                mUnitsPrefix = "n"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 14  'Nano
                mUnitsPrefix = "n"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 15 'Nano
                mUnitsPrefix = "n"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 16 'Micro
                mUnitsPrefix = "u"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 17 'Micro
                mUnitsPrefix = "u"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 18 'Micro
                mUnitsPrefix = "u"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 19 'Milli
                mUnitsPrefix = "m"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 20 'Milli
                mUnitsPrefix = "m"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 21 'Milli
                mUnitsPrefix = "m"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 22 'Unity
                mUnitsPrefix = ""
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 23 'Unity
                mUnitsPrefix = ""
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 24 'Unity
                mUnitsPrefix = ""
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 25 'Kilo
                mUnitsPrefix = "k"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 26 'Kilo
                mUnitsPrefix = "k"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 27 'Kilo
                mUnitsPrefix = "k"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 28 'Mega
                mUnitsPrefix = "M"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 29 'Mega
                mUnitsPrefix = "M"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 30 'Mega
                mUnitsPrefix = "M"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 31 'Giga
                mUnitsPrefix = "G"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 32 'Giga
                mUnitsPrefix = "G"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 33 'Giga
                mUnitsPrefix = "G"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 34 'Tera
                mUnitsPrefix = "T"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 35 'Tera
                mUnitsPrefix = "T"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 36 'Tera
                mUnitsPrefix = "T"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 37 'Peta
                mUnitsPrefix = "P"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 38 'Peta
                mUnitsPrefix = "P"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 39 'Peta
                mUnitsPrefix = "P"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 40 'Exa
                mUnitsPrefix = "E"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 41 'Exa
                mUnitsPrefix = "E"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 42 'Exa
                mUnitsPrefix = "E"
                mMaxValue = 200
                mMajorTickInterval = 25

        End Select

        Me.Refresh()

    End Sub

    ''' <summary>
    ''' Same scheme and Tag numbering as the watts handler, covering only Tags 10 to 33, pico to
    ''' giga; the units text is left unchanged, so a Tag outside that span only switches auto range
    ''' off and repaints.
    ''' </summary>
    Private Sub VoltsFixedRange(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    mnuRangeGVolts200.Click, mnuRangeGVolts20.Click, mnuRangeGVolts2.Click, _
    mnuRangeMVolts200.Click, mnuRangeMVolts20.Click, mnuRangeMVolts2.Click, _
    mnuRangekVolts200.Click, mnuRangekVolts20.Click, mnuRangekVolts2.Click, _
    mnuRangeVolts200.Click, mnuRangeVolts20.Click, mnuRangeVolts2.Click, _
    mnuRangeMilliVolts200.Click, mnuRangeMilliVolts20.Click, mnuRangeMilliVolts2.Click, _
    mnuRangeMicroVolts200.Click, mnuRangeMicroVolts20.Click, mnuRangeMicroVolts2.Click, _
    mnuRangeNanoVolts200.Click, mnuRangeNanoVolts20.Click, mnuRangeNanoVolts2.Click, _
    mnuRangePicoVolts200.Click, mnuRangePicoVolts20.Click, mnuRangePicoVolts2.Click

        Dim limMenuItem As ToolStripMenuItem = sender

        MeterAutoRange = False

        Select Case limMenuItem.Tag

            Case 10 'Pico
                mUnitsPrefix = "p"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 11 'Pico
                mUnitsPrefix = "p"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 12 'Pico
                mUnitsPrefix = "p"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 13 'Nano
                mUnitsPrefix = "n"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 14  'Nano
                mUnitsPrefix = "n"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 15 'Nano
                mUnitsPrefix = "n"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 16 'Micro
                mUnitsPrefix = "u"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 17 'Micro
                mUnitsPrefix = "u"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 18 'Micro
                mUnitsPrefix = "u"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 19 'Milli
                mUnitsPrefix = "m"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 20 'Milli
                mUnitsPrefix = "m"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 21 'Milli
                mUnitsPrefix = "m"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 22 'Unity
                mUnitsPrefix = ""
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 23 'Unity
                mUnitsPrefix = ""
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 24 'Unity
                mUnitsPrefix = ""
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 25 'Kilo
                mUnitsPrefix = "k"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 26 'Kilo
                mUnitsPrefix = "k"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 27 'Kilo
                mUnitsPrefix = "k"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 28 'Mega
                mUnitsPrefix = "M"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 29 'Mega
                mUnitsPrefix = "M"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 30 'Mega
                mUnitsPrefix = "M"
                mMaxValue = 200
                mMajorTickInterval = 25

            Case 31 'Giga
                mUnitsPrefix = "G"
                mMaxValue = 2
                mMajorTickInterval = 0.25

            Case 32 'Giga
                mUnitsPrefix = "G"
                mMaxValue = 20
                mMajorTickInterval = 2.5

            Case 33 'Giga
                mUnitsPrefix = "G"
                mMaxValue = 200
                mMajorTickInterval = 25

        End Select

        Me.Refresh()

    End Sub

End Class
