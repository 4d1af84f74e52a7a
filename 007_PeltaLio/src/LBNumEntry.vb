''' <summary>
''' A numeric entry control that wraps a text box (tb) and an error provider (errProv) and checks
''' the typed text on every change against a number kind (integer or floating) and a lower/upper
''' range. Each time the text changes, the sign mode is worked out from the limits. That mode picks
''' the parse styles, the incomplete entries that are allowed (such as "-" or "0.") and the dangling
''' exponent tails that are allowed. Validation sets m_InputErr, colours the text red or black and
''' shows or clears a message. DecimalValue reads the text back, and the resolution properties
''' rebuild the display format through FmtStr and SetText.
''' </summary>
Public Class LBNumEntry
    Enum NUM_TYPE
        INT_TYPE
        FLOAT_TYPE
    End Enum

    Enum SIGN_TYPE
        POS_TYPE
        NEG_TYPE
        BOTH_TYPE
    End Enum

    ' Private Members
    Private m_DecimalValue As Double = 0.0
    ''' <summary>
    ''' Used only by the DecimalValue setter, and SetText then overwrites the text it produced.
    ''' </summary>
    Private m_FmtString As String = "##0.0##"
    ''' <summary>
    ''' Digits after the decimal point, from 0 to 6. The two resolution setters keep this value no
    ''' greater than m_MaxResolution.
    ''' </summary>
    Private m_MinResolution As Long = 1
    Private m_MaxResolution As Long = 3
    ''' <summary>
    ''' Set True at the start of each validation and cleared only on an accepted path. DecimalValue
    ''' and InputErrorPresent read it.
    ''' </summary>
    Private m_InputErr As Boolean
    Private m_UpperLimit As Double = 10.0
    Private m_LowerLimit As Double = -10.0
    ''' <summary>
    ''' Recomputed from the limits on every text change. The initial BOTH_TYPE agrees with the
    ''' default limits of -10 and 10.
    ''' </summary>
    Private m_SignType As SIGN_TYPE = SIGN_TYPE.BOTH_TYPE
    Private m_NumType As NUM_TYPE = NUM_TYPE.FLOAT_TYPE

    'Place holder for determining colors
    Private Function CurrentSignType() As SIGN_TYPE
        ' A zero lower limit counts as positive. For example, limits -10 and 10 give BOTH_TYPE,
        ' -10 and -1 give NEG_TYPE, and 0 and 5 give POS_TYPE.
        If m_LowerLimit < 0 Then
            If m_UpperLimit < 0 Then
                CurrentSignType = SIGN_TYPE.NEG_TYPE
            Else
                CurrentSignType = SIGN_TYPE.BOTH_TYPE
            End If
        Else
            CurrentSignType = SIGN_TYPE.POS_TYPE
        End If
    End Function

    'Adjust textbox image whenever control is resized
    Private Sub NumEntry_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' The control's height follows the text box. The box's width leaves 1.5 icon widths on the
        ' right for the error icon, so a 100-pixel-wide client with a 16-pixel icon gives a box 76
        ' pixels wide.
        Me.Height = tb.Height
        Dim z As New Size
        z.Width = Me.ClientRectangle.Width - errProv.Icon.Width * 1.5
        z.Height = Me.ClientRectangle.Height
        tb.Size = z
    End Sub

    'When control gets focus, select everything in the text box focus to enter new value
    Private Sub tb_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb.GotFocus
        ' With all the text selected, the first keystroke replaces the old value.
        tb.SelectAll()
    End Sub

    ''' <summary>
    ''' Validates tb.Text after every edit by parsing ever shorter prefixes, from the whole text
    ''' down to one character. The first prefix that parses decides the outcome, and only a fully
    ''' parsed text reaches the range check.
    ''' </summary>
    Private Sub tb_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb.TextChanged
        Dim f_Value As Double
        Dim i_Value As Integer
        Dim n_styles As Globalization.NumberStyles
        Dim i As Integer
        Dim stTemp As String

        Dim validPartialEntries As New ArrayList   'Valid Start of String
        Dim validExponentTails As New ArrayList  'Exponent
        Dim msgErr1 As String = ""
        ' Built anew on each change, so it always shows the limits as they are now.
        Dim msgErr2 As String = "Value must be in the range of:" + vbCrLf + vbCrLf + "Lower Limit = " + m_LowerLimit.ToString + vbCrLf + "Upper Limit = " + m_UpperLimit.ToString

        ' Because the sign mode comes from the limits, changing LowerLimit or UpperLimit changes
        ' which input is accepted from the next keystroke on.
        m_SignType = CurrentSignType()

        'Set up valid input strings for type and type of values (positive, negative or positive and negative)
        Select Case m_NumType
            Case NUM_TYPE.INT_TYPE
                Select Case m_SignType
                    Case SIGN_TYPE.NEG_TYPE
                        msgErr1 = "Value must be a negative whole number or integer - examples" + vbCrLf + "      -3, -4"
                        validPartialEntries.Add("-")
                        ' NumberStyles.Integer allows a leading sign and surrounding white space.
                        n_styles = Globalization.NumberStyles.Integer
                    Case SIGN_TYPE.POS_TYPE
                        msgErr1 = "Value must be a positive whole number or integer - examples" + vbCrLf + "      3, 4"
                        ' Only white space is allowed here, so any text beginning with a sign
                        ' fails at every prefix length and is reported as an error.
                        n_styles = Globalization.NumberStyles.AllowLeadingWhite Or Globalization.NumberStyles.AllowTrailingWhite
                    Case SIGN_TYPE.BOTH_TYPE
                        msgErr1 = "Value must be a whole number or integer - examples" + vbCrLf + "      -3, -4, 3, 4"
                        validPartialEntries.Add("-")
                        n_styles = Globalization.NumberStyles.Integer
                End Select

            Case NUM_TYPE.FLOAT_TYPE
                Select Case m_SignType
                    Case SIGN_TYPE.NEG_TYPE
                        msgErr1 = "Value must be a negative number - examples" + vbCrLf + "      -3, -3.4, -3.4e-5, -0.0345 or -3.4E5"
                        ' Partial entries are compared with the whole text exactly. They let
                        ' someone start typing a number that does not parse yet without being
                        ' shown an error.
                        validPartialEntries.Add(".")
                        validPartialEntries.Add("-")
                        validPartialEntries.Add("-.")
                        validPartialEntries.Add("0")
                        validPartialEntries.Add("0.")
                        validPartialEntries.Add("-0")
                        validPartialEntries.Add("-0.")
                        ' Exponent tails are compared with whatever is left after the longest
                        ' prefix that parses, as in "3e" leaving "e".
                        validExponentTails.Add("e-")
                        validExponentTails.Add("E-")
                        validExponentTails.Add("e")
                        validExponentTails.Add("E")
                        n_styles = Globalization.NumberStyles.Float
                    Case SIGN_TYPE.POS_TYPE
                        msgErr1 = "Value must be a positive number - examples" + vbCrLf + "      3, 3.4, 3.4e-5, 0.0345 or 3.4E5"
                        validPartialEntries.Add(".")
                        validPartialEntries.Add("0")
                        validPartialEntries.Add("0.")
                        validExponentTails.Add("e-")
                        validExponentTails.Add("E-")
                        validExponentTails.Add("e")
                        validExponentTails.Add("E")
                        ' AllowLeadingSign is absent, so "-3" fails to parse at every prefix
                        ' length.
                        n_styles = Globalization.NumberStyles.AllowLeadingWhite Or _
                            Globalization.NumberStyles.AllowTrailingWhite Or _
                            Globalization.NumberStyles.AllowDecimalPoint Or _
                            Globalization.NumberStyles.AllowExponent
                    Case SIGN_TYPE.BOTH_TYPE
                        msgErr1 = "Value must be a number - examples" + vbCrLf + _
                                  "      -3, -3.4, -3.4e-5, -0.0345 or -3.4E5" + vbCrLf + _
                                  "      3, 3.4, 3.4e-5, 0.0345 or 3.4E5"
                        validPartialEntries.Add(".")
                        validPartialEntries.Add("-")
                        validPartialEntries.Add("-.")
                        validPartialEntries.Add("0")
                        validPartialEntries.Add("0.")
                        validPartialEntries.Add("-0")
                        validPartialEntries.Add("-0.")
                        validExponentTails.Add("e-")
                        validExponentTails.Add("E-")
                        validExponentTails.Add("e")
                        validExponentTails.Add("E")
                        n_styles = Globalization.NumberStyles.Float
                End Select

        End Select

        ' Every path that accepts the text clears this flag before leaving the method.
        m_InputErr = True

        'Text box is position in upper left hand corner, the value I get includes white space, ignore it
        tb.Text.Trim()

        'If nothing in input, clear error and set text in black.
        If tb.Text = Nothing Then
            ' In Visual Basic an empty string equals Nothing, so clearing the box removes any
            ' error.
            errProv.Clear()
            tb.ForeColor = Color.Black
            m_InputErr = False
            Exit Sub
        End If

        'Determine what value numeric portion of input value
        'Search string one character at a time starting at the first character
        'If preliminary string from 1 to first character is OK, try next 
        'substring and so on up to the entire input string.
        'If there is an error, then a trailing character is invalid.

        If m_NumType = NUM_TYPE.INT_TYPE Then
            ' Example: "12a" fails as a whole, so the catch sets the error and red text. "12" then
            ' parses at i = 2, the trailing "a" is selected and the method exits with the error
            ' still showing.
            For i = tb.Text.Length To 1 Step -1
                stTemp = tb.Text.Substring(0, i)
                Try
                    i_Value = Integer.Parse(stTemp, n_styles)
                    ' The whole text parsed, so the loop exits to the range check.
                    If i = tb.Text.Length Then
                        errProv.Clear()
                        tb.ForeColor = Color.Black
                        m_InputErr = False
                        Exit For
                    Else
                        ' Selects the characters that made the longer parse fail, so the user can
                        ' see and overwrite them.
                        tb.Select(i, tb.Text.Length - i)
                    End If
                Catch p1 As Exception
                    'Alerts order to allow negative sign to be used WITHOUT ITS NUMERIC VALUE
                    If validPartialEntries.Contains(tb.Text) Then
                        errProv.Clear()
                        tb.ForeColor = Color.Black
                        m_InputErr = False
                        Exit Sub
                    End If
                    'If portion ends with something other than a negative sign
                    'if first character of text is not a number, then no numeric 
                    'value can be present and an error is reported on the entire string

                    If i = 1 Then
                        ' Not even the first character parses, so the whole entry is marked as
                        ' invalid.
                        errProv.SetError(tb, msgErr1)
                        tb.ForeColor = Color.Red
                        tb.SelectAll()
                        Exit Sub
                    Else
                        ' Tries a shorter prefix next. The error set here stays unless that prefix
                        ' turns out to be the complete text.
                        errProv.SetError(tb, msgErr1)
                        tb.ForeColor = Color.Red
                        Continue For
                    End If
                End Try
                ' Reached only when a shorter prefix parsed. The method leaves here without any
                ' range check.
                Exit Sub
            Next i

            ' Reached only through Exit For. The integer is compared with the Double limits, so
            ' limits of -2.5 and 2.5 accept -2 to 2.
            If i_Value >= m_LowerLimit And i_Value <= m_UpperLimit Then
                errProv.Clear()
                tb.ForeColor = Color.Black
                m_InputErr = False
                Exit Sub
            Else
                tb.SelectAll()
                errProv.SetError(tb, msgErr2)
                tb.ForeColor = Color.Red
                m_InputErr = True
                Exit Sub
            End If
        End If

        'Same iteration procedure as above except its for FLOAT_TYPE.
        For i = tb.Text.Length To 1 Step -1
            ' Same prefix scan as the integer branch, but parsed as Double with the styles chosen
            ' above.
            stTemp = tb.Text.Substring(0, i)
            Try
                ' Example: "1.5x" fails as a whole, then "1.5" parses, leaving the tail "x", which
                ' is not an exponent tail and so is selected.
                f_Value = Double.Parse(stTemp, n_styles)
                If i = tb.Text.Length Then
                    errProv.Clear()
                    tb.ForeColor = Color.Black
                    m_InputErr = False
                    Exit For
                Else
                    ' For example, "2.5E-" fails and "2.5E" fails, then "2.5" parses and leaves
                    ' the tail "E-". That tail is in validExponentTails, so no error is shown.
                    Dim es As String = tb.Text.Substring(stTemp.Length, tb.Text.Length - stTemp.Length)
                    ' An allowed tail clears the error, and the Exit Sub below skips the range
                    ' check, so "99e" is accepted even when 99 is above the upper limit.
                    If validExponentTails.Contains(es) Then
                        errProv.Clear()
                        tb.ForeColor = Color.Black
                        m_InputErr = False
                    Else
                        tb.Select(i, tb.Text.Length - i)
                    End If
                End If
            Catch p1 As Exception
                ' Example: with BOTH_TYPE, "-." fails every parse but matches here exactly, so no
                ' error is shown.
                If validPartialEntries.Contains(tb.Text) Then
                    errProv.Clear()
                    tb.ForeColor = Color.Black
                    m_InputErr = False
                    Exit Sub
                End If
                If i = 1 Then
                    errProv.SetError(tb, msgErr1)
                    tb.ForeColor = Color.Red
                    tb.SelectAll()
                    Exit Sub
                Else
                    errProv.SetError(tb, msgErr1)
                    tb.ForeColor = Color.Red
                    Continue For
                End If
            End Try
            ' Every prefix shorter than the full text ends the method here, whether or not its
            ' tail was allowed.
            Exit Sub
        Next i

        ' Reached only when the full text parsed.
        If f_Value >= m_LowerLimit And f_Value <= m_UpperLimit Then
            errProv.Clear()
            tb.ForeColor = Color.Black
            m_InputErr = False
            Exit Sub
        Else
            errProv.SetError(tb, msgErr2)
            tb.ForeColor = Color.Red
            m_InputErr = True
            Exit Sub
        End If
    End Sub

    <System.ComponentModel.Category("Behavior"), _
    System.ComponentModel.Description("SignType is determined the the lower and upper limits")> _
    Public ReadOnly Property SignType() As SIGN_TYPE
        Get
            ' Updated only by text changes, so it can lag behind newly set limits until the next
            ' edit.
            Return m_SignType
        End Get
    End Property

    <System.ComponentModel.Category("Behavior"), _
    System.ComponentModel.Description("NumTypte = INT_TYPE if values limited to integers, otherwise NumType = FLOAT_TYPE")> _
    Public Property NumType() As NUM_TYPE
        Get
            Return m_NumType
        End Get
        Set(ByVal value As NUM_TYPE)
            ' The existing text is not checked again. The new type applies from the next text
            ' change.
            m_NumType = value
        End Set
    End Property

    <System.ComponentModel.Category("Behavior"), _
    System.ComponentModel.Description("Current value")> _
    Public Property DecimalValue() As Double
        Get
            Try
                ' While an error is flagged, the last value assigned through the setter is
                ' returned instead of the typed text.
                If m_InputErr Then
                    Return m_DecimalValue
                Else
                    If m_NumType = NUM_TYPE.FLOAT_TYPE Then
                        ' For example, the text "2.71828" with a maximum resolution of 3 returns
                        ' 2.718.
                        Return Math.Round(CDbl(tb.Text), CInt(m_MaxResolution))
                    Else
                        Return Math.Round(CDbl(tb.Text), 0)
                    End If
                End If
            Catch p1 As Exception
                ' Text accepted as a partial entry, such as "-" or ".", passes validation without
                ' error but fails CDbl, so it returns NaN.
                Return Double.NaN
            End Try
        End Get
        Set(ByVal value As Double)
            m_DecimalValue = value
            ' Setting the text runs tb_TextChanged, which validates the formatted value against
            ' the limits.
            tb.Text = Format(m_DecimalValue, m_FmtString)
            SetText()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("Fewest number of display digits after the decimal point")> _
    Public Property MininumResolution() As Long
        Get
            Return m_MinResolution
        End Get
        Set(ByVal value As Long)
            ' Clamped to the range 0 to 6, so 9 becomes 6 and -2 becomes 0.
            If value >= 0 Then
                If value > 6 Then
                    value = 6
                End If
            Else
                value = 0
            End If
            m_MinResolution = value
            ' Raises the maximum to keep the minimum no greater than it. For example, a maximum of
            ' 2 with a minimum set to 4 leaves both at 4.
            If value > m_MaxResolution Then
                m_MaxResolution = m_MinResolution
            End If
            ' Reformats the stored m_DecimalValue rather than the typed text, so any typed text is
            ' replaced.
            SetText()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), _
    System.ComponentModel.Description("Greatest number of display digits after the decimal point")> _
    Public Property MaximumResolution() As Long
        Get
            Return m_MaxResolution
        End Get
        Set(ByVal value As Long)
            If value >= 0 Then
                If value > 6 Then
                    value = 6
                End If
            Else
                value = 0
            End If
            m_MaxResolution = value
            ' Lowers the minimum to match, so that FmtStr never gets a negative count of optional
            ' digits.
            If value < m_MinResolution Then
                m_MinResolution = m_MaxResolution
            End If
            SetText()
        End Set
    End Property

    <System.ComponentModel.Category("Behavior"), _
    System.ComponentModel.Description("True if an input error is present, false otherwise")> _
    Public Function InputErrorPresent() As Boolean
        ' True while the current text failed validation or was out of range.
        Return m_InputErr
    End Function

    Private Sub SetText()
        ' Writing the text runs tb_TextChanged, so the reformatted value is validated again.
        tb.Text = Format(m_DecimalValue, FmtStr())
    End Sub

    <System.ComponentModel.Category("Behavior"), _
    System.ComponentModel.Description("Upper limit")> _
    Public Property UpperLimit() As Double
        Get
            Return m_UpperLimit
        End Get
        Set(ByVal value As Double)
            ' Nothing is validated here. The sign mode and the range message use the new limit on
            ' the next text change.
            m_UpperLimit = value

        End Set
    End Property

    <System.ComponentModel.Category("Behavior"), _
    System.ComponentModel.Description("Lower Limit")> _
    Public Property LowerLimit() As Double
        Get
            Return m_LowerLimit
        End Get
        Set(ByVal value As Double)
            ' Like UpperLimit, this takes effect only at the next text change.
            m_LowerLimit = value

        End Set
    End Property

    Private Function FmtStr() As String
        Dim n As Long = 0
        Dim z As String
        Dim w As String

        ' The number of optional digits allowed after the required ones.
        n = m_MaxResolution - m_MinResolution

        z = New String(CChar("0"), CInt(m_MinResolution))
        w = New String(CChar("#"), CInt(n))

        ' With a minimum of 1 and a maximum of 3, z is "0" and w is "##". That gives
        ' "#######0.0##", which shows 3.14159 as "3.142" and 2 as "2.0".
        FmtStr = "#######0." + z + w

    End Function

End Class
