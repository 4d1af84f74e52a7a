''' <summary>
''' Single- or double-sided limits with their units and pass rules. The caller reads them from the
''' sensor before and sends them after OK.
''' </summary>
Public Class dlgLimitsSetup
    Inherits dlgSetupBase

    Friend Property LLStyle As LIMIT_STYLE = LIMIT_STYLE.SINGLE_SIDED
    Friend Property SSLimit As Double
    Friend Property SSUnits As PWR_UNITS
    Friend Property SSRule As SS_RULE
    Friend Property DSLowerLimit As Double
    Friend Property DSUpperLimit As Double
    Friend Property DSUnits As PWR_UNITS
    Friend Property DSRule As DS_RULE

    ''' <summary>
    ''' Index 0 is single sided and index 1 is double sided. Load and FormClosing map LIMIT_STYLE to
    ''' and from these two indices.
    ''' </summary>
    Private cboStyle As ComboBox = AddRow("Limit style", ListCombo({"Single sided", "Double sided"}))
    Private neSSLimit As LBNumEntry = AddRow("Single-sided limit", NumEntry(-1000, 1000, 3))
    Private cboSSUnits As ComboBox = AddRow("Single-sided units", ListCombo(UNIT_STRINGS))
    ''' <summary>
    ''' Enum.GetNames lists the names in order of their values, so a selected index stands for the
    ''' value at that position.
    ''' </summary>
    Private cboSSRule As ComboBox = AddRow("Single-sided rule", ListCombo([Enum].GetNames(GetType(SS_RULE))))
    Private neDSLower As LBNumEntry = AddRow("Double-sided lower limit", NumEntry(-1000, 1000, 3))
    Private neDSUpper As LBNumEntry = AddRow("Double-sided upper limit", NumEntry(-1000, 1000, 3))
    Private cboDSUnits As ComboBox = AddRow("Double-sided units", ListCombo(UNIT_STRINGS))
    Private cboDSRule As ComboBox = AddRow("Double-sided rule", ListCombo([Enum].GetNames(GetType(DS_RULE))))

    Public Sub New()
        Text = "Limits Setup"
    End Sub

    Private Sub dlgLimitsSetup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Any style other than DOUBLE_SIDED opens as single sided.
        cboStyle.SelectedIndex = IIf(LLStyle = LIMIT_STYLE.DOUBLE_SIDED, 1, 0)
        neSSLimit.DecimalValue = SSLimit
        ' A drop-down list accepts only indices from -1 to its item count minus one, so each unit
        ' and rule value must fall within its list.
        cboSSUnits.SelectedIndex = SSUnits
        cboSSRule.SelectedIndex = SSRule
        neDSLower.DecimalValue = DSLowerLimit
        neDSUpper.DecimalValue = DSUpperLimit
        cboDSUnits.SelectedIndex = DSUnits
        cboDSRule.SelectedIndex = DSRule
    End Sub

    Private Sub dlgLimitsSetup_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The base OK handler closes with OK only when no entry reports an input error. Any other
        ' close keeps all eight properties unchanged.
        If Me.DialogResult <> DialogResult.OK Then Return
        LLStyle = IIf(cboStyle.SelectedIndex = 1, LIMIT_STYLE.DOUBLE_SIDED, LIMIT_STYLE.SINGLE_SIDED)
        SSLimit = neSSLimit.DecimalValue
        ' The selected index is stored straight back as the enum value.
        SSUnits = cboSSUnits.SelectedIndex
        SSRule = cboSSRule.SelectedIndex
        DSLowerLimit = neDSLower.DecimalValue
        DSUpperLimit = neDSUpper.DecimalValue
        DSUnits = cboDSUnits.SelectedIndex
        DSRule = cboDSRule.SelectedIndex
    End Sub
End Class
