''' <summary>
''' A pulse-reference dialog that keeps no fields: each property converts straight to or from the
''' text of its control, so the controls are the only store. The caller sets Addr and the four
''' values before showing it and reads them back after OK. OK and Cancel only set DialogResult and
''' close.
''' </summary>
Public Class RgrTst_SetPulseRef

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Property Addr() As Integer
        Get
            ' The label's text is parsed again on every read, so this returns whatever number the
            ' label shows.
            Return CInt(lblAddr.Text)
        End Get
        Set(ByVal value As Integer)
            lblAddr.Text = value.ToString
        End Set
    End Property

    Public Property Pulse() As Double
        Get
            Return CDbl(txtPulse.Text)
        End Get
        Set(ByVal value As Double)
            ' The round-trip format keeps every digit, so reading the value back through CDbl
            ' gives the same Double.
            txtPulse.Text = value.ToString("R")
        End Set
    End Property

    Public Property Peak() As Double
        Get
            Return CDbl(txtPeak.Text)
        End Get
        Set(ByVal value As Double)
            txtPeak.Text = value.ToString("R")
        End Set
    End Property

    Public Property Avg() As Double
        Get
            Return CDbl(txtAvg.Text)
        End Get
        Set(ByVal value As Double)
            txtAvg.Text = value.ToString("R")
        End Set
    End Property

    Public Property DCRef() As Double
        Get
            Return CDbl(txtDCRef.Text)
        End Get
        Set(ByVal value As Double)
            txtDCRef.Text = value.ToString("R")
        End Set
    End Property

End Class
