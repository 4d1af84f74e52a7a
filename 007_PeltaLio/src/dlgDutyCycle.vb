''' <summary>
''' The duty cycle, in percent, that corrects CW readings of a pulsed signal.
''' </summary>
Public Class dlgDutyCycle
    Inherits dlgSetupBase

    Friend Property DutyCycle As Double

    Private neDutyCycle As LBNumEntry = AddRow("Duty cycle (%)", NumEntry(0.001, 100, 3))

    Public Sub New()
        Text = "Duty Cycle"
    End Sub

    Private Sub dlgDutyCycle_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        neDutyCycle.DecimalValue = DutyCycle
    End Sub

    Private Sub dlgDutyCycle_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then DutyCycle = neDutyCycle.DecimalValue
    End Sub
End Class
