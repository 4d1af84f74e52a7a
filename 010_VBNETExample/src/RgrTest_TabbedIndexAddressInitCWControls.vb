' Holds the controls of this tabbed test form as WithEvents fields: buttons, labels, numeric
' up-down boxes, text boxes, check boxes, a combo box and one tab page. Because every field is
' WithEvents, any method in the class whose Handles clause names one of these fields is bound to
' the control that field currently holds.
Partial Public Class RgrTest_Tabbed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field stays Nothing until a control is assigned to it. Assigning a new control unhooks
    ''' the Handles-bound handlers from the old control and hooks them to the new one.
    ''' </summary>
    Private WithEvents btnLB_GetIndex_SN As System.Windows.Forms.Button
    Private WithEvents lblLB_GetIndex_Addr As System.Windows.Forms.Label
    Private WithEvents btnLB_GetIndex_Addr As System.Windows.Forms.Button
    Private WithEvents btnLB_BlinkLED_SN As System.Windows.Forms.Button
    Private WithEvents btnLB_BlinkLED_Addr As System.Windows.Forms.Button
    Private WithEvents btnLB_BlinkLED_Idx As System.Windows.Forms.Button
    Private WithEvents lblLB_WillAddressConflict As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between the control's Minimum and Maximum, so code
    ''' reading it must convert it to the integer type it needs.
    ''' </summary>
    Private WithEvents udLB_WillAddressConflict As System.Windows.Forms.NumericUpDown
    Private WithEvents btnLB_WillAddressConflict As System.Windows.Forms.Button
    Private WithEvents lblLB_AddressConflictExists As System.Windows.Forms.Label
    Private WithEvents btnLB_AddressConflictExists As System.Windows.Forms.Button
    Private WithEvents udLB_ChangeAddress_NewAddress As System.Windows.Forms.NumericUpDown
    Private WithEvents btnLB_ChangeAddress As System.Windows.Forms.Button
    Private WithEvents udLB_SetAddress_Idx_Address As System.Windows.Forms.NumericUpDown
    Private WithEvents btnLB_SetAddress_Idx As System.Windows.Forms.Button
    Private WithEvents lblLB_GetAddress_Idx As System.Windows.Forms.Label
    Private WithEvents btnLB_GetAddress_Idx As System.Windows.Forms.Button
    Private WithEvents lblLB_GetAddress_SN As System.Windows.Forms.Label
    Private WithEvents btnLB_GetAddress_SN As System.Windows.Forms.Button
    ''' <summary>
    ''' A TabPage shows its child controls only while it is the selected page of its TabControl.
    ''' </summary>
    Private WithEvents tabInitCW As System.Windows.Forms.TabPage
    Private WithEvents lblLB_GetAverages As System.Windows.Forms.Label
    Private WithEvents lblLB_SetFrequency As System.Windows.Forms.Label
    ''' <summary>
    ''' CheckBox.Checked is a Boolean, so each of these boxes gives a single on/off choice.
    ''' </summary>
    Private WithEvents ckPulsePF As System.Windows.Forms.CheckBox
    Private WithEvents ckCWPF As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' ComboBox.SelectedIndex is -1 while nothing is chosen, so code reading the selection must
    ''' handle that case.
    ''' </summary>
    Private WithEvents cboLB_SetMeasurementPowerUnits As System.Windows.Forms.ComboBox
    Private WithEvents lblSetMeasPowerUnits_Parm As System.Windows.Forms.Label
    Private WithEvents lblLB_GetMeasurementPowerUnits As System.Windows.Forms.Label
    Private WithEvents btnLB_GetMeasurementPowerUnits As System.Windows.Forms.Button
    Private WithEvents lblLB_SetMeasurementPowerUnits As System.Windows.Forms.Label
    Private WithEvents btnLB_SetMeasurementPowerUnits As System.Windows.Forms.Button
    Private WithEvents lblLB_GetAverages_Parm As System.Windows.Forms.Label
    Private WithEvents lblLB_SetAverages_Parm As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text is always a String, so the averages typed here must be parsed into a number. An
    ''' empty or non-numeric entry makes a strict parse fail.
    ''' </summary>
    Private WithEvents txtLB_GetAverages As System.Windows.Forms.TextBox
    Private WithEvents txtLB_SetAverages As System.Windows.Forms.TextBox
    Private WithEvents btnLB_GetAverages As System.Windows.Forms.Button
    Private WithEvents lblLB_SetAverages As System.Windows.Forms.Label
    Private WithEvents btnLB_SetAverages As System.Windows.Forms.Button
    Private WithEvents lblLB_GetFrequency_Parm As System.Windows.Forms.Label
    Private WithEvents lblLB_SetFrequency_Parm As System.Windows.Forms.Label
    ''' <summary>
    ''' As with the averages boxes, frequency text must be parsed into a number before use. A value
    ''' such as "1e9" parses only if the number style allows exponents.
    ''' </summary>
    Private WithEvents txtLB_GetFrequency As System.Windows.Forms.TextBox
    Private WithEvents txtLB_SetFrequency As System.Windows.Forms.TextBox
    Private WithEvents lblLB_GetFrequency As System.Windows.Forms.Label
    Private WithEvents btnLB_GetFrequency As System.Windows.Forms.Button
    Private WithEvents btnLB_SetFrequency As System.Windows.Forms.Button
    Private WithEvents cbLB_MeasurePulse As System.Windows.Forms.CheckBox
    Private WithEvents lblLB_MeasurePulse As System.Windows.Forms.Label
    Private WithEvents btnLB_MeasurePulse As System.Windows.Forms.Button
    Private WithEvents cbLB_MeasureCW As System.Windows.Forms.CheckBox
    Private WithEvents lblLB_MeasureCW As System.Windows.Forms.Label
    Private WithEvents btnLB_MeasureCW As System.Windows.Forms.Button
    Private WithEvents lblLB_InitializeSensor_SN As System.Windows.Forms.Label
    Private WithEvents lblLB_InitializeSensor_Addr As System.Windows.Forms.Label
    Private WithEvents lblLB_InitializeSensor_Idx As System.Windows.Forms.Label

End Class
