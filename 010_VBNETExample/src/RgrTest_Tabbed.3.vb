Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Imports VB_NET_Example.LB2_Declarations

Partial Public Class RgrTest_Tabbed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows one to four decimals, so 12.5 shows as "12.5" and 0.123456 as "0.1235".
    ''' </summary>
    Private Const DFLT_1_NUM_FMT As String = "###0.0###"
    Private Const MSG_ERROR As String = "Error"
    Private Const MSG_FAILURE As String = "Failure"

    Private WithEvents lblGetRecorderOutSetup As System.Windows.Forms.Label
    Private WithEvents lblBurstPeak As System.Windows.Forms.Label
    Private WithEvents udBurstTime As System.Windows.Forms.NumericUpDown
    Private WithEvents udBurstDelay As System.Windows.Forms.NumericUpDown
    Private WithEvents lblBurstAvg As System.Windows.Forms.Label
    Private WithEvents chkBurstTrigExt As System.Windows.Forms.CheckBox
    Private WithEvents lblBurstMin As System.Windows.Forms.Label

    Structure OPTION_DATE
        Dim YEAR As Integer
        Dim MONTH As Integer
        Dim DAY As Integer
    End Structure

#Region "PRIVATE DELCARATIONS"

    Private Sub btnGetRecorderOutSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Volt_0 As Double = 0
        Dim Volt_1 As Double = 0
        Dim units As LB2_Declarations.PWR_UNITS = PWR_UNITS.DBM

        Dim err As Integer

        err = LB_GetRecorderOutSetup(currAddr, Volt_0, Volt_1, units)
        ' Only a positive return counts as success; zero or negative shows the failure text.
        If err > 0 Then
            lblGetRecorderOutSetup.Text = "0V = " & Volt_0.ToString(DFLT_1_NUM_FMT) & _
                             "  1V = " & Volt_1.ToString(DFLT_1_NUM_FMT) & " Units = " & units.ToString
        Else
            lblGetRecorderOutSetup.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub btnSetRecorderOutEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim state As LB2_Declarations.FEATURE_STATE
        ' SelectedIndex is -1 when nothing is chosen, so this shows an error without calling the
        ' sensor.
        If cboSetRecorderOutEnabled.SelectedIndex >= 0 Then
            ' The selected index is used directly as the FEATURE_STATE value, so the combo items
            ' must stay in the same order as the enum's numeric values.
            state = cboSetRecorderOutEnabled.SelectedIndex
        Else
            lblSetRecorderOutEnabled.Text = MSG_ERROR
            Exit Sub
        End If

        Dim err As Integer = LB_SetRecorderOutEnabled(currAddr, state)
        If err > 0 Then
            lblSetRecorderOutEnabled.Text = state.ToString
        Else
            lblSetRecorderOutEnabled.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub btnGetRecorderOutEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetRecorderOutEnabled(currAddr, state)

        If err > 0 Then
            lblGetRecorderOutEnabled.Text = state.ToString
        Else
            lblGetRecorderOutEnabled.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Decimal converts to Integer by rounding to nearest with ties to even, so 2.5 becomes 2.
        Dim delay As Integer = udBurstDelay.Value
        Dim burstTime As Integer = udBurstTime.Value
        ' The trigger choice is passed as an integer flag: 1 for external, 0 otherwise.
        Dim trigIsExt As Integer = IIf(chkBurstTrigExt.Checked, 1, 0)
        Dim peak As Double = -1000
        Dim avg As Double = -1000
        Dim minimum As Double = -1000

        Dim err As Integer = LB_MeasureBurst_DBM(currAddr, delay, burstTime, trigIsExt, peak, avg, minimum)

        If err > 0 Then
            ' Burst readings allow up to five decimals, one more than DFLT_1_NUM_FMT.
            lblBurstPeak.Text = peak.ToString("###0.0####")
            lblBurstAvg.Text = avg.ToString("###0.0####")
            lblBurstMin.Text = minimum.ToString("###0.0####")
        Else
            lblBurstPeak.Text = MSG_ERROR
            lblBurstAvg.Text = MSG_ERROR
            lblBurstMin.Text = MSG_ERROR
        End If
    End Sub

#End Region

End Class
