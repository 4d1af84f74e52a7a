/*
 * Button, checkbox and timer handlers for one form drive a power-sensor API through static calls
 * on LB_API2_Declarations. Each call is aimed at the device address held in the shared currAddr
 * field. Set handlers take a combo box index, a numeric up-down value or a fixed unit, pass it to
 * the matching LB_Set or PP_Set call, and write MSG_SUCCESS or MSG_FAILED to a result label. Get
 * handlers seed a default, let the call fill it through ref parameters, and format it into a
 * label. The pulse-reference and response handlers chain a read, a modal editing dialog and a
 * write, and the pulse-reference handler also reads back to verify. Two checkboxes switch timers
 * whose ticks run the periodic CW and pulse measurements.
 */
using System;
using System.Windows.Forms;

namespace Dallaren_TestHarness
{
    public partial class RgrTest_Tabbed : Form
    {
        #region LimitControllers
        /// <summary>
        /// Sends the limit mode chosen in the combo box to the device. The selected index is cast
        /// straight to LIMIT_STYLE, so the combo's item order must match the enum's values. With
        /// nothing selected the index is -1, and that value is passed on unchanged. Any exception,
        /// including one thrown by the API call, is caught here and shown as MSG_FAILED rather than
        /// leaving the click handler.
        /// </summary>
        private void btnLB_SetLimitEnabled_Click(object sender, EventArgs e)
        {
            try
            {
                LB_API2_Declarations.LIMIT_STYLE LS = LB_API2_Declarations.LIMIT_STYLE.LIMITS_OFF;
                LS = (LB_API2_Declarations.LIMIT_STYLE)cboLB_SetLimitEnabled_State.SelectedIndex;
                // Only a return above zero counts as success; a zero or negative return shows
                // MSG_FAILED the same way an exception does.
                if (LB_API2_Declarations.LB_SetLimitEnabled(currAddr, LS) > 0)
                {
                    lblLB_SetLimitEnabled_Rslt.Text = MSG_SUCCESS;
                }
                else
                {
                    lblLB_SetLimitEnabled_Rslt.Text = MSG_FAILED;
                }
            }
            catch (Exception)
            {
                lblLB_SetLimitEnabled_Rslt.Text = MSG_FAILED;
            }
        }
        /// <summary>
        /// Reads the current limit mode into LS through the ref parameter, with LIMITS_OFF as the
        /// seed. Like the setter, it catches any exception and shows it as MSG_FAILED.
        /// </summary>
        private void btnLB_GetLimitEnabled_Click(object sender, EventArgs e)
        {
            try
            {
                LB_API2_Declarations.LIMIT_STYLE LS = LB_API2_Declarations.LIMIT_STYLE.LIMITS_OFF;
                if (LB_API2_Declarations.LB_GetLimitEnabled(currAddr, ref LS) > 0)
                {
                    // ToString gives the enum member's name, or the bare number if the value has
                    // no named member. The state label changes only on success, so after a failure
                    // it still shows the previous reading.
                    lblLB_GetLimitEnabled_State.Text = LS.ToString();
                    lblLB_GetLimitEnabled_Rslt.Text = MSG_SUCCESS;
                }
                else
                {
                    lblLB_GetLimitEnabled_Rslt.Text = MSG_FAILED;
                }
            }
            catch (Exception)
            {
                lblLB_GetLimitEnabled_Rslt.Text = MSG_FAILED;
            }
        }
        /// <summary>
        /// Each tick runs one MeasCW pass; the checkbox handler below is what starts and stops this
        /// timer.
        /// </summary>
        private void tmrLB_MeasureCW_Tick(object sender, EventArgs e)
        {
            MeasCW();
        }
        /// <summary>
        /// Each tick runs one MeasPulse pass, switched on and off by the pulse checkbox.
        /// </summary>
        private void tmrLB_MeasurePulse_Tick(object sender, EventArgs e)
        {
            MeasPulse();
        }
        /// <summary>
        /// Ticking the box enables the CW timer and clearing it disables it, so measurements repeat
        /// at the timer's interval for as long as the box stays ticked.
        /// </summary>
        private void cbLB_MeasureCW_CheckedChanged(object sender, EventArgs e)
        {
            tmrLB_MeasureCW.Enabled = cbLB_MeasureCW.Checked;
        }
        /// <summary>
        /// Same switch for the pulse timer; the CW and pulse timers are independent, so both can
        /// run at once.
        /// </summary>
        private void cbLB_MeasurePulse_CheckedChanged(object sender, EventArgs e)
        {
            tmrLB_MeasurePulse.Enabled = cbLB_MeasurePulse.Checked;
        }

        /// <summary>
        /// Sends a single threshold with the pass rule picked in the combo box. The up-down's
        /// decimal Value is converted to double, and units are always DBM here, whatever the device
        /// last reported. This handler has no try block, so an exception from the call leaves it
        /// without changing the label.
        /// </summary>
        private void btnSetSingleSidedLimit_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double limit = (double)udSetSingleSidedLimit.Value;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            LB_API2_Declarations.SS_RULE rule = LB_API2_Declarations.SS_RULE.PASS_GT;
            // The PASS_GT seed is replaced by the combo index cast to SS_RULE, so the combo's item
            // order must follow the enum; an empty selection gives -1.
            rule = (LB_API2_Declarations.SS_RULE)cboSetSingleSidedLimit_Rule.SelectedIndex;

            if (LB_API2_Declarations.LB_SetSingleSidedLimit(address, limit, units, rule) > 0)
            {
                lblSetSingleSidedLimit.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetSingleSidedLimit.Text = MSG_FAILED;
            }

        }

        /// <summary>
        /// Reads the single-sided limit back. Limit, units and rule all come from the device
        /// through ref, so the units shown can differ from the DBM seed.
        /// </summary>
        private void btnLB_GetSingleSidedLimit_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double limit = 0.0;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            LB_API2_Declarations.SS_RULE rule = LB_API2_Declarations.SS_RULE.PASS_GT;

            if (LB_API2_Declarations.LB_GetSingleSidedLimit(address, ref limit, ref units, ref rule) > 0)
            {
                // F2 rounds to two decimals, so -10.456 with DBM and PASS_GT shows as "-10.46 DBM:
                // PASS_GT". Small differences from the value that was set can therefore be hidden.
                // This pair has no separate result label; on failure MSG_FAILED takes the value's
                // place.
                lblGetSingleSidedLimit.Text = limit.ToString("F2") + " " + units.ToString() + ":  " + rule.ToString();
            }
            else
            {
                lblGetSingleSidedLimit.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends a lower and an upper threshold in dBm, with the rule taken from the combo index
        /// cast to DS_RULE. This handler does not check that lower is below upper, so a reversed
        /// pair reaches the device unchanged and only the call's return decides the label.
        /// </summary>
        private void btnSetDoubleSidedLimit_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double lowerLimit = (double)udLB_SetDoubleSidedLimit_Lower.Value;
            double upperLimit = (double)udLB_SetDoubleSidedLimit_Upper.Value;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            LB_API2_Declarations.DS_RULE rule = (LB_API2_Declarations.DS_RULE)cboLB_SetDoubleSidedLimit_Rule.SelectedIndex;

            if (LB_API2_Declarations.LB_SetDoubleSidedLimit(address, lowerLimit, upperLimit, units, rule) > 0)
            {
                lblLB_SetDoubleSidedLimit.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetDoubleSidedLimit.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Reads both thresholds, the units and the rule in one call. The values go to one label
        /// and the outcome goes to a second, result label.
        /// </summary>
        private void btnGetDoubleSidedLimit_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double lowerLimit = 0.0;
            double upperLimit = 0.0;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            LB_API2_Declarations.DS_RULE rule = LB_API2_Declarations.DS_RULE.PASS_BETWEEN_EXC;

            if (LB_API2_Declarations.LB_GetDoubleSidedLimit(address, ref lowerLimit, ref upperLimit, ref units, ref rule) > 0)
            {
                // For example, -20, -5, DBM and PASS_BETWEEN_EXC format as "LL: -20.00  UL: -5.00
                // DBM  : PASS_BETWEEN_EXC".
                lblGetDoubleSidedLimit.Text =
                     "LL: " + lowerLimit.ToString("F2") +
                     "  UL: " + upperLimit.ToString("F2") +
                     "  " + units.ToString() +
                     "  : " + rule.ToString();
                lblGetDoubleSidedLimit_Rslt.Text = MSG_SUCCESS;
            }
            else
            {
                // On failure the value label is reset to a dash, so limits from an earlier read
                // are not left beside MSG_FAILED.
                lblGetDoubleSidedLimit.Text = "-";
                lblGetDoubleSidedLimit_Rslt.Text = MSG_FAILED;
            }
        }
        #endregion LimitControllers

        #region AdvancedChannel_EaWorks
        /// <summary>
        /// Switches anti-aliasing by casting the combo index to FEATURE_STATE, so the items must be
        /// in the enum's order. Every feature-state setter in this file has this shape: cast the
        /// index, make one call, and treat a positive return as success.
        /// </summary>
        private void btnLB_SetAntiAliasing_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboLB_SetAntiAliasing.SelectedIndex;
            if (LB_API2_Declarations.LB_SetAntiAliasingEnabled(address, state) > 0)
            {
                lblLB_SetAntiAliasing.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetAntiAliasing.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Feature-state getters seed ST_OFF, let the call overwrite it through ref, and show the
        /// enum name followed by a literal ": Success" rather than MSG_SUCCESS.
        /// </summary>
        private void btnLB_GetAntiAliasing_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetAntiAliasingEnabled(address, ref state) > 0)
            {
                lblLB_GetAntiAliasing.Text = state.ToString() + ": Success";
            }
            else
            {
                lblLB_GetAntiAliasing.Text = MSG_FAILED;
            }
        }
        /// <summary>
        /// Same feature-state set pattern, applied to auto-pulse through its own combo box and API
        /// call.
        /// </summary>
        private void btnSetAutoPulseEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboSetAutoPulseEnabled.SelectedIndex;
            if (LB_API2_Declarations.LB_SetAutoPulseEnabled(address, state) > 0)
            {
                lblSetAutoPulseEnabled.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetAutoPulseEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Reads the auto-pulse state; a failed read shows only MSG_FAILED, without a state name.
        /// </summary>
        private void btnGetAutoPulseEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetAutoPulseEnabled(address, ref state) > 0)
            {
                lblGetAutoPulseEnabled.Text = state.ToString() + ": Success";
            }
            else
            {
                lblGetAutoPulseEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends the pulse-criteria duration from the up-down as a double. Only the number is
        /// passed; no unit goes with it.
        /// </summary>
        private void btnLB_SetPulseCriteria_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double duration = (double)udLB_SetPulseCriteria.Value;
            if (LB_API2_Declarations.LB_SetPulseCriteria(address, duration) > 0)
            {
                lblLB_SetPulseCriteria.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetPulseCriteria.Text = MSG_FAILED;
            }
        }

        private void btnLB_GetPulseCriteria_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double duration = 0.0;
            if (LB_API2_Declarations.LB_GetPulseCriteria(address, ref duration) > 0)
            {
                // F3 keeps three decimals, so 0.01234 shows as "0.012 : " followed by MSG_SUCCESS.
                lblLB_GetPulseCriteria.Text = duration.ToString("F3") +  " : " + MSG_SUCCESS;
            }
            else
            {
                lblLB_GetPulseCriteria.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Turns the duty-cycle feature on or off; the percentage itself is sent separately by the
        /// duty-cycle percent handler.
        /// </summary>
        private void btnSetDutyCycleEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboSetDutyCycleEnabled.SelectedIndex;
            if (LB_API2_Declarations.LB_SetDutyCycleEnabled(address, state) > 0)
            {
                lblSetDutyCycleEnabled.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetDutyCycleEnabled.Text = MSG_FAILED;
            }
        }

        private void btnGetDutyCycleEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetDutyCycleEnabled(address, ref state) > 0)
            {
                lblGetDutyCycleEnabled.Text = state.ToString() + ": Success";
            }
            else
            {
                lblGetDutyCycleEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends the duty cycle as a percentage number taken from the up-down, such as 25 for a
        /// quarter, converted from decimal to double.
        /// </summary>
        private void btnSetDutyCyclePerCent_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double dutyCycle = (double)udSetDutyCyclePerCent.Value;
            if (LB_API2_Declarations.LB_SetDutyCyclePerCent(address, dutyCycle) > 0)
            {
                lblSetDutyCyclePerCent.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetDutyCyclePerCent.Text = MSG_FAILED;
            }
        }

        private void btnGetDutyCyclePerCent_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double dutyCycle = 0.0;
            if (LB_API2_Declarations.LB_GetDutyCyclePerCent(address, ref dutyCycle) > 0)
            {
                // A read-back of 25 shows as "25.000% :" followed by MSG_SUCCESS.
                lblGetDutyCyclePerCent.Text = dutyCycle.ToString("F3") + "% :" + MSG_SUCCESS;
            }
            else
            {
                lblGetDutyCyclePerCent.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends only the offset on/off state; the offset quantity is sent by a separate handler
        /// and call.
        /// </summary>
        private void btnLB_SetOffsetEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboLB_SetOffsetEnabled.SelectedIndex;
            if (LB_API2_Declarations.LB_SetOffsetEnabled(address, state) > 0)
            {
                lblLB_SetOffsetEnabled.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetOffsetEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Reads the offset state with the same seed-and-overwrite shape as the other feature-state
        /// getters.
        /// </summary>
        private void btnLB_GetOffsetEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetOffsetEnabled(address, ref state) > 0)
            {
                lblLB_GetOffsetEnabled.Text = state.ToString() + ": Success";
            }
            else
            {
                lblLB_GetOffsetEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends the offset quantity from the up-down; no unit is passed, and the getter below
        /// labels the read-back in dB.
        /// </summary>
        private void btnLB_SetOffset_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double qty = (double)udLB_SetOffset.Value;
            if (LB_API2_Declarations.LB_SetOffset(address, qty) > 0)
            {
                lblLB_SetOffset.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetOffset.Text = MSG_FAILED;
            }
        }

        private void btnLB_GetOffset_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double qty = 0.0;
            if (LB_API2_Declarations.LB_GetOffset(address, ref qty) > 0)
            {
                // A read-back of 3.5 shows as "3.500 dB :" followed by MSG_SUCCESS.
                lblLB_GetOffset.Text = qty.ToString("F3") + " dB :" + MSG_SUCCESS;
            }
            else
            {
                lblLB_GetOffset.Text = MSG_FAILED;
            }
        }
        #endregion AdvancedChannel_EaWorks

        #region AdvancedChannel_BT
        /// <summary>
        /// Sends the CW reference level from the up-down, with units fixed at DBM in this handler.
        /// </summary>
        private void btnLB_SetCWReference_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double value = (double)udLB_SetCWReference.Value;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            if (LB_API2_Declarations.LB_SetCWReference(address, value, units) > 0)
            {
                lblLB_SetCWReference.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetCWReference.Text = MSG_FAILED;
            }

        }

        private void btnLB_GetCWReference_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double value = 0.0;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            // The units come back from the device with the value, so a success reads like "-10.000
            // DBM: Success".
            if (LB_API2_Declarations.LB_GetCWReference(address, ref value, ref units) > 0)
            {
                lblLB_GetCWReference.Text = value.ToString("F3") + " " + units.ToString() + ": Success";
            }
            else
            {
                lblLB_GetCWReference.Text = MSG_FAILED;
            }

        }

        /// <summary>
        /// Edits the four pulse-reference values in a round trip: read the current values, show
        /// them in the RgrTst_SetPulseRef dialog, write back what the dialog returns, then read
        /// again and compare. Each stage that stops writes its own label text, so the label shows
        /// whether the get, the cancel, the set or the verify ended the run.
        /// </summary>
        private void btnLB_SetPulseReference_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double pulse = 0.0; double peak = 0.0; double avg = 0.0; double dcRef = 0.0;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            // Only a negative return counts as an error here, unlike the above-zero test used
            // elsewhere, so a return of zero carries on to the dialog. The units read here are
            // kept and reused for the write.
            if (LB_API2_Declarations.LB_GetPulseReference(address, ref pulse, ref peak, ref avg, ref dcRef, ref units) < 0)
            {
                lblLB_SetPulseReference.Text = "Error on get...";
                return;
            }

            RgrTst_SetPulseRef RgrTst = new RgrTst_SetPulseRef();
            RgrTst.Addr = address; RgrTst.Pulse = pulse; RgrTst.Peak = peak; RgrTst.Avg = avg; RgrTst.DCRef = dcRef;
            // ShowDialog blocks until the dialog closes, and only then are its properties read, so
            // the dialog must leave its edited values in Pulse, Peak, Avg and DCRef.
            RgrTst.ShowDialog();

            // Only Cancel stops the update; any other result, not just OK, goes on to write the
            // values.
            if (RgrTst.DialogResult == DialogResult.Cancel)
            {
                lblLB_SetPulseReference.Text = "Cancelled";
                return;
            }

            pulse = RgrTst.Pulse; peak = RgrTst.Peak; avg = RgrTst.Avg; dcRef = RgrTst.DCRef;

            // The units passed are those returned by the first read, not a fixed DBM.
            if (LB_API2_Declarations.LB_SetPulseReference(address, pulse, peak, avg, dcRef, units) < 0)
            {
                lblLB_SetPulseReference.Text = "Error on set...";
                return;
            }

            // The read-back uses fresh variables, so the values just written stay intact for the
            // comparison.
            double check_pulse = 0.0; double check_peak = 0.0; double check_avg = 0.0; double check_dc = 0.0;
            LB_API2_Declarations.PWR_UNITS check_units = LB_API2_Declarations.PWR_UNITS.DBM;
            if (LB_API2_Declarations.LB_GetPulseReference(address, ref check_pulse, ref check_peak, ref check_avg, ref check_dc, ref check_units) < 0)
            {
                lblLB_SetPulseReference.Text = "Error on get check...";
                return;
            }
            // Every value is compared with exact ==, so the write is verified only when the device
            // returns identical doubles and the same units. If -10.0 were written for peak and
            // -10.0001 read back, the label would show MSG_FAILED even though the set call
            // succeeded.
            if (check_units == units &&
                check_pulse == pulse && check_peak == peak && check_dc == dcRef && check_avg == avg)
            {
                lblLB_SetPulseReference.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetPulseReference.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Edits the response table through a dialog: read up to 201 points, let
        /// RgrTst_SetGetResponse edit them, then write back the array and point count the dialog
        /// returns on OK.
        /// </summary>
        private void btnLB_SetResponse_Click(object sender, EventArgs e)
        {
            int address = currAddr;

            //initial get, to populate list with current values
            LB_API2_Declarations.ResponsePoints[] response = new LB_API2_Declarations.ResponsePoints[201];
            // numPts goes in as the array's capacity. Because it is passed by ref, the call can
            // send it back changed.
            int numPts = 201;  //set to MAX pts

            // The first element is passed by ref, so the call gets a reference to the array's
            // start. The return value is not checked, so the dialog opens even if the read fails;
            // entries the call did not write keep the default values of the new array.
            LB_API2_Declarations.LB_GetResponse(address, ref response[0], ref numPts);

            //call SetupResponse GUI with last response setup or defaults
            RgrTst_SetGetResponse RgrTst = new RgrTst_SetGetResponse();
            RgrTst.Response = response;
            RgrTst.ShowDialog();

            // Only OK proceeds; every other result stops with "Cancelled". This is the reverse of
            // the pulse-reference handler, which stops only on Cancel.
            if (RgrTst.DialogResult == DialogResult.OK)
            {
                response = RgrTst.Response;
                // Both the array and the point count now come from the dialog, so the count
                // written can differ from what the read reported.
                numPts = RgrTst.numPts;
            }
            else
            {
                lblLB_SetResponse.Text = "Cancelled";
                return;
            }

            // The write, like the read, passes the array's first element by ref along with the
            // count of points to send.
            if (LB_API2_Declarations.LB_SetResponse(address, ref response[0], numPts) > 0)
            {
                lblLB_SetResponse.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetResponse.Text = MSG_FAILED;
            }
        }
        /// <summary>
        /// Switches the response feature on or off; the response table itself is sent by the
        /// handler above.
        /// </summary>
        private void btnLB_SetResponseEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboLB_SetResponseEnabled.SelectedIndex;
            if (LB_API2_Declarations.LB_SetResponseEnabled(address, state) > 0)
            {
                lblLB_SetResponseEnabled.Text = MSG_SUCCESS;
            }
            else
            {
                lblLB_SetResponseEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Reads the response state; the result shows as the enum name and ": Success".
        /// </summary>
        private void btnLB_GetResponseEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetResponseEnabled(address, ref state) > 0)
            {
                lblLB_GetResponseEnabled.Text = state.ToString() + ": Success";
            }
            else
            {
                lblLB_GetResponseEnabled.Text = MSG_FAILED;
            }
        }
        #endregion AdvancedChannel_BT

        #region AdvancedChannel_Interface
        /// <summary>
        /// Enables or disables the TTL trigger input. The next three setter/getter pairs
        /// (trigger-in inverted, trigger-out enabled and trigger-out inverted) repeat this
        /// feature-state shape, each with its own combo box and API call.
        /// </summary>
        private void btnSetTTLTriggerInEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboSetTTLTriggerInEnabled.SelectedIndex;
            if (LB_API2_Declarations.LB_SetTTLTriggerInEnabled(address, state) > 0)
            {
                lblSetTTLTriggerInEnabled.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetTTLTriggerInEnabled.Text = MSG_FAILED;
            }
        }

        private void btnGetTTLTriggerInEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetTTLTriggerInEnabled(address, ref state) > 0)
            {
                lblGetTTLTriggerInEnabled.Text = state.ToString() + ": Success";
            }
            else
            {
                lblGetTTLTriggerInEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends the trigger-in inverted state, cast from its combo box's selected index.
        /// </summary>
        private void btnSetTTLTriggerInInverted_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboSetTTLTriggerInInverted.SelectedIndex;
            if (LB_API2_Declarations.LB_SetTTLTriggerInInverted(address, state) > 0)
            {
                lblSetTTLTriggerInInverted.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetTTLTriggerInInverted.Text = MSG_FAILED;
            }
        }

        private void btnGetTTLTriggerInInverted_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetTTLTriggerInInverted(address, ref state) > 0)
            {
                lblGetTTLTriggerInInverted.Text = state.ToString() + ": Success";
            }
            else
            {
                lblGetTTLTriggerInInverted.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends the trigger-out enabled state, cast from its combo box's selected index.
        /// </summary>
        private void btnSetTTLTriggerOutEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboSetTTLTriggerOutEnabled.SelectedIndex;
            if (LB_API2_Declarations.LB_SetTTLTriggerOutEnabled(address, state) > 0)
            {
                lblSetTTLTriggerOutEnabled.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetTTLTriggerOutEnabled.Text = MSG_FAILED;
            }
        }

        private void btnGetTTLTriggerOutEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetTTLTriggerOutEnabled(address, ref state) > 0)
            {
                lblGetTTLTriggerOutEnabled.Text = state.ToString() + ": Success";
            }
            else
            {
                lblGetTTLTriggerOutEnabled.Text = MSG_FAILED;
            }
        }

        /// <summary>
        /// Sends the trigger-out inverted state, cast from its combo box's selected index.
        /// </summary>
        private void btnSetTTLTriggerOutInverted_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboSetTTLTriggerOutInverted.SelectedIndex;
            if (LB_API2_Declarations.LB_SetTTLTriggerOutInverted(address, state) > 0)
            {
                lblSetTTLTriggerOutInverted.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetTTLTriggerOutInverted.Text = MSG_FAILED;
            }

        }

        private void btnGetTTLTriggerOutInverted_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetTTLTriggerOutInverted(address, ref state) > 0)
            {
                lblGetTTLTriggerOutInverted.Text = state.ToString() + ": Success";
            }
            else
            {
                lblGetTTLTriggerOutInverted.Text = MSG_FAILED;
            }

        }

        /// <summary>
        /// Sends the TTL trigger-in timeout. The int cast truncates the decimal up-down value
        /// toward zero, so 250.7 would become 250; an up-down with no decimal places gives whole
        /// numbers anyway.
        /// </summary>
        private void btnSetTTLTriggerInTimeOut_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            int timeout = (int)udSetTTLTriggerInTimeOut.Value;
            if (LB_API2_Declarations.LB_SetTTLTriggerInTimeOut(address, timeout) > 0)
            {
                lblSetTTLTriggerInTimeOut.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetTTLTriggerInTimeOut.Text = MSG_FAILED;
            }

        }

        private void btnGetTTLTriggerInTimeOut_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            int timeout = 0;
            if (LB_API2_Declarations.LB_GetTTLTriggerInTimeOut(address, ref timeout) > 0)
            {
                // "D" formats a plain integer, so 500 shows as "500 msec :" followed by
                // MSG_SUCCESS. The msec unit exists only in the label text.
                lblGetTTLTriggerInTimeOut.Text = timeout.ToString("D") + " msec :" + MSG_SUCCESS;
            }
            else
            {
                lblGetTTLTriggerInTimeOut.Text = MSG_FAILED;
            }

        }

        /// <summary>
        /// Sends the two recorder-output scale points named zero and one, both in dBm as fixed by
        /// the last argument. The handler does not check the order of the two values.
        /// </summary>
        private void btnSetRecorderOutSetup_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double zero = (double)udSetRecorderOutSetup_Zero.Value;
            double one = (double)udSetRecorderOutSetup_One.Value;
            if (LB_API2_Declarations.LB_SetRecorderOutSetup(address, zero, one, LB_API2_Declarations.PWR_UNITS.DBM) > 0)
            {
                lblSetRecorderOutSetup.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetRecorderOutSetup.Text = MSG_FAILED;
            }

        }
        private void btnGetRecorderOutSetup_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double zero = 0.0;
            double one = 0.0;
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
            if (LB_API2_Declarations.LB_GetRecorderOutSetup(address, ref zero, ref one, ref units) > 0)
            {
                // Readings of -50 and 10 in DBM show as "-50.000 :10.000 :DBM: Success".
                lblGetRecorderOutSetup.Text = zero.ToString("F3") + " :" + one.ToString("F3") + " :" +
                                              units.ToString() + ": Success";
            }
            else
            {
                lblGetRecorderOutSetup.Text = MSG_FAILED;
            }

        }

        /// <summary>
        /// Switches the recorder output on or off, separately from its zero/one setup above.
        /// </summary>
        private void btnSetRecorderOutEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = (LB_API2_Declarations.FEATURE_STATE)cboSetRecorderOutEnabled.SelectedIndex;
            if (LB_API2_Declarations.LB_SetRecorderOutEnabled(address, state) > 0)
            {
                lblSetRecorderOutEnabled.Text = MSG_SUCCESS;
            }
            else
            {
                lblSetRecorderOutEnabled.Text = MSG_FAILED;
            }

        }

        private void btnGetRecorderOutEnabled_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FEATURE_STATE state = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
            if (LB_API2_Declarations.LB_GetRecorderOutEnabled(address, ref state) > 0)
            {
                // This getter puts a space before ": Success", unlike the other feature-state
                // getters.
                lblGetRecorderOutEnabled.Text = state.ToString() + " : Success";
            }
            else
            {
                lblGetRecorderOutEnabled.Text = MSG_FAILED;
            }

        }
        #endregion AdvancedChannel_Interface

        #region CheckAndSet - Post Process

        #region CheckAndSet - Single Addr Sensor Intializer
        /// <summary>
        /// Initializes the sensor at currAddr. The call runs on the UI thread and blocks until it
        /// returns, so the please-wait text has to be painted before the call is made.
        /// </summary>
        private void btnPPInitializeSensor_Addr_Click(object sender, EventArgs e)
        {
            lblPPInitializeSensor_Addr.Text = MSG_PLEASE_WAIT;
            // Refresh repaints the label at once. Without it, MSG_PLEASE_WAIT would not be painted
            // until after the blocking call, and the user would only ever see the final result.
            lblPPInitializeSensor_Addr.Refresh();

            // A return of 1 or more is success. The early return keeps the failure text from
            // overwriting the success text.
            if (LB_API2_Declarations.LB_InitializeSensor_Addr(currAddr) >= 1)
            {
                lblPPInitializeSensor_Addr.Text = MSG_SUCCESS;
                return;
            }

            lblPPInitializeSensor_Addr.Text = MSG_FAILED;
        }
        #endregion CheckAndSet - Single Addr Sensor Intializer

        #region CheckAndSet - Single Addr Post Process
        /// <summary>
        /// PP_GetTraceLength returns the length itself rather than through a ref parameter, so a
        /// value below 1 also serves as the failure signal; a zero-length trace therefore shows as
        /// MSG_FAILED. The same text goes to two labels, so both show the latest reading.
        /// </summary>
        private void btnPP_GetTraceLength_Click(object sender, EventArgs e)
        {
            int individual_trace_length = LB_API2_Declarations.PP_GetTraceLength(currAddr);

            if (individual_trace_length < 1)
            {
                lblPP_GetTraceLength.Text = MSG_FAILED;
                lblPP_GetTraceLength_Tr.Text = MSG_FAILED;
                return;
            }
            lblPP_GetTraceLength.Text = individual_trace_length.ToString() + " : Success";
            lblPP_GetTraceLength_Tr.Text = individual_trace_length.ToString() + " : Success";
        }

        /// <summary>
        /// From here the PP getters share one shape: seed a default, call with ref, treat any
        /// return below 1 as failure and return early, otherwise show the value followed by " :
        /// Success".
        /// </summary>
        private void btnPP_GetTraceAvgs_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            int avgs = 0;

            int rslt = LB_API2_Declarations.PP_GetTraceAvgs(address, ref avgs);
            // For an int return, a test of below 1 is the same as the above-zero test used for the
            // LB calls.
            if (rslt < 1)
            {
                lblPP_GetTraceAvgs.Text = MSG_FAILED;
                return;
            }

            lblPP_GetTraceAvgs.Text = avgs.ToString() + " : Success";

        }

        /// <summary>
        /// Reads the averaging mode into an AVG_MODE seeded with AVG_OFF and shows its name.
        /// </summary>
        private void btnPP_GetAvgMode_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.AVG_MODE mode = LB_API2_Declarations.AVG_MODE.AVG_OFF;

            int rslt = LB_API2_Declarations.PP_GetAvgMode(address, ref mode);
            if (rslt < 1)
            {
                lblPP_GetAvgMode.Text = MSG_FAILED;
                return;
            }

            lblPP_GetAvgMode.Text = mode.ToString() + " : Success";
        }

        /// <summary>
        /// Reads the trigger level as a double; the label gives it a dBm unit, which is not part of
        /// the call.
        /// </summary>
        private void btnPP_GetTriggerLevel_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double level = 0.0;

            int rslt = LB_API2_Declarations.PP_GetTriggerLevel(address, ref level);
            if (rslt < 1)
            {
                lblPP_GetTriggerLevel.Text = MSG_FAILED;
                return;
            }

            // A read-back of -20.5 shows as "-20.500 dBm : " followed by MSG_SUCCESS.
            lblPP_GetTriggerLevel.Text = level.ToString("F3") +  " dBm : " + MSG_SUCCESS;
        }

        /// <summary>
        /// Reads the trigger source into a TRIGGER_SOURCE, seeded with INT_AUTO_LEVEL, and shows
        /// its name.
        /// </summary>
        private void bntPP_GetTriggerSoure_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.TRIGGER_SOURCE trigger = LB_API2_Declarations.TRIGGER_SOURCE.INT_AUTO_LEVEL;

            int rslt = LB_API2_Declarations.PP_GetTriggerSoure(address, ref trigger);
            if (rslt < 1)
            {
                lblPP_GetTriggerSoure.Text = MSG_FAILED;
                return;
            }

            lblPP_GetTriggerSoure.Text = trigger.ToString() + " : Success";
        }

        /// <summary>
        /// Reads the filter setting into an FLT_CO_FREQ seeded with FLT_UNK and shows its name.
        /// </summary>
        private void btnPP_GetFilter_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FLT_CO_FREQ filter = LB_API2_Declarations.FLT_CO_FREQ.FLT_UNK;

            int rslt = LB_API2_Declarations.PP_GetFilter(address, ref filter);
            if (rslt < 1)
            {
                lblPP_GetFilter.Text = MSG_FAILED;
                return;
            }
            lblPP_GetFilter.Text = filter.ToString() + " : Success";
        }

        /// <summary>
        /// Reads the pole count into an FLT_POLES seeded with ONE_POLE and shows its name.
        /// </summary>
        private void btnPP_GetPoles_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.FLT_POLES poles = LB_API2_Declarations.FLT_POLES.ONE_POLE;

            int rslt = LB_API2_Declarations.PP_GetPoles(address, ref poles);
            if (rslt < 1)
            {
                lblPP_GetPoles.Text = MSG_FAILED;
                return;
            }

            lblPP_GetPoles.Text = poles.ToString() + " : Success";
        }

        /// <summary>
        /// Reads the sweep delay as an int and shows it without a unit.
        /// </summary>
        private void btnPP_GetSweepDelay_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            int delay = 0;

            int rslt = LB_API2_Declarations.PP_GetSweepDelay(address, ref delay);
            if (rslt < 1)
            {
                lblPP_GetSweepDelay.Text = MSG_FAILED;
                return;
            }

            lblPP_GetSweepDelay.Text = delay.ToString() + " : Success";
        }

        /// <summary>
        /// Reads the sweep delay mode as a plain int rather than an enum.
        /// </summary>
        private void btnGetSweepDelayMode_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            int mode = 0;

            int rslt = LB_API2_Declarations.PP_GetSweepDelayMode(address, ref mode);
            if (rslt < 1)
            {
                lblGetSweepDelayMode.Text = MSG_FAILED;
                return;
            }

            // Zero shows as OFF; any other value, including a negative one, shows as ON.
            if (mode == 0)
            {
                lblGetSweepDelayMode.Text = "OFF : Success";
            }
            else
            {
                lblGetSweepDelayMode.Text = "ON : Success";
            }
        }

        private void btnGetSweepTime_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            int sweepTime = 0;

            // The value read here is the sweep time, labelled in microseconds.
            int rslt = LB_API2_Declarations.PP_GetSweepTime(address, ref sweepTime);
            if (rslt < 1)
            {
                lblGetSweepTime.Text = MSG_FAILED;
                return;
            }

            // A read-back of 1000 shows as "1000 usec : Success".
            lblGetSweepTime.Text = sweepTime.ToString() + " usec : Success";
        }

        /// <summary>
        /// Sends the trace-average count from the up-down. The int cast truncates any fraction, so
        /// 16.9 would become 16.
        /// </summary>
        private void btnPP_SetTraceAvgs_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            int avgs = (int)udPP_SetTraceAvgs_Avgs.Value;

            int rslt = LB_API2_Declarations.PP_SetTraceAvgs(address, avgs);
            if (rslt < 1)
            {
                lblPP_SetTraceAvgs.Text = MSG_FAILED;
                return;
            }

            lblPP_SetTraceAvgs.Text = MSG_SUCCESS;
        }

        /// <summary>
        /// Sends the averaging mode by casting the combo index to AVG_MODE, so the items must
        /// follow that enum's order.
        /// </summary>
        private void btnPP_SetAvgMode_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.AVG_MODE mode = (LB_API2_Declarations.AVG_MODE)cboPP_SetAvgMode.SelectedIndex;

            int rslt = LB_API2_Declarations.PP_SetAvgMode(address, mode);
            if (rslt < 1)
            {
                lblPP_SetAvgMode.Text = MSG_FAILED;
                return;
            }

            lblPP_SetAvgMode.Text = MSG_SUCCESS;
        }

        /// <summary>
        /// Sends the trigger level from the up-down as a double. No unit is passed; the getter
        /// labels the value in dBm.
        /// </summary>
        private void btnPP_SetTriggerLevel_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            double level = (double)udPP_SetTriggerLevel_Level.Value;

            int rslt = LB_API2_Declarations.PP_SetTriggerLevel(address, level);
            if (rslt < 1)
            {
                lblPP_SetTriggerLevel.Text = MSG_FAILED;
                return;
            }

            lblPP_SetTriggerLevel.Text = MSG_SUCCESS;
        }

        /// <summary>
        /// Sends the trigger source by casting the combo index to TRIGGER_SOURCE. The combo must
        /// list the sources in enum order, and an empty selection sends -1.
        /// </summary>
        private void btnPP_SetTriggerSoure_Click(object sender, EventArgs e)
        {
            int address = currAddr;
            LB_API2_Declarations.TRIGGER_SOURCE trigger = (LB_API2_Declarations.TRIGGER_SOURCE)cboPP_SetTriggerSoure.SelectedIndex;

            int rslt = LB_API2_Declarations.PP_SetTriggerSoure(address, trigger);
            if (rslt < 1)
            {
                lblPP_SetTriggerSoure.Text = MSG_FAILED;
                return;
            }

            lblPP_SetTriggerSoure.Text = MSG_SUCCESS;
        }
        #endregion CheckAndSet - Single Addr Post Process
        #endregion CheckAndSet - Post Process
    }
}
