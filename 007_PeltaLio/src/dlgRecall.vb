''' <summary>
''' Choice of a state register, counted from 1.
''' </summary>
Public Class dlgRecall
    Inherits dlgSetupBase

    Friend Property register As Integer = 1

    Private neRegister As LBNumEntry = AddRow("Register", NumEntry(1, 10, 0))

    Public Sub New()
        Text = "Recall State"
    End Sub

    Private Sub dlgRecall_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        neRegister.DecimalValue = register
    End Sub

    Private Sub dlgRecall_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = DialogResult.OK Then register = CInt(neRegister.DecimalValue)
    End Sub
End Class

''' <summary>
''' The same register choice, for storing the state.
''' </summary>
Public Class dlgStore
    Inherits dlgRecall

    Public Sub New()
        Text = "Store State"
    End Sub
End Class
