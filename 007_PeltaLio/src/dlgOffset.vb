Public Class dlgOffset

    Friend lclFrmMain As frmMain
    Friend CAC As New CChangeAttributeController

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Load paused measurements, so both OK and Cancel resume them before closing.
        Call CAC.ResumeMeasurements()
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Call CAC.ResumeMeasurements()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing with the title bar's X resumes the measurements too; after OK or Cancel the mutex is
    ''' already released and only the timers are set again.
    ''' </summary>
    Private Sub dlgOffset_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        CAC.ResumeMeasurements()
    End Sub

    Friend Property Offset() As Double
        Get
            Return NumEntry1.DecimalValue
        End Get
        Set(ByVal value As Double)
            ' Values outside the limits are ignored and the previous value stays.
            If value >= NumEntry1.LowerLimit And _
                value <= NumEntry1.UpperLimit Then
                NumEntry1.DecimalValue = CDec(value)
            End If
        End Set
    End Property

    Private Sub NumEntry1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumEntry1.Load
        Dim NE As LBNumEntry = CType(sender, LBNumEntry)

        NE.LowerLimit = -200
        NE.UpperLimit = 200
    End Sub
    ''' <summary>
    ''' Measurements stay paused until the dialog closes.
    ''' </summary>
    Private Sub dlgOffset_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CAC.PauseMeasurements()

        ' These limits match the -200 to +200 dB range shown in the label.
        With NumEntry1
            .LowerLimit = -200
            .UpperLimit = 200
            .MaximumResolution = 3
            .MininumResolution = 3

        End With
    End Sub

End Class
