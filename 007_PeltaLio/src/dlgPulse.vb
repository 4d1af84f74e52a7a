''' <summary>
''' How the sensor tells the pulse from the gaps: an automatic level, or a manual pulse level.
''' </summary>
Public Class dlgPulse
    Inherits dlgSetupBase

    Friend Property AutomaticLevel As Boolean
    Friend Property PulseLevel As Double

    ''' <summary>
    ''' WithEvents lets chkAutomatic_CheckedChanged enable or disable the level entry.
    ''' </summary>
    Private WithEvents chkAutomatic As CheckBox = AddRow("Automatic level", New CheckBox)
    Private nePulseLevel As LBNumEntry = AddRow("Pulse level (dB)", NumEntry(-200, 200, 3))

    Public Sub New()
        Text = "Measured Pulse Setup"
    End Sub

    Private Sub dlgPulse_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' When AutomaticLevel is False the check does not change, so no event fires, and the entry
        ' stays enabled, which is the right state for manual mode.
        chkAutomatic.Checked = AutomaticLevel
        nePulseLevel.DecimalValue = PulseLevel
    End Sub

    Private Sub chkAutomatic_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAutomatic.CheckedChanged
        nePulseLevel.Enabled = Not chkAutomatic.Checked
    End Sub

    Private Sub dlgPulse_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> DialogResult.OK Then Return
        AutomaticLevel = chkAutomatic.Checked
        ' The level is saved even while automatic is checked. frmMain sends it to the sensor only
        ' in manual mode.
        PulseLevel = nePulseLevel.DecimalValue
    End Sub
End Class
