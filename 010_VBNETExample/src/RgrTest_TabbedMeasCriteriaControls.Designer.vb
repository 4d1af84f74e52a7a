Partial Class RgrTest_Tabbed
    Inherits System.Windows.Forms.Form

    Private WithEvents btnLB_InitializeSensor_SN As System.Windows.Forms.Button
    Private WithEvents btnLB_InitializeSensor_Addr As System.Windows.Forms.Button
    Private WithEvents btnLB_InitializeSensor_Idx As System.Windows.Forms.Button

    Private WithEvents tabMeasSettings_1 As System.Windows.Forms.TabPage
    Private WithEvents lblLB_SetResponse As System.Windows.Forms.Label
    Private WithEvents lblLB_SetPulseReference As System.Windows.Forms.Label
    Private WithEvents cboLB_SetResponseEnabled As System.Windows.Forms.ComboBox
    Private WithEvents lblLB_SetResponseEnabled As System.Windows.Forms.Label
    Private WithEvents lblLB_GetResponseEnabled As System.Windows.Forms.Label
    Private WithEvents btnLB_GetResponseEnabled As System.Windows.Forms.Button
    Private WithEvents btnLB_SetResponseEnabled As System.Windows.Forms.Button
    Private WithEvents btnLB_SetResponse As System.Windows.Forms.Button
    Private WithEvents btnLB_SetPulseReference As System.Windows.Forms.Button
    Private WithEvents btnLB_GetCWReference As System.Windows.Forms.Button
    Private WithEvents lblLB_GetCWReference As System.Windows.Forms.Label
    Private WithEvents btnLB_SetCWReference As System.Windows.Forms.Button
    Private WithEvents lblLB_SetCWReference As System.Windows.Forms.Label
    Private WithEvents udLB_SetCWReference As System.Windows.Forms.NumericUpDown
    Private WithEvents btnLB_GetOffset As System.Windows.Forms.Button
    Private WithEvents lblLB_GetOffset As System.Windows.Forms.Label
    Private WithEvents btnLB_SetOffset As System.Windows.Forms.Button
    Private WithEvents lblLB_SetOffset As System.Windows.Forms.Label
    Private WithEvents udLB_SetOffset As System.Windows.Forms.NumericUpDown
    Private WithEvents cboLB_SetOffsetEnabled As System.Windows.Forms.ComboBox
    Private WithEvents lblLB_SetOffsetEnabled As System.Windows.Forms.Label
    Private WithEvents lblLB_GetOffsetEnabled As System.Windows.Forms.Label
    Private WithEvents btnLB_GetOffsetEnabled As System.Windows.Forms.Button
    Private WithEvents btnLB_SetOffsetEnabled As System.Windows.Forms.Button
    Private WithEvents btnGetDutyCyclePerCent As System.Windows.Forms.Button
    Private WithEvents lblGetDutyCyclePerCent As System.Windows.Forms.Label
    Private WithEvents cboSetDutyCycleEnabled As System.Windows.Forms.ComboBox
    Private WithEvents lblSetDutyCycleEnabled As System.Windows.Forms.Label
    Private WithEvents lblGetDutyCycleEnabled As System.Windows.Forms.Label
    Private WithEvents btnGetDutyCycleEnabled As System.Windows.Forms.Button
    Private WithEvents btnSetDutyCycleEnabled As System.Windows.Forms.Button
    Private WithEvents btnSetDutyCyclePerCent As System.Windows.Forms.Button
    Private WithEvents lblSetDutyCyclePerCent As System.Windows.Forms.Label
    Private WithEvents udSetDutyCyclePerCent As System.Windows.Forms.NumericUpDown
    Private WithEvents btnLB_GetPulseCriteria As System.Windows.Forms.Button
    Private WithEvents lblLB_GetPulseCriteria As System.Windows.Forms.Label
    Private WithEvents btnLB_SetPulseCriteria As System.Windows.Forms.Button
    Private WithEvents lblLB_SetPulseCriteria As System.Windows.Forms.Label
    Private WithEvents udLB_SetPulseCriteria As System.Windows.Forms.NumericUpDown
    Private WithEvents cboSetAutoPulseEnabled As System.Windows.Forms.ComboBox
    Private WithEvents lblSetAutoPulseEnabled As System.Windows.Forms.Label
    Private WithEvents lblGetAutoPulseEnabled As System.Windows.Forms.Label
    Private WithEvents btnGetAutoPulseEnabled As System.Windows.Forms.Button
    Private WithEvents btnSetAutoPulseEnabled As System.Windows.Forms.Button
    Private WithEvents cboLB_SetAntiAliasing As System.Windows.Forms.ComboBox
    Private WithEvents lblLB_SetAntiAliasing As System.Windows.Forms.Label
    Private WithEvents lblLB_GetAntiAliasing As System.Windows.Forms.Label
    Private WithEvents btnLB_GetAntiAliasing As System.Windows.Forms.Button
End Class
