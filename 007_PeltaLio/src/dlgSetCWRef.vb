''' <summary>
''' The reference that relative CW readings are shown against, in the chosen units.
''' </summary>
Public Class dlgSetCWRef
    Inherits dlgSetupBase

    ''' <summary>
    ''' The caller sets both before ShowDialog. Load copies them into the entries, and only an OK
    ''' close copies them back.
    ''' </summary>
    Friend Property CWRef As Double
    Friend Property CWRefUnits As PWR_UNITS

    ''' <summary>
    ''' The entry accepts -1000 to 1000 with resolution 3.
    ''' </summary>
    Private neRef As LBNumEntry = AddRow("CW reference", NumEntry(-1000, 1000, 3))
    Private cboUnits As ComboBox = AddRow("Units", ListCombo(UNIT_STRINGS))

    Public Sub New()
        Text = "Set CW Reference"
    End Sub

    Private Sub dlgSetCWRef_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        neRef.DecimalValue = CWRef
        ' CWRefUnits must be an index within UNIT_STRINGS, because a drop-down list rejects any
        ' other.
        cboUnits.SelectedIndex = CWRefUnits
    End Sub

    Private Sub dlgSetCWRef_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult <> DialogResult.OK Then Return
        CWRef = neRef.DecimalValue
        CWRefUnits = cboUnits.SelectedIndex
    End Sub
End Class

''' <summary>
''' The references that relative pulse readings are shown against; the duty cycle in percent.
''' </summary>
Public Class dlgSetPulseRef
    Inherits dlgSetupBase

    ''' <summary>
    ''' The pulse, peak and average references are all in PulseRefUnits. DCRef is a percentage and
    ''' takes no unit.
    ''' </summary>
    Friend Property PulseRef As Double
    Friend Property PeakRef As Double
    Friend Property AvgRef As Double
    Friend Property DCRef As Double
    Friend Property PulseRefUnits As PWR_UNITS

    Private nePulse As LBNumEntry = AddRow("Pulse reference", NumEntry(-1000, 1000, 3))
    Private nePeak As LBNumEntry = AddRow("Peak reference", NumEntry(-1000, 1000, 3))
    Private neAvg As LBNumEntry = AddRow("Average reference", NumEntry(-1000, 1000, 3))
    ''' <summary>
    ''' The duty-cycle reference may be 0 to 100 percent, while dlgDutyCycle's own entry starts at
    ''' 0.001.
    ''' </summary>
    Private neDC As LBNumEntry = AddRow("Duty cycle reference (%)", NumEntry(0, 100, 3))
    Private cboUnits As ComboBox = AddRow("Units", ListCombo(UNIT_STRINGS))

    Public Sub New()
        Text = "Set Pulse Reference"
    End Sub

    Private Sub dlgSetPulseRef_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        nePulse.DecimalValue = PulseRef
        nePeak.DecimalValue = PeakRef
        neAvg.DecimalValue = AvgRef
        neDC.DecimalValue = DCRef
        cboUnits.SelectedIndex = PulseRefUnits
    End Sub

    Private Sub dlgSetPulseRef_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The base OK handler sets OK only after no entry reported an input error. Any other close
        ' keeps the caller's references.
        If Me.DialogResult <> DialogResult.OK Then Return
        PulseRef = nePulse.DecimalValue
        PeakRef = nePeak.DecimalValue
        AvgRef = neAvg.DecimalValue
        DCRef = neDC.DecimalValue
        ' The selected index becomes the PWR_UNITS value.
        PulseRefUnits = cboUnits.SelectedIndex
    End Sub
End Class
