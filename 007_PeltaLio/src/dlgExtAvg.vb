''' <summary>
''' Extended averaging: the number of readings and whether it is on.
''' </summary>
Public Class dlgExtAvg
    Inherits dlgSetupBase

    ''' <summary>
    ''' The caller sets both before ShowDialog, and Load copies them into the controls.
    ''' </summary>
    Friend Property ExtendedAveraging As Integer
    Friend Property ExtendedAveragingEnabled As Boolean

    ''' <summary>
    ''' Resolution 0 makes this a whole-number entry from 1 to 10000.
    ''' </summary>
    Private neCount As LBNumEntry = AddRow("Readings averaged", NumEntry(1, 10000, 0))
    Private chkEnabled As CheckBox = AddRow("Enabled", New CheckBox)

    Public Sub New()
        Text = "Extended Averaging"
    End Sub

    Private Sub dlgExtAvg_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        neCount.DecimalValue = ExtendedAveraging
        chkEnabled.Checked = ExtendedAveragingEnabled
    End Sub

    Private Sub dlgExtAvg_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing runs on every close, so Cancel or the close box leaves both properties as
        ' the caller set them.
        If Me.DialogResult <> DialogResult.OK Then Return
        ExtendedAveraging = CInt(neCount.DecimalValue)
        ExtendedAveragingEnabled = chkEnabled.Checked
    End Sub
End Class
