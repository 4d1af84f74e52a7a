Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Imports VB_NET_Example.LB2_Declarations

Partial Public Class RgrTest_Tabbed
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows one to four decimals, so 12.5 shows as "12.5" and 0.123456 as "0.1235".
    ''' </summary>
    Private Const DFLT_1_NUM_FMT As String = "###0.0###"
    ''' <summary>
    ''' Shown in place of a result when an input is rejected before any call, or, in the burst and
    ''' sensor-list handlers, when a call fails.
    ''' </summary>
    Private Const MSG_ERROR As String = "Error"
    ''' <summary>
    ''' Every handler shows this text when a call's return value counts as unsuccessful, which in
    ''' most handlers means zero or negative.
    ''' </summary>
    Private Const MSG_FAILURE As String = "Failure"
    ''' <summary>
    ''' Shown before the address is read back by the three address-changing handlers; the read-back
    ''' happens only after this box returns OK.
    ''' </summary>
    Private Const MSG_DISCONNECT_RECONNECT_SENSOR As String = "Please disconnect and reconnect sensor...then click OK"

    ''' <summary>
    ''' Shows the two recorder-out end points and their units once LB_GetRecorderOutSetup returns a
    ''' positive value.
    ''' </summary>
    Private WithEvents lblGetRecorderOutSetup As System.Windows.Forms.Label
    ''' <summary>
    ''' The three burst labels are written together, either all with readings or all with MSG_ERROR.
    ''' </summary>
    Private WithEvents lblBurstPeak As System.Windows.Forms.Label
    ''' <summary>
    ''' Burst time and delay are Decimal up-downs; the burst handler converts both to Integer before
    ''' the call.
    ''' </summary>
    Private WithEvents udBurstTime As System.Windows.Forms.NumericUpDown
    Private WithEvents udBurstDelay As System.Windows.Forms.NumericUpDown
    Private WithEvents lblBurstAvg As System.Windows.Forms.Label
    Private WithEvents chkBurstTrigExt As System.Windows.Forms.CheckBox
    Private WithEvents lblBurstMin As System.Windows.Forms.Label

    ''' <summary>
    ''' A date kept as three separate integers rather than a DateTime, in year, month, day order.
    ''' </summary>
    Structure OPTION_DATE
        Dim YEAR As Integer
        Dim MONTH As Integer
        Dim DAY As Integer
    End Structure

#Region "PRIVATE DELCARATIONS"

    ''' <summary>
    ''' Reads the recorder-out setup for the sensor at currAddr and shows both end points in the
    ''' units the sensor reports.
    ''' </summary>
    Private Sub btnGetRecorderOutSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetRecorderOutSetup.Click
        ' The end points and units start at 0, 0 and DBM; they are shown only when the call
        ' succeeds.
        Dim Volt_0 As Double = 0
        Dim Volt_1 As Double = 0
        Dim units As LB2_Declarations.PWR_UNITS = PWR_UNITS.DBM

        ' Takes the driver's return code; only a value above zero is treated as success in this
        ' handler.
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

    ''' <summary>
    ''' Sends the chosen on/off state for recorder out to the sensor at currAddr.
    ''' </summary>
    Private Sub btnSetRecorderOutEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetRecorderOutEnabled.Click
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

        ' On success the label shows the enum name of the state that was sent, not a value read
        ' back from the sensor.
        Dim err As Integer = LB_SetRecorderOutEnabled(currAddr, state)
        If err > 0 Then
            lblSetRecorderOutEnabled.Text = state.ToString
        Else
            lblSetRecorderOutEnabled.Text = MSG_FAILURE
        End If
    End Sub

    ''' <summary>
    ''' Reads the recorder-out state back and shows its enum name, or MSG_FAILURE if the return is
    ''' zero or negative.
    ''' </summary>
    Private Sub btnGetRecorderOutEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetRecorderOutEnabled.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetRecorderOutEnabled(currAddr, state)

        If err > 0 Then
            lblGetRecorderOutEnabled.Text = state.ToString
        Else
            lblGetRecorderOutEnabled.Text = MSG_FAILURE
        End If
    End Sub

    ''' <summary>
    ''' Takes one burst measurement in dBm with the delay, burst length and trigger source from the
    ''' controls, then shows peak, average and minimum.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Decimal converts to Integer by rounding to nearest with ties to even, so 2.5 becomes 2.
        Dim delay As Integer = udBurstDelay.Value
        ' Converted the same way as the delay, so a fractional up-down value is rounded before the
        ' call.
        Dim burstTime As Integer = udBurstTime.Value
        ' The trigger choice is passed as an integer flag: 1 for external, 0 otherwise.
        Dim trigIsExt As Integer = IIf(chkBurstTrigExt.Checked, 1, 0)
        ' All three readings start at -1000 before the call, but the labels only show them after a
        ' positive return.
        Dim peak As Double = -1000
        Dim avg As Double = -1000
        Dim minimum As Double = -1000

        ' The integer arguments go first in the order delay, burst time, trigger flag; the three
        ' readings follow in the order peak, average, minimum.
        Dim err As Integer = LB_MeasureBurst_DBM(currAddr, delay, burstTime, trigIsExt, peak, avg, minimum)

        If err > 0 Then
            ' Burst readings allow up to five decimals, one more than DFLT_1_NUM_FMT.
            lblBurstPeak.Text = peak.ToString("###0.0####")
            ' With "###0.0####", 0.1234567 shows as "0.12346" and -3 shows as "-3.0".
            lblBurstAvg.Text = avg.ToString("###0.0####")
            lblBurstMin.Text = minimum.ToString("###0.0####")
        Else
            ' Any return of zero or below replaces all three readings, so no stale value is left
            ' beside an error.
            lblBurstPeak.Text = MSG_ERROR
            lblBurstAvg.Text = MSG_ERROR
            lblBurstMin.Text = MSG_ERROR
        End If
    End Sub

#End Region

#Region "Current device and sensor list"

    ''' <summary>
    ''' Unit names in PWR_UNITS order (DBM = 0 ... DBREL = 8), for the measurement labels.
    ''' </summary>
    Private ReadOnly UNIT_NAMES() As String = {"dBm", "dBW", "dBkW", "dBuV", "dBmV", "dBV", "W", "V", "dB (rel)"}
    ''' <summary>
    ''' The units the sensor was last set to or reported; the measurement labels are formatted by it.
    ''' </summary>
    Private CURR_UNITS As PWR_UNITS

    ''' <summary>
    ''' Shows text (MSG_SUCCESS unless given) in lbl when a call returned a positive value, else MSG_FAILURE.
    ''' </summary>
    Private Sub ShowResult(ByVal lbl As System.Windows.Forms.Label, ByVal err As Integer, Optional ByVal text As String = MSG_SUCCESS)
        ' Zero counts as failure too, so callers that pass a returned address or index as err show
        ' MSG_FAILURE when that address or index is 0.
        If err > 0 Then
            lbl.Text = text
        Else
            lbl.Text = MSG_FAILURE
        End If
    End Sub

    ''' <summary>
    ''' The same handler serves both close buttons, and each closes only this form.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click, btnCloseAll.Click
        Me.Close()
    End Sub

    Private Sub udAddress_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udAddress.ValueChanged
        ' Keeps currAddr in step with the up-down; every handler that talks to a sensor by address
        ' reads currAddr, not the control.
        currAddr = udAddress.Value
    End Sub

    Private Sub udIndex_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles udIndex.ValueChanged
        ' Keeps currIdx in step with the up-down for every handler that works by index.
        currIdx = udIndex.Value
    End Sub

    Private Sub txtSerNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerNo.TextChanged
        ' Keeps currSN in step with the text box for every handler that works by serial number;
        ' the address-by-serial handler may later pad or cut it.
        currSN = txtSerNo.Text
    End Sub

    Private Sub btnLB_SensorCount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SensorCount.Click
        ' Shows the raw count returned, so a negative error code appears as a number here.
        lblLB_SensorCount.Text = LB_SensorCnt().ToString
    End Sub

    Private Sub btnLB_SensorList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SensorList.Click
        ' The count read here sizes both the array and the loop, and sensDesc is only resized when
        ' it is positive.
        Dim count As Integer = LB_SensorCnt()
        ' The list is cleared first, so it ends up holding either one row per sensor or a single
        ' status row.
        lstLB_SensorList.Items.Clear()
        If count > 0 Then
            ' The resize replaces any earlier sensor table; the selection handler depends on
            ' sensDesc.Length matching the number of list rows.
            ReDim sensDesc(count - 1)
            ' The call fills the whole array through its first element, up to count entries.
            Dim err As Integer = LB_SensorList(sensDesc(0), count)
            ' Any return of 1 or more is taken as success here; the rows are then built from all
            ' count entries.
            If err >= 1 Then
                For i As Integer = 0 To count - 1
                    ' Index and address are right-aligned in three characters, so index 0 and
                    ' address 5 give "  0      5    " followed by the serial number.
                    lstLB_SensorList.Items.Add(String.Format("{0,3:d}    {1,3:d}    ", sensDesc(i).DeviceIndex, sensDesc(i).DeviceAddress) & sensDesc(i).SN())
                Next
            Else
                ' The failing code is appended, for example "Error - -3".
                lstLB_SensorList.Items.Add(MSG_ERROR & " - " & err.ToString)
            End If
        Else
            ' Shown when the count is zero or negative.
            lstLB_SensorList.Items.Add(MSG_SENSOR_IS_NOT_CONNECTED)
        End If
    End Sub

    ''' <summary>
    ''' Makes the chosen sensor the current one, and if auto-fill is checked also shows its model
    ''' and its options.
    ''' </summary>
    Private Sub lstLB_SensorList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLB_SensorList.SelectedIndexChanged
        Dim i As Integer = lstLB_SensorList.SelectedIndex
        ' The rows stand for sensDesc's entries only when the list holds one row per sensor.
        If sensDesc Is Nothing OrElse sensDesc.Length <> lstLB_SensorList.Items.Count OrElse i < 0 Then Exit Sub
        ' The current address, index and serial number are replaced before the auto-fill check, so
        ' a selection alone changes which sensor later calls use.
        currAddr = sensDesc(i).DeviceAddress
        currIdx = sensDesc(i).DeviceIndex
        currSN = sensDesc(i).SN()
        If Not chkAutoFill.Checked Then Exit Sub
        ' Setting these controls fires their changed handlers, which write the same values back
        ' into currSN, currAddr and currIdx.
        txtSerNo.Text = currSN
        udAddress.Value = currAddr
        udIndex.Value = currIdx
        ' Reset to unknown before the read, so a failed read does not leave the previous sensor's
        ' model in currMN.
        currMN = MODEL_NUMBER.MNUknwn
        ' Each step shows a message box and stops at the first failure, leaving lblCurrMN and the
        ' options list as far as they got.
        If LB_GetModelNumber_Addr(currAddr, currMN) <= 0 Then MessageBox.Show("Error getting model number") : Exit Sub
        lblCurrMN.Text = currMN.ToString
        ' Each option is read by serial number; the list stops at the first failure.
        lstOptions.Items.Clear()
        ' Local only: unlike the other options, the best-match result is not kept in a form-level
        ' field.
        Dim bestMatchOpt As FEATURE_STATE
        ' The options are read by currSN, which the selection has just set from sensDesc.
        If LB_GetFilterOpt(currSN, currFilterOpt) <= 0 Then MessageBox.Show("Error getting filter option") : Exit Sub
        lstOptions.Items.Add("Flt Opt = " & currFilterOpt.ToString)
        If LB_GetTriggerOpt(currSN, currTriggerOpt) <= 0 Then MessageBox.Show("Error getting trigger option") : Exit Sub
        lstOptions.Items.Add("Trg Opt = " & currTriggerOpt.ToString)
        If LB_GetRecorderOutOption(currSN, currRecorderOutOpt) <= 0 Then MessageBox.Show("Error getting recorder out option") : Exit Sub
        lstOptions.Items.Add("Rec Out Opt = " & currRecorderOutOpt.ToString)
        If LB_GetConnectorOption(currSN, currConnType) <= 0 Then MessageBox.Show("Error getting connect type option") : Exit Sub
        lstOptions.Items.Add("Conn type = " & currConnType.ToString)
        If LB_GetCalAndWtyOption(currSN, currCalAndWtyOpt) <= 0 Then MessageBox.Show("Error getting cal and warranty option") : Exit Sub
        lstOptions.Items.Add("Cal & Wty Opt = " & currCalAndWtyOpt.ToString)
        If LB_GetBestMatchOpt(currSN, bestMatchOpt) <= 0 Then MessageBox.Show("Error getting best match option") : Exit Sub
        lstOptions.Items.Add("Best Match Opt = " & bestMatchOpt.ToString)
        ' The date is read into the three fields of currWtyExpDate and then shown in
        ' month/day/year order.
        With currWtyExpDate
            If LB_GetWtyOptExpDate(currSN, .YEAR, .MONTH, .DAY) <= 0 Then MessageBox.Show("Error getting warranty option expiration date") : Exit Sub
            ' D2 pads each part to two digits, so month 3, day 7, year 25 shows as "03/07/25".
            lstOptions.Items.Add(String.Format("Wty Opt Exp = {0:D2}/{1:D2}/{2:D2}", .MONTH, .DAY, .YEAR))
        End With
        With currCalExpDate
            ' Same pattern as the warranty date, using currCalExpDate.
            If LB_GetCalOptExpDate(currSN, .YEAR, .MONTH, .DAY) <= 0 Then MessageBox.Show("Error getting cal option expiration date") : Exit Sub
            lstOptions.Items.Add(String.Format("Cal Opt Exp = {0:D2}/{1:D2}/{2:D2}", .MONTH, .DAY, .YEAR))
        End With
    End Sub

    ''' <summary>
    ''' Returns the current sensor to "none": an empty serial number and -1 for address and index.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        currSN = ""
        txtSerNo.Text = ""
        ' The field is set before the control; the control's changed handler then writes the same
        ' -1 again.
        currAddr = -1
        udAddress.Value = -1
        currIdx = -1
        udIndex.Value = -1
        ' The sensor list and sensDesc are left as they are, so choosing a row afterwards restores
        ' a current sensor.
        lstOptions.Items.Clear()
    End Sub

    Private Sub btnLB_DriverVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_DriverVersion.Click
        ' The array holds 20 bytes (indices 0 to 19), matching the length passed to the driver.
        Dim buf(19) As Byte
        ' The first element is passed so that the call can write into the whole buffer.
        Dim err As Integer = LB_DriverVersion(buf(0), 20)
        ' All 20 bytes are turned into text, including any bytes after the version string.
        ShowResult(lblLB_DriverVersion, err, System.Text.Encoding.ASCII.GetString(buf))
    End Sub

    Private Sub btnLB_GetFirmwareVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetFirmwareVersion.Click
        Dim buf(19) As Byte
        ' Same 20-byte pattern as the driver version, but read from the sensor at currAddr.
        Dim err As Integer = LB_GetFirmwareVersion(currAddr, buf(0), 20)
        ShowResult(lblVersion, err, System.Text.Encoding.ASCII.GetString(buf))
    End Sub

    Private Sub btnLB_GetSerNo_Addr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetSerNo_Addr.Click
        ' A six-byte buffer, the same six characters the address-by-serial handler pads currSN to;
        ' no length is passed.
        Dim buf(5) As Byte
        Dim err As Integer = LB_GetSerNo_Addr(currAddr, buf(0))
        ShowResult(lblLB_GetSerNo_Addr, err, System.Text.Encoding.ASCII.GetString(buf))
    End Sub

    Private Sub btnLB_GetSerNo_Idx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetSerNo_Idx.Click
        Dim buf(5) As Byte
        ' Same as the address version, but the sensor is chosen by currIdx.
        Dim err As Integer = LB_GetSerNo_Idx(currIdx, buf(0))
        ShowResult(lblLB_GetSerNo_Idx, err, System.Text.Encoding.ASCII.GetString(buf))
    End Sub

    Private Sub btnLB_GetModelNumber_Addr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetModelNumber_Addr.Click
        ' The model starts as unknown before the call; on failure the label shows MSG_FAILURE
        ' instead.
        Dim mn As MODEL_NUMBER = MODEL_NUMBER.MNUknwn
        Dim err As Integer = LB_GetModelNumber_Addr(currAddr, mn)
        ShowResult(lblLB_GetModelNumber_Addr, err, mn.ToString)
    End Sub

    Private Sub btnLB_GetModelNumber_Idx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetModelNumber_Idx.Click
        Dim mn As MODEL_NUMBER = MODEL_NUMBER.MNUknwn
        ' Same read as the address version, with the sensor chosen by currIdx.
        Dim err As Integer = LB_GetModelNumber_Idx(currIdx, mn)
        ShowResult(lblLB_GetModelNumber_Idx, err, mn.ToString)
    End Sub

    Private Sub btnLB_GetModelNumber_SN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetModelNumber_SN.Click
        Dim mn As MODEL_NUMBER = MODEL_NUMBER.MNUknwn
        ' Same read again, with the sensor chosen by currSN as it stands, without the
        ' six-character padding.
        Dim err As Integer = LB_GetModelNumber_SN(currSN, mn)
        ShowResult(lblLB_GetModelNumber_SN, err, mn.ToString)
    End Sub

    Private Sub btnLB_IsSensorConnected_Addr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_IsSensorConnected_Addr.Click
        ' Takes the address from its own up-down rather than currAddr; only 0 and 1 are answers,
        ' and any other return is shown as a failure.
        Select Case LB_IsSensorConnected_Addr(udLB_IsSensorConnected_Addr.Value)
            Case 0 : lblLB_IsSensorConnected_Addr.Text = MSG_NO
            Case 1 : lblLB_IsSensorConnected_Addr.Text = MSG_YES
            Case Else : lblLB_IsSensorConnected_Addr.Text = MSG_FAILURE
        End Select
    End Sub

    Private Sub btnLB_IsSensorConnected_SN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_IsSensorConnected_SN.Click
        ' Takes the serial number from its own text box rather than currSN.
        Select Case LB_IsSensorConnected_SN(txtLB_IsSensorConnected_SN.Text)
            Case 0 : lblLB_IsSensorConnected_SN.Text = MSG_NO
            Case 1 : lblLB_IsSensorConnected_SN.Text = MSG_YES
            Case Else : lblLB_IsSensorConnected_SN.Text = MSG_FAILURE
        End Select
    End Sub

    Private Sub btnLB_BlinkLED_Addr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_BlinkLED_Addr.Click
        ' Only a return of exactly 1 means the LED blinked.
        ShowResult(lblLB_BlinkLED_Addr, IIf(LB_BlinkLED_Addr(currAddr) = 1, 1, 0))
    End Sub

    Private Sub btnLB_BlinkLED_Idx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_BlinkLED_Idx.Click
        ' Same exact-1 rule as the address version, with the sensor chosen by currIdx.
        ShowResult(lblLB_BlinkLED_Idx, IIf(LB_BlinkLED_Idx(currIdx) = 1, 1, 0))
    End Sub

    Private Sub btnLB_BlinkLED_SN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_BlinkLED_SN.Click
        ' Same exact-1 rule, with the sensor chosen by currSN.
        ShowResult(lblLB_BlinkLED_SN, IIf(LB_BlinkLED_SN(currSN) = 1, 1, 0))
    End Sub

    Private Sub btnLB_GetCalDueDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetCalDueDate.Click
        ' The due date is read into currCalDueDate and then shown as month/day/year with two-digit
        ' parts.
        With currCalDueDate
            Dim err As Integer = LB_GetCalDueDate(currSN, .YEAR, .MONTH, .DAY)
            ShowResult(lblLB_GetCalDueDate, err, String.Format("{0:D2}/{1:D2}/{2:D2}", .MONTH, .DAY, .YEAR))
        End With
    End Sub

    Private Sub btnLB_SetCalDueDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetCalDueDate.Click
        ' Only two year digits go to the sensor: 2025 is sent as 25.
        With dtLB_SetCalDueDate.Value
            ' On success the default MSG_SUCCESS is shown; the date that was sent is not echoed
            ' back.
            ShowResult(lblLB_SetCalDueDate, LB_SetCalDueDate(currSN, .Year Mod 100, .Month, .Day))
        End With
    End Sub

#End Region

#Region "Addresses and indexes"

    Private Sub btnLB_GetAddress_SN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetAddress_SN.Click
        ' The serial number is padded or cut to exactly six characters, and kept so.
        currSN = (currSN & Space(6)).Substring(0, 6)
        ' The return value is the address itself, so it is used both as the success code and as
        ' the text shown.
        Dim addr As Integer = LB_GetAddress_SN(currSN)
        ShowResult(lblLB_GetAddress_SN, addr, addr.ToString)
    End Sub

    Private Sub btnLB_GetAddress_Idx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetAddress_Idx.Click
        ' Same as the serial version: a positive return is both success and the address shown.
        Dim addr As Integer = LB_GetAddress_Idx(currIdx)
        ShowResult(lblLB_GetAddress_Idx, addr, addr.ToString)
    End Sub

    Private Sub btnLB_SetAddress_Idx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetAddress_Idx.Click
        ' The Decimal value is rounded to an Integer so that it can be compared exactly with the
        ' read-back.
        Dim newAddr As Integer = udLB_SetAddress_Idx_Address.Value
        ' Any return below 1 stops here without the reconnect prompt.
        If LB_SetAddress_Idx(currIdx, newAddr) < 1 Then
            lblLB_SetAddress_Idx.Text = MSG_FAILURE
        ElseIf MessageBox.Show(MSG_DISCONNECT_RECONNECT_SENSOR) = DialogResult.OK Then
            ' The new address is read back once the sensor has been reconnected.
            ShowResult(lblLB_SetAddress_Idx, IIf(LB_GetAddress_Idx(currIdx) = newAddr, 1, 0))
        End If
    End Sub

    Private Sub btnLB_SetAddress_SN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetAddress_SN.Click
        Dim newAddr As Integer = udLB_SetAddress_SN_Addr.Value
        If LB_SetAddress_SN(currSN, newAddr) < 1 Then
            lblLB_SetAddress_SN.Text = MSG_FAILURE
        ElseIf MessageBox.Show(MSG_DISCONNECT_RECONNECT_SENSOR) = DialogResult.OK Then
            ' Verified by reading the address back by serial number and comparing it with newAddr;
            ' 1 or 0 goes to ShowResult.
            ShowResult(lblLB_SetAddress_SN, IIf(LB_GetAddress_SN(currSN) = newAddr, 1, 0))
        End If
    End Sub

    Private Sub btnLB_ChangeAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_ChangeAddress.Click
        Dim newAddr As Integer = udLB_ChangeAddress_NewAddress.Value
        ' The sensor is chosen by currAddr, but the read-back after reconnecting uses currIdx, so
        ' both must name the same sensor.
        If LB_ChangeAddress(currAddr, newAddr) < 1 Then
            lblLB_ChangeAddress.Text = MSG_FAILURE
        ElseIf MessageBox.Show(MSG_DISCONNECT_RECONNECT_SENSOR) = DialogResult.OK Then
            ShowResult(lblLB_ChangeAddress, IIf(LB_GetAddress_Idx(currIdx) = newAddr, 1, 0))
        End If
    End Sub

    Private Sub btnLB_GetIndex_Addr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetIndex_Addr.Click
        ' An index of 0 shows as a failure, because ShowResult only accepts values above zero.
        Dim idx As Integer = LB_GetIndex_Addr(currAddr)
        ShowResult(lblLB_GetIndex_Addr, idx, idx.ToString)
    End Sub

    Private Sub btnLB_GetIndex_SN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetIndex_SN.Click
        ' Same as the address version, so index 0 also shows as a failure here.
        Dim idx As Integer = LB_GetIndex_SN(currSN)
        ShowResult(lblLB_GetIndex_SN, idx, idx.ToString)
    End Sub

    Private Sub btnLB_AddressConflictExists_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_AddressConflictExists.Click
        ' A negative return is a failure, 1 or more a conflict, 0 none.
        Select Case LB_AddressConflictExists()
            Case Is < 0 : lblLB_AddressConflictExists.Text = MSG_FAILURE
            Case 0 : lblLB_AddressConflictExists.Text = MSG_NO
            Case Else : lblLB_AddressConflictExists.Text = MSG_YES
        End Select
    End Sub

    Private Sub btnLB_WillAddressConflict_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_WillAddressConflict.Click
        ' Asks about the address in its own up-down and uses the same negative, zero and positive
        ' mapping as the conflict check.
        Select Case LB_WillAddressConflict(udLB_WillAddressConflict.Value)
            Case Is < 0 : lblLB_WillAddressConflict.Text = MSG_FAILURE
            Case 0 : lblLB_WillAddressConflict.Text = MSG_NO
            Case Else : lblLB_WillAddressConflict.Text = MSG_YES
        End Select
    End Sub

#End Region

#Region "Initialization, settings and measurements"

    Private Sub btnLB_InitializeSensor_Addr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_InitializeSensor_Addr.Click
        ' The wait text is set first so that it can be painted before the blocking call.
        lblLB_InitializeSensor_Addr.Text = MSG_PLEASE_WAIT
        ' The call blocks, so the label is repainted first.
        lblLB_InitializeSensor_Addr.Refresh()
        ' The default MSG_SUCCESS replaces the wait text on a positive return.
        ShowResult(lblLB_InitializeSensor_Addr, LB_InitializeSensor_Addr(currAddr))
    End Sub

    Private Sub btnLB_InitializeSensor_Idx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_InitializeSensor_Idx.Click
        lblLB_InitializeSensor_Idx.Text = MSG_PLEASE_WAIT
        lblLB_InitializeSensor_Idx.Refresh()
        ' Same wait-then-initialize sequence, with the sensor chosen by currIdx.
        ShowResult(lblLB_InitializeSensor_Idx, LB_InitializeSensor_Idx(currIdx))
    End Sub

    Private Sub btnLB_InitializeSensor_SN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_InitializeSensor_SN.Click
        lblLB_InitializeSensor_SN.Text = MSG_PLEASE_WAIT
        lblLB_InitializeSensor_SN.Refresh()
        ' Same sequence, with the sensor chosen by currSN.
        ShowResult(lblLB_InitializeSensor_SN, LB_InitializeSensor_SN(currSN))
    End Sub

    Private Sub btnLB_SetFrequency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetFrequency.Click
        Dim freq As Double
        ' AndAlso means the sensor is called only when the text parses; both an unparsable text
        ' and a failed call lead to the same failure branch.
        If Double.TryParse(txtLB_SetFrequency.Text, freq) AndAlso LB_SetFrequency(currAddr, freq) > 0 Then
            ' The text is rewritten with two decimals, so "1e9" becomes "1000000000.00" under the
            ' current culture.
            txtLB_SetFrequency.Text = freq.ToString("F")
            lblLB_SetFrequency.Text = MSG_SUCCESS
        Else
            ' The input box itself is overwritten with MSG_FAILURE, so the value has to be typed
            ' again.
            txtLB_SetFrequency.Text = MSG_FAILURE
            lblLB_SetFrequency.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub btnLB_GetFrequency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetFrequency.Click
        Dim freq As Double
        If LB_GetFrequency(currAddr, freq) > 0 Then
            txtLB_GetFrequency.Text = freq.ToString("F")
            lblLB_GetFrequency.Text = MSG_SUCCESS
        Else
            ' "-" clears any earlier reading so that it is not mistaken for the current one.
            txtLB_GetFrequency.Text = "-"
            lblLB_GetFrequency.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub btnLB_SetAverages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetAverages.Click
        Dim count As Integer
        ' Unparsable text only overwrites the text box; the result label keeps its previous text.
        If Integer.TryParse(txtLB_SetAverages.Text, count) Then
            ShowResult(lblLB_SetAverages, LB_SetAverages(currAddr, count))
        Else
            txtLB_SetAverages.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub btnLB_GetAverages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetAverages.Click
        ' The count starts at 1, but it is only shown when the call succeeds.
        Dim count As Integer = 1
        Dim err As Integer = LB_GetAverages(currAddr, count)
        If err > 0 Then txtLB_GetAverages.Text = count.ToString
        ShowResult(lblLB_GetAverages, err)
    End Sub

    Private Sub btnLB_SetMeasurementPowerUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetMeasurementPowerUnits.Click
        ' The combo index is used as the PWR_UNITS value, so the items must follow the enum's
        ' order, as UNIT_NAMES does.
        Dim units As PWR_UNITS = cboLB_SetMeasurementPowerUnits.SelectedIndex
        Dim err As Integer = LB_SetMeasurementPowerUnits(currAddr, units)
        ' The measurement labels follow the units only once the sensor has taken them.
        If err > 0 Then CURR_UNITS = units
        ShowResult(lblLB_SetMeasurementPowerUnits, err)
    End Sub

    Private Sub btnLB_GetMeasurementPowerUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetMeasurementPowerUnits.Click
        Dim units As PWR_UNITS = PWR_UNITS.DBM
        ' Reading the units also updates CURR_UNITS, so the measurement labels follow units set
        ' elsewhere once they are read.
        Dim err As Integer = LB_GetMeasurementPowerUnits(currAddr, units)
        If err > 0 Then CURR_UNITS = units
        ShowResult(lblLB_GetMeasurementPowerUnits, err, "Units = " & units.ToString)
    End Sub

    Private Sub btnLB_MeasureCW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_MeasureCW.Click
        ' The label is repainted before the initialization and the measurement, since both block.
        lblLB_MeasureCW.Text = MSG_PLEASE_WAIT
        lblLB_MeasureCW.Refresh()
        ' The sensor is initialized before every measurement.
        If LB_InitializeSensor_Addr(currAddr) >= 1 Then
            MeasCW()
        Else
            lblLB_MeasureCW.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub cbLB_MeasureCW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLB_MeasureCW.CheckedChanged
        ' The check box alone starts and stops the periodic measurement.
        tmrCW.Enabled = cbLB_MeasureCW.Checked
    End Sub

    Private Sub tmrCW_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCW.Tick
        ' Measures with whatever initialization and settings the sensor already has.
        MeasCW()
    End Sub

    Private Sub btnLB_MeasurePulse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_MeasurePulse.Click
        lblLB_MeasurePulse.Text = MSG_PLEASE_WAIT
        lblLB_MeasurePulse.Refresh()
        ' Same initialize-then-measure order as the CW button.
        If LB_InitializeSensor_Addr(currAddr) >= 1 Then
            MeasPulse()
        Else
            lblLB_MeasurePulse.Text = MSG_FAILURE
        End If
    End Sub

    Private Sub cbLB_MeasurePulse_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLB_MeasurePulse.CheckedChanged
        ' The pulse timer is independent of the CW timer, so both can run at once.
        tmrPulse.Enabled = cbLB_MeasurePulse.Checked
    End Sub

    Private Sub tmrPulse_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPulse.Tick
        MeasPulse()
    End Sub

    ''' <summary>
    ''' A power in CURR_UNITS with its unit name: W and V in exponent format, the dB units with two decimals.
    ''' </summary>
    Private Function PowerText(ByVal value As Double) As String
        ' W and V use "E", so 0.00123 shows as "1.230000E-003 W"; the dB units use "F", so -12.3
        ' shows as "-12.30 dBm".
        If CURR_UNITS = PWR_UNITS.W OrElse CURR_UNITS = PWR_UNITS.V Then Return value.ToString("E") & " " & UNIT_NAMES(CURR_UNITS)
        ' UNIT_NAMES is indexed by the enum's numeric value, so CURR_UNITS must stay within its
        ' nine entries.
        Return value.ToString("F") & " " & UNIT_NAMES(CURR_UNITS)
    End Function

    Private Sub MeasCW()
        Dim value As Double
        Dim err As Integer
        ' Starts as NO_DETERMINATION, which is what appears if the pass/fail call leaves it
        ' unchanged.
        Dim pfRes As PASS_FAIL_RESULT = PASS_FAIL_RESULT.NO_DETERMINATION
        ' The pass/fail verdict is asked for, and shown, only when the check box is checked.
        If ckCWPF.Checked Then err = LB_MeasureCW_PF(currAddr, value, pfRes) Else err = LB_MeasureCW(currAddr, value)
        ' The value is formatted in CURR_UNITS, so a units change that was not set or read through
        ' this form is labelled wrongly.
        ShowResult(lblLB_MeasureCW, err, PowerText(value) & IIf(ckCWPF.Checked, " - " & pfRes.ToString, ""))
    End Sub

    Private Sub MeasPulse()
        ' The four outputs are pulse power, peak power, CW power and duty cycle, in the same order
        ' as the two driver calls.
        Dim pulse, peak, cw, dc As Double
        Dim err As Integer
        Dim pfRes As PASS_FAIL_RESULT = PASS_FAIL_RESULT.NO_DETERMINATION
        ' Same pass/fail choice as MeasCW, controlled by its own check box.
        If ckPulsePF.Checked Then err = LB_MeasurePulse_PF(currAddr, pulse, peak, cw, dc, pfRes) Else err = LB_MeasurePulse(currAddr, pulse, peak, cw, dc)
        ' The duty cycle comes as a fraction and is shown in percent.
        ShowResult(lblLB_MeasurePulse, err, "Pulse=" & PowerText(pulse) & ",  Peak=" & PowerText(peak) & ", CW=" & PowerText(cw) & _
                   ", DC=" & (dc * 100).ToString("F") & "%," & IIf(ckPulsePF.Checked, " - " & pfRes.ToString, ""))
    End Sub

#End Region

#Region "Measurement criteria, offsets and response"

    Private Sub btnLB_SetOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetOffset.Click
        ' The offset is passed from the up-down's Decimal value.
        ShowResult(lblLB_SetOffset, LB_SetOffset(currAddr, udLB_SetOffset.Value))
    End Sub

    Private Sub btnLB_GetOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetOffset.Click
        Dim offset As Double
        Dim err As Integer = LB_GetOffset(currAddr, offset)
        ' Shown with three decimals, so 1.5 becomes "1.500 dB :" followed by the success text.
        ShowResult(lblLB_GetOffset, err, offset.ToString("F3") & " dB :" & MSG_SUCCESS)
    End Sub

    Private Sub btnLB_SetOffsetEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetOffsetEnabled.Click
        ' The combo index is passed as the state, so the items must follow FEATURE_STATE order.
        ShowResult(lblLB_SetOffsetEnabled, LB_SetOffsetEnabled(currAddr, cboLB_SetOffsetEnabled.SelectedIndex))
    End Sub

    Private Sub btnLB_GetOffsetEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetOffsetEnabled.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetOffsetEnabled(currAddr, state)
        ' On failure only MSG_FAILURE is shown, not the state.
        ShowResult(lblLB_GetOffsetEnabled, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnLB_SetCWReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetCWReference.Click
        ' The CW reference is always sent in dBm.
        ShowResult(lblLB_SetCWReference, LB_SetCWReference(currAddr, udLB_SetCWReference.Value, PWR_UNITS.DBM))
    End Sub

    Private Sub btnLB_GetCWReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetCWReference.Click
        Dim value As Double
        Dim units As PWR_UNITS = PWR_UNITS.DBM
        Dim err As Integer = LB_GetCWReference(currAddr, value, units)
        ' Shows the value and the units the sensor reports, which may differ from the dBm used
        ' when setting it.
        ShowResult(lblLB_GetCWReference, err, value.ToString("F3") & " " & units.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnLB_SetPulseReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetPulseReference.Click
        ' Reference values are first read from the sensor, so the dialog opens on its current
        ' settings.
        Dim pulse, peak, avg, dcRef As Double
        Dim units As PWR_UNITS = PWR_UNITS.DBM
        ' Only a negative return counts as an error here.
        If LB_GetPulseReference(currAddr, pulse, peak, avg, dcRef, units) < 0 Then
            lblLB_SetPulseReference.Text = "Error on get..."
            Exit Sub
        End If
        ' The dialog is seeded with the values read, and the units go back unchanged.
        Dim RgrTst As New WindowsApplication1.RgrTst_SetPulseRef
        ' The dialog also gets the address; only its four values are taken back.
        RgrTst.Addr = currAddr : RgrTst.Pulse = pulse : RgrTst.Peak = peak : RgrTst.Avg = avg : RgrTst.DCRef = dcRef
        ' Only Cancel stops here; any other dialog result goes on to the set.
        If RgrTst.ShowDialog() = DialogResult.Cancel Then
            lblLB_SetPulseReference.Text = MSG_CANCELLED
            Exit Sub
        End If
        ' The units are not taken from the dialog, so the set reuses the units from the first
        ' read.
        pulse = RgrTst.Pulse : peak = RgrTst.Peak : avg = RgrTst.Avg : dcRef = RgrTst.DCRef
        ' As with the first read, only a negative return stops the sequence.
        If LB_SetPulseReference(currAddr, pulse, peak, avg, dcRef, units) < 0 Then
            lblLB_SetPulseReference.Text = "Error on set..."
            Exit Sub
        End If
        ' Separate variables keep the values that were sent, for the comparison below.
        Dim checkPulse, checkPeak, checkAvg, checkDC As Double
        Dim checkUnits As PWR_UNITS = PWR_UNITS.DBM
        If LB_GetPulseReference(currAddr, checkPulse, checkPeak, checkAvg, checkDC, checkUnits) < 0 Then
            lblLB_SetPulseReference.Text = "Error on get check..."
            Exit Sub
        End If
        ' The sensor must give back exactly what was sent.
        ShowResult(lblLB_SetPulseReference, IIf(checkUnits = units AndAlso checkPulse = pulse AndAlso checkPeak = peak AndAlso checkAvg = avg AndAlso checkDC = dcRef, 1, 0))
    End Sub

    Private Sub btnLB_SetResponse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetResponse.Click
        ' The current table (at most 201 points) fills the dialog; numPts comes back as the count read.
        Dim response(200) As ResponsePoints
        ' On input numPts is the capacity of 201 points (indices 0 to 200).
        Dim numPts As Integer = 201
        ' The driver fills from the first element onward; its return value does not decide
        ' anything here.
        LB_GetResponse(currAddr, response(0), numPts)
        ' The table is cut to the count read, so 15 points leave indices 0 to 14, and 0 points
        ' leave an empty array.
        ReDim Preserve response(numPts - 1)
        Dim RgrTst As New WindowsApplication1.RgrTst_SetGetResponse
        RgrTst.Response = response
        ' Any result other than OK counts as cancelled and leaves the sensor unchanged.
        If RgrTst.ShowDialog() <> DialogResult.OK Then
            lblLB_SetResponse.Text = MSG_CANCELLED
            Exit Sub
        End If
        response = RgrTst.Response
        ' The count is taken from the dialog separately from the array, and that count is what is
        ' sent.
        numPts = RgrTst.numPts
        ' An empty table clears the sensor's; the call still needs a first element to point at.
        If numPts = 0 Then ReDim response(0)
        ' Only the first element is passed, along with numPts, so the call reads that many points
        ' from there.
        ShowResult(lblLB_SetResponse, LB_SetResponse(currAddr, response(0), numPts))
    End Sub

    Private Sub btnLB_SetResponseEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetResponseEnabled.Click
        ' The combo index is used as the state, as in the other enable handlers.
        ShowResult(lblLB_SetResponseEnabled, LB_SetResponseEnabled(currAddr, cboLB_SetResponseEnabled.SelectedIndex))
    End Sub

    Private Sub btnLB_GetResponseEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetResponseEnabled.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetResponseEnabled(currAddr, state)
        ShowResult(lblLB_GetResponseEnabled, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnSetDutyCycleEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDutyCycleEnabled.Click
        ' Same index-as-state pattern for the duty-cycle switch.
        ShowResult(lblSetDutyCycleEnabled, LB_SetDutyCycleEnabled(currAddr, cboSetDutyCycleEnabled.SelectedIndex))
    End Sub

    Private Sub btnGetDutyCycleEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDutyCycleEnabled.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetDutyCycleEnabled(currAddr, state)
        ShowResult(lblGetDutyCycleEnabled, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnSetDutyCyclePerCent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDutyCyclePerCent.Click
        ' The percentage is passed from the up-down's Decimal value.
        ShowResult(lblSetDutyCyclePerCent, LB_SetDutyCyclePerCent(currAddr, udSetDutyCyclePerCent.Value))
    End Sub

    Private Sub btnGetDutyCyclePerCent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDutyCyclePerCent.Click
        Dim perCent As Double
        Dim err As Integer = LB_GetDutyCyclePerCent(currAddr, perCent)
        ' Three decimals, so 50 shows as "50.000% :" followed by the success text.
        ShowResult(lblGetDutyCyclePerCent, err, perCent.ToString("F3") & "% :" & MSG_SUCCESS)
    End Sub

    Private Sub btnLB_SetPulseCriteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetPulseCriteria.Click
        ' The criteria value comes straight from the up-down.
        ShowResult(lblLB_SetPulseCriteria, LB_SetPulseCriteria(currAddr, udLB_SetPulseCriteria.Value))
    End Sub

    Private Sub btnLB_GetPulseCriteria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetPulseCriteria.Click
        Dim criteria As Double
        Dim err As Integer = LB_GetPulseCriteria(currAddr, criteria)
        ShowResult(lblLB_GetPulseCriteria, err, criteria.ToString("F3") & " : " & MSG_SUCCESS)
    End Sub

    Private Sub btnSetAutoPulseEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAutoPulseEnabled.Click
        ' Same index-as-state pattern for the auto-pulse switch.
        ShowResult(lblSetAutoPulseEnabled, LB_SetAutoPulseEnabled(currAddr, cboSetAutoPulseEnabled.SelectedIndex))
    End Sub

    Private Sub btnGetAutoPulseEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetAutoPulseEnabled.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetAutoPulseEnabled(currAddr, state)
        ShowResult(lblGetAutoPulseEnabled, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnLB_SetAntiAliasing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetAntiAliasing.Click
        ' Same index-as-state pattern for anti-aliasing.
        ShowResult(lblLB_SetAntiAliasing, LB_SetAntiAliasingEnabled(currAddr, cboLB_SetAntiAliasing.SelectedIndex))
    End Sub

    Private Sub btnLB_GetAntiAliasing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetAntiAliasing.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetAntiAliasingEnabled(currAddr, state)
        ShowResult(lblLB_GetAntiAliasing, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

#End Region

#Region "Limits"

    Private Sub btnLB_SetLimitEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_SetLimitEnabled.Click
        ' The combo's index is passed unchanged as the limit setting.
        ShowResult(lblLB_SetLimitEnabled_Rslt, LB_SetLimitEnabled(currAddr, cboLB_SetLimitEnabled_State.SelectedIndex))
    End Sub

    Private Sub btnLB_GetLimitEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetLimitEnabled.Click
        ' Starts as LIMITS_OFF; the state label is updated only on success, so a failure leaves
        ' the previous state shown.
        Dim style As LIMIT_STYLE = LIMIT_STYLE.LIMITS_OFF
        Dim err As Integer = LB_GetLimitEnabled(currAddr, style)
        If err > 0 Then lblLB_GetLimitEnabled_State.Text = style.ToString
        ShowResult(lblLB_GetLimitEnabled_Rslt, err)
    End Sub

    Private Sub btnSetSingleSidedLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetSingleSidedLimit.Click
        ' The limit is always sent in dBm; the rule is the combo's index, in SS_RULE order.
        ShowResult(lblSetSingleSidedLimit, LB_SetSingleSidedLimit(currAddr, udSetSingleSidedLimit.Value, PWR_UNITS.DBM, cboSetSingleSidedLimit_Rule.SelectedIndex))
    End Sub

    Private Sub btnLB_GetSingleSidedLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLB_GetSingleSidedLimit.Click
        Dim limit As Double
        Dim units As PWR_UNITS = PWR_UNITS.DBM
        Dim rule As SS_RULE = SS_RULE.PASS_GT
        Dim err As Integer = LB_GetSingleSidedLimit(currAddr, limit, units, rule)
        ' Two decimals with the reported units and rule, for example "-10.00 DBM:  " followed by
        ' the rule's name.
        ShowResult(lblGetSingleSidedLimit, err, limit.ToString("F2") & " " & units.ToString & ":  " & rule.ToString)
    End Sub

    Private Sub btnSetDoubleSidedLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetDoubleSidedLimit.Click
        ' Lower and upper come from two up-downs, with units fixed to dBm and the rule given by
        ' the combo index.
        ShowResult(lblLB_SetDoubleSidedLimit, LB_SetDoubleSidedLimit(currAddr, udLB_SetDoubleSidedLimit_Lower.Value, udLB_SetDoubleSidedLimit_Upper.Value, PWR_UNITS.DBM, cboLB_SetDoubleSidedLimit_Rule.SelectedIndex))
    End Sub

    Private Sub btnGetDoubleSidedLimit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetDoubleSidedLimit.Click
        ' Both limits, the units and the rule are filled by a single call and shown together on
        ' one label.
        Dim lower, upper As Double
        Dim units As PWR_UNITS = PWR_UNITS.DBM
        Dim rule As DS_RULE = DS_RULE.PASS_BETWEEN_EXC
        Dim err As Integer = LB_GetDoubleSidedLimit(currAddr, lower, upper, units, rule)
        ' A failure clears the earlier reading.
        lblGetDoubleSidedLimit.Text = IIf(err > 0, "LL: " & lower.ToString("F2") & "  UL: " & upper.ToString("F2") & "  " & units.ToString & "  : " & rule.ToString, "-")
        ShowResult(lblGetDoubleSidedLimit_Rslt, err)
    End Sub

#End Region

#Region "Triggering and recorder out"

    Private Sub btnSetTTLTriggerInEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTTLTriggerInEnabled.Click
        ' Same index-as-state pattern for the TTL trigger input.
        ShowResult(lblSetTTLTriggerInEnabled, LB_SetTTLTriggerInEnabled(currAddr, cboSetTTLTriggerInEnabled.SelectedIndex))
    End Sub

    Private Sub btnGetTTLTriggerInEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetTTLTriggerInEnabled.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetTTLTriggerInEnabled(currAddr, state)
        ShowResult(lblGetTTLTriggerInEnabled, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnSetTTLTriggerInInverted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTTLTriggerInInverted.Click
        ' Same pattern for inverting the trigger input.
        ShowResult(lblSetTTLTriggerInInverted, LB_SetTTLTriggerInInverted(currAddr, cboSetTTLTriggerInInverted.SelectedIndex))
    End Sub

    Private Sub btnGetTTLTriggerInInverted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetTTLTriggerInInverted.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetTTLTriggerInInverted(currAddr, state)
        ShowResult(lblGetTTLTriggerInInverted, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnSetTTLTriggerOutEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTTLTriggerOutEnabled.Click
        ' Same pattern for the TTL trigger output.
        ShowResult(lblSetTTLTriggerOutEnabled, LB_SetTTLTriggerOutEnabled(currAddr, cboSetTTLTriggerOutEnabled.SelectedIndex))
    End Sub

    Private Sub btnGetTTLTriggerOutEnabled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetTTLTriggerOutEnabled.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetTTLTriggerOutEnabled(currAddr, state)
        ShowResult(lblGetTTLTriggerOutEnabled, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnSetTTLTriggerOutInverted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTTLTriggerOutInverted.Click
        ' Same pattern for inverting the trigger output.
        ShowResult(lblSetTTLTriggerOutInverted, LB_SetTTLTriggerOutInverted(currAddr, cboSetTTLTriggerOutInverted.SelectedIndex))
    End Sub

    Private Sub btnGetTTLTriggerOutInverted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetTTLTriggerOutInverted.Click
        Dim state As FEATURE_STATE
        Dim err As Integer = LB_GetTTLTriggerOutInverted(currAddr, state)
        ShowResult(lblGetTTLTriggerOutInverted, err, state.ToString & ": " & MSG_SUCCESS)
    End Sub

    Private Sub btnSetTTLTriggerInTimeOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTTLTriggerInTimeOut.Click
        ' The timeout comes from the up-down; the getter labels the value in milliseconds.
        ShowResult(lblSetTTLTriggerInTimeOut, LB_SetTTLTriggerInTimeOut(currAddr, udSetTTLTriggerInTimeOut.Value))
    End Sub

    Private Sub btnGetTTLTriggerInTimeOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetTTLTriggerInTimeOut.Click
        Dim timeout As Integer
        Dim err As Integer = LB_GetTTLTriggerInTimeOut(currAddr, timeout)
        ' Shown as an integer followed by " msec :".
        ShowResult(lblGetTTLTriggerInTimeOut, err, timeout.ToString & " msec :" & MSG_SUCCESS)
    End Sub

    Private Sub btnSetRecorderOutSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetRecorderOutSetup.Click
        ' Both end points are always sent in dBm.
        ShowResult(lblSetRecorderOutSetup, LB_SetRecorderOutSetup(currAddr, udSetRecorderOutSetup_Zero.Value, udSetRecorderOutSetup_One.Value, PWR_UNITS.DBM))
    End Sub

#End Region

End Class
