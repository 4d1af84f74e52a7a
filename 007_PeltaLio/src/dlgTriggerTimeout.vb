''' <summary>
''' How long, in milliseconds, a measurement waits for the external trigger.
''' </summary>
Public Class dlgTriggerTimeout
    Inherits dlgSetupBase

    Friend Property TimeOut As Integer

    ''' <summary>
    ''' Resolution 0 makes this a whole number of milliseconds from 1 to 100000.
    ''' </summary>
    Private neTimeOut As LBNumEntry = AddRow("Timeout (ms)", NumEntry(1, 100000, 0))

    Public Sub New()
        Text = "External Trigger Timeout"
    End Sub

    Private Sub dlgTriggerTimeout_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        neTimeOut.DecimalValue = TimeOut
    End Sub

    Private Sub dlgTriggerTimeout_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any close other than OK leaves TimeOut as the caller set it before ShowDialog, so Cancel
        ' discards the edit.
        If Me.DialogResult = DialogResult.OK Then TimeOut = CInt(neTimeOut.DecimalValue)
    End Sub
End Class
