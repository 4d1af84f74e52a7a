''' <summary>
''' A new address for the sensor, 1 to 255.
''' </summary>
Public Class dlgSetAddress
    Inherits dlgSetupBase

    Friend Property Address As Integer

    ''' <summary>
    ''' Resolution 0 limits the entry to whole addresses from 1 to 255.
    ''' </summary>
    Private neAddress As LBNumEntry = AddRow("Address", NumEntry(1, 255, 0))

    Public Sub New()
        Text = "Set Address"
    End Sub

    Private Sub dlgSetAddress_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        neAddress.DecimalValue = Address
    End Sub

    Private Sub dlgSetAddress_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only OK copies the entry back, so any other close leaves the caller's Address as it was.
        If Me.DialogResult = DialogResult.OK Then Address = CInt(neAddress.DecimalValue)
    End Sub
End Class
