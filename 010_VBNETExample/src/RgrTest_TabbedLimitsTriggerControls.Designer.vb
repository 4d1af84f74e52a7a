Partial Class RgrTest_Tabbed
    Inherits System.Windows.Forms.Form

    Private WithEvents btnLB_SetAntiAliasing As System.Windows.Forms.Button

    Private WithEvents tabLimits As System.Windows.Forms.TabPage
    Private WithEvents lblGetDoubleSidedLimit_Rslt As System.Windows.Forms.Label
    Private WithEvents cboLB_SetDoubleSidedLimit_Rule As System.Windows.Forms.ComboBox
    Private WithEvents cboSetSingleSidedLimit_Rule As System.Windows.Forms.ComboBox
    Private WithEvents lblLB_GetLimitEnabled_State As System.Windows.Forms.Label
    Private WithEvents cboLB_SetLimitEnabled_State As System.Windows.Forms.ComboBox
    Private WithEvents lblLB_GetLimitEnabled_Rslt As System.Windows.Forms.Label
    Private WithEvents lblLB_SetLimitEnabled_Rslt As System.Windows.Forms.Label
    Private WithEvents btnLB_GetLimitEnabled As System.Windows.Forms.Button
    Private WithEvents btnLB_SetLimitEnabled As System.Windows.Forms.Button
    Private WithEvents lblLB_SetDoubleSidedLimit As System.Windows.Forms.Label
    Private WithEvents lblGetDoubleSidedLimit As System.Windows.Forms.Label
    Private WithEvents btnSetDoubleSidedLimit As System.Windows.Forms.Button
    Private WithEvents btnGetDoubleSidedLimit As System.Windows.Forms.Button
    Private WithEvents btnSetSingleSidedLimit As System.Windows.Forms.Button
    Private WithEvents lblSetSingleSidedLimit As System.Windows.Forms.Label
    Private WithEvents udSetSingleSidedLimit As System.Windows.Forms.NumericUpDown
    Private WithEvents udLB_SetDoubleSidedLimit_Lower As System.Windows.Forms.NumericUpDown
    Private WithEvents udLB_SetDoubleSidedLimit_Upper As System.Windows.Forms.NumericUpDown
    Private WithEvents btnLB_GetSingleSidedLimit As System.Windows.Forms.Button
    Private WithEvents lblGetSingleSidedLimit As System.Windows.Forms.Label

    Private WithEvents tabTriggering As System.Windows.Forms.TabPage
    Private WithEvents btnGetTTLTriggerInTimeOut As System.Windows.Forms.Button
    Private WithEvents lblGetTTLTriggerInTimeOut As System.Windows.Forms.Label
    Private WithEvents btnSetTTLTriggerInTimeOut As System.Windows.Forms.Button
    Private WithEvents lblSetTTLTriggerInTimeOut As System.Windows.Forms.Label
    Private WithEvents udSetTTLTriggerInTimeOut As System.Windows.Forms.NumericUpDown
    Private WithEvents cboSetTTLTriggerOutInverted As System.Windows.Forms.ComboBox
    Private WithEvents lblSetTTLTriggerOutInverted As System.Windows.Forms.Label
    Private WithEvents lblGetTTLTriggerOutInverted As System.Windows.Forms.Label
    Private WithEvents btnGetTTLTriggerOutInverted As System.Windows.Forms.Button
    Private WithEvents btnSetTTLTriggerOutInverted As System.Windows.Forms.Button
    Private WithEvents cboSetTTLTriggerOutEnabled As System.Windows.Forms.ComboBox
    Private WithEvents lblSetTTLTriggerOutEnabled As System.Windows.Forms.Label
    Private WithEvents lblGetTTLTriggerOutEnabled As System.Windows.Forms.Label
    Private WithEvents btnGetTTLTriggerOutEnabled As System.Windows.Forms.Button
    Private WithEvents btnSetTTLTriggerOutEnabled As System.Windows.Forms.Button
    Private WithEvents cboSetTTLTriggerInInverted As System.Windows.Forms.ComboBox
    Private WithEvents lblSetTTLTriggerInInverted As System.Windows.Forms.Label
    Private WithEvents lblGetTTLTriggerInInverted As System.Windows.Forms.Label
    Private WithEvents btnGetTTLTriggerInInverted As System.Windows.Forms.Button
    Private WithEvents btnSetTTLTriggerInInverted As System.Windows.Forms.Button
    Private WithEvents cboSetTTLTriggerInEnabled As System.Windows.Forms.ComboBox
    Private WithEvents lblSetTTLTriggerInEnabled As System.Windows.Forms.Label
    Private WithEvents lblGetTTLTriggerInEnabled As System.Windows.Forms.Label
    Private WithEvents btnGetTTLTriggerInEnabled As System.Windows.Forms.Button
    Private WithEvents btnSetTTLTriggerInEnabled As System.Windows.Forms.Button

    Private WithEvents tabRecorderOut As System.Windows.Forms.TabPage
    Private WithEvents lblSetRecorderOutSetup_Parm2 As System.Windows.Forms.Label

    Private WithEvents lblSetRecorderOutSetup_Parm1 As System.Windows.Forms.Label
    Private WithEvents cboSetRecorderOutEnabled As System.Windows.Forms.ComboBox
    Private WithEvents lblSetRecorderOutEnabled As System.Windows.Forms.Label
    Private WithEvents lblGetRecorderOutEnabled As System.Windows.Forms.Label
End Class
