''' <summary>
''' A dialog for editing a numeric range with two up-down controls, top and bottom. The properties
''' clamp assigned values to each control's limits. The ValueChanged handlers keep top at least
''' MIN_THROW above bottom by pushing the other control. The ignore flags stop that pushed change
''' from adjusting the first control in turn. OK and Cancel record the result and hide the form.
''' </summary>
Public Class frmRespScaleRange
    Const DEFAULT_TOP As Double = 10
    Const DEFAULT_BOT As Double = -10
    Const MIN_THROW As Double = 1

    Dim ignoreBotChange As Boolean = False
    Dim ignoreTopChange As Boolean = False

    ''' <summary>
    ''' Clamps a candidate top value into udTop's Minimum to Maximum range.
    ''' </summary>
    Private Function ConstrainTop(ByVal newTop As Double) As Double
        newTop = Math.Min(newTop, CType(udTop.Maximum, Double))
        newTop = Math.Max(newTop, CType(udTop.Minimum, Double))
Return newTop
End Function

Private Function ConstrainBot(ByVal newBot As Double) As Double
        newBot = Math.Min(newBot, CType(udBot.Maximum, Double))
        newBot = Math.Max(newBot, CType(udBot.Minimum, Double))
Return newBot
End Function

''' <summary>
''' Raises udTop if a new bottom leaves less than MIN_THROW gap. For example, with top 5 and bottom
''' 4.5 the gap is 0.5, so top becomes 5.5.
''' </summary>
Private Function ConstrainThrowBot(ByVal newBot As Double) As Double
        If CType(udTop.Value, Double) - newBot < MIN_THROW Then
            udTop.Value = CType(newBot + MIN_THROW, Decimal)
        End If
        Return CType(udTop.Value, Double)
End Function


''' <summary>
''' Lowers udBot to keep it MIN_THROW below a new top. For example, top 2 with bottom 1.5 moves
''' bottom to 1.
''' </summary>
Private Function ConstrainThrowTop(ByVal newTop As Double) As Double
        If newTop - CType(udBot.Value, Double) < MIN_THROW Then
            udBot.Value = CType(newTop - MIN_THROW, Decimal)
        End If
        Return CType(udBot.Value, Double)
End Function

Friend Property RangeTop() As Double
    Get
        Return CType(udTop.Value, Double)
    End Get
    Set(ByVal newVal As Double)
        ' Clamping first matters because a NumericUpDown throws ArgumentOutOfRangeException for
        ' values outside Minimum and Maximum.
        newVal = Me.ConstrainTop(newVal)
        udTop.Value = CType(newVal, Decimal)
    End Set
End Property

Friend Property RangeBottom() As Double
        Get
            Return CType(udBot.Value, Double)
        End Get
        Set(ByVal newVal As Double)
            newVal = Me.ConstrainBot(newVal)
            udBot.Value = CType(newVal, Decimal)
        End Set
End Property

Private Sub udTop_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udTop.ValueChanged
        If Me.ignoreTopChange Then Exit Sub

        ' Set so that the udBot change triggered below returns early instead of moving udTop
        ' again.
        Me.ignoreBotChange = True
        ConstrainThrowTop(CType(udTop.Value, Double))
        Me.ignoreBotChange = False

        Me.ignoreTopChange = False
End Sub

Private Sub udBot_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udBot.ValueChanged
        If Me.ignoreBotChange Then Exit Sub

        Me.ignoreTopChange = True
        ConstrainThrowBot(CType(udBot.Value, Double))
        Me.ignoreBotChange = False

        Me.ignoreTopChange = False
End Sub

Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Hides rather than closes, so the caller can still read RangeTop and RangeBottom.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
End Sub


Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Hide()
End Sub
End Class
