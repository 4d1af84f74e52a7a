''' <summary>
''' The recorder output's scale: the levels that give 0 V and 1 V, in the chosen units.
''' </summary>
Public Class dlgRecorder
    Inherits dlgSetupBase

    Friend myFrmMain As frmMain
    Friend Property Units As PWR_UNITS
    Friend Property ZeroVoltLevel As Double
    Friend Property OneVoltLevel As Double

    ''' <summary>
    ''' The index of the unit name is the PWR_UNITS value. It is set from Units on Load and read
    ''' back on OK.
    ''' </summary>
    Private cboUnits As ComboBox = AddRow("Units", ListCombo(UNIT_STRINGS))
    Private neZero As LBNumEntry = AddRow("Level at 0 V", NumEntry(-1000, 1000, 3))
    Private neOne As LBNumEntry = AddRow("Level at 1 V", NumEntry(-1000, 1000, 3))

    Public Sub New()
        Text = "Recorder Out Setup"
    End Sub

    Private Sub dlgRecorder_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Units must be within the UNIT_STRINGS indices, because a drop-down list rejects any
        ' other index.
        cboUnits.SelectedIndex = Units
        neZero.DecimalValue = ZeroVoltLevel
        neOne.DecimalValue = OneVoltLevel
    End Sub

    Private Sub dlgRecorder_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Nothing is sent to the sensor here; the caller reads the three properties after OK.
        If Me.DialogResult <> DialogResult.OK Then Return
        Units = cboUnits.SelectedIndex
        ZeroVoltLevel = neZero.DecimalValue
        OneVoltLevel = neOne.DecimalValue
    End Sub
End Class
