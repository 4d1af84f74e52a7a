/*
 * Drives a bench of sensor API calls from one tabbed form, where each button sends a single call
 * to `LB_API2_Declarations` and writes the outcome into a label. Three fields, `currAddr`,
 * `currIdx` and `currSN`, select the target sensor and are shared by almost every handler. They
 * are filled when a row of the sensor list is selected, when the address, index or serial-number
 * controls change, and reset by Clear. The expected order is: list the sensors, pick a row (or
 * type the values), then run the per-sensor buttons. Most calls count a positive return as success
 * and anything else as failure.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace Dallaren_TestHarness
{
	public partial class RgrTest_Tabbed : System.Windows.Forms.Form
	{
		/// <summary>
		/// `InitializeComponent` must run first, because every handler below reads or writes
		/// designer-created controls.
		/// </summary>
		public RgrTest_Tabbed()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
		}

		private void btnCloseAll_Click(object sender, System.EventArgs e)
		{
			this.Close (); 
		}

		/// <summary>
		/// Shows the raw count returned by `LB_SensorCnt`, with no check, so a zero or negative
		/// return appears exactly as returned.
		/// </summary>
		private void btnSensorCount_Click(object sender, System.EventArgs e)
		{
			lblLB_SensorCount.Text = LB_API2_Declarations.LB_SensorCnt().ToString();
		}

		private void btnLB_SensorList_Click(object sender, System.EventArgs e)
		{
			// The count sizes `sensDesc`. The list control is rebuilt from scratch on every click,
			// so its rows always reflect the latest listing.
			int iSenCnt = LB_API2_Declarations.LB_SensorCnt ();
			lstLB_SensorList.Items.Clear ();
			if (iSenCnt > 0)
			{
				sensDesc = new LB_API2_Declarations.SDByte [iSenCnt];
				
				// Passes the first array element by reference together with the count, so the call
				// receives the start of the buffer and its length to fill in place.
				int iRtn = LB_API2_Declarations.LB_SensorList (ref sensDesc[0], iSenCnt);
				// Success is any return of 1 or more. The loop below still walks all `iSenCnt`
				// entries rather than the returned value.
				if (iRtn >= 1)
				{
					for (int i = 0; i < iSenCnt; i++)
					{
						// Each row shows right-aligned, width-3 index and address columns, then
						// the serial number. For example, index 2 and address 5 give "  2      5
						// " followed by the serial text.
						string strRow = string.Format("{0,3:d}    {1,3:d}    ", sensDesc[i].DeviceIndex, sensDesc[i].DeviceAddress) + sensDesc[i].SN();
						lstLB_SensorList.Items.Add (strRow);
					}
				}
				else
				{
					lstLB_SensorList.Items.Add (MSG_ERROR_START + iRtn.ToString ());
				}
			}
			else
			{
				lstLB_SensorList.Items.Add (MSG_NO_SENSOR_CONNECTED);
			}
		}

		/// <summary>
		/// -1 marks "no sensor chosen". `btnClear_Click` puts both fields back to this value.
		/// </summary>
		private int currAddr = -1;
		private int currIdx = -1;
		/// <summary>
		/// Public, so code outside this file can untick `chkAddCode`. It touches nothing else.
		/// </summary>
		public void DisableAddText()
		{
			this.chkAddCode.Checked = false;
		}

		/// <summary>
		/// Copies the selected sensor's address, index and serial number into the shared fields.
		/// When auto-fill is ticked, it also mirrors them into the controls and queries the
		/// sensor's model and options.
		/// </summary>
		private void lstLB_SensorList_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				// The length check ties a row position to the same `sensDesc` entry, which blocks
				// selections on lists not built from a full listing. A null `sensDesc` throws
				// here, and the empty catch below swallows the exception, so nothing changes.
				if (sensDesc.Length == this.lstLB_SensorList.Items.Count && lstLB_SensorList.SelectedIndex >= 0)
				{
					if (this.chkAutoFill.CheckState == CheckState.Checked)
					{
						int expYr, expMo, expDay;
						expYr = expMo = expDay = 0;
						LB_API2_Declarations.MODEL_NUMBER mn = LB_API2_Declarations.MODEL_NUMBER.MNUknwn;
						LB_API2_Declarations.FEATURE_STATE fs = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
						LB_API2_Declarations.CONN_TYPES ct = LB_API2_Declarations.CONN_TYPES.NOT_SET;
						// Setting `txtSerNo.Text`, `udAddress.Value` and `udIndex.Value` below
						// fires their change handlers, which write the same values back into the
						// fields. If an address or index falls outside a control's allowed range,
						// the `Value` setter throws, and the silent catch abandons the remaining
						// queries.
						currAddr = sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress;
						currIdx = sensDesc[lstLB_SensorList.SelectedIndex].DeviceIndex;
						currSN = sensDesc[lstLB_SensorList.SelectedIndex].SN();
						txtSerNo.Text = currSN;
						udAddress.Value = currAddr;
						udIndex.Value = currIdx;
						// The model query uses the address, while every option query that follows
						// uses the serial number. The first failing query shows a message box and
						// returns, so `lstOptions` keeps only the rows added before it.
						int iRtn = LB_API2_Declarations.LB_GetModelNumber_Addr (currAddr, ref mn);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting model number");
							return;
						}
						else
						{
							lblCurrMN.Text = mn.ToString ();
						}

						// Get options
						this.lstOptions.Items.Clear ();
						// Each feature query starts from `ST_OFF`, so the value shown comes from
						// that call and not from the query before it.
						fs = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
						iRtn = LB_API2_Declarations.LB_GetFilterOpt (currSN, ref fs);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting filter option");
							return;
						}
						else
						{
							lstOptions.Items.Add ("Flt Opt = " + fs.ToString());
						}

						fs = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
						iRtn = LB_API2_Declarations.LB_GetTriggerOpt (currSN, ref fs);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting trigger option");
							return;
						}
						else
						{
							lstOptions.Items.Add ("Trg Opt = " + fs.ToString());
						}

						fs = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
						iRtn = LB_API2_Declarations.LB_GetRecorderOutOption (currSN, ref fs);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting recorder out option");
							return;
						}
						else
						{
							lstOptions.Items.Add ("Rec Out Opt = " + fs.ToString());
						}

						// `ct` is read only once, so it keeps its `NOT_SET` initial value instead
						// of being reset.
						iRtn = LB_API2_Declarations.LB_GetConnectorOption (currSN, ref ct);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting connect type option");
							return;
						}
						else
						{
							lstOptions.Items.Add ("Conn type = " + ct.ToString ());
						}

						fs = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
						iRtn = LB_API2_Declarations.LB_GetCalAndWtyOption (currSN, ref fs);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting cal and warranty option");
							return;
						}
						else
						{
							lstOptions.Items.Add ("Cal & Wty Opt = " + fs.ToString());
						}


						fs = LB_API2_Declarations.FEATURE_STATE.ST_OFF;
						iRtn = LB_API2_Declarations.LB_GetBestMatchOpt (currSN, ref fs);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting best match option");
							return;
						}
						else
						{
							lstOptions.Items.Add ("Best Match Opt = " + fs.ToString());
						}

						// Both expiry-date queries reuse the same three variables, and each call
						// overwrites them before they are formatted.
						iRtn = LB_API2_Declarations.LB_GetWtyOptExpDate (currSN, ref expYr, ref expMo, ref expDay);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting warranty option expiration date");
							return;
						}
						else
						{
							// Builds MM/DD/YY with two-digit padding. For example, month 3, day 7,
							// year 25 gives "03/07/25".
							lstOptions.Items.Add ("Wty Opt Exp = "
								+ string.Format ("{0:D2}/", expMo)
								+ string.Format ("{0:D2}/", expDay)
								+ string.Format ("{0:D2}", expYr));
						}

						iRtn = LB_API2_Declarations.LB_GetCalOptExpDate (currSN, ref expYr, ref expMo, ref expDay);
						if (iRtn <= 0)
						{
							MessageBox.Show ("Error getting cal option expiration date");
							return;
						}
						else
						{
							lstOptions.Items.Add ("Cal Opt Exp = "
								+ string.Format ("{0:D2}/", expMo)
								+ string.Format ("{0:D2}/", expDay)
								+ string.Format ("{0:D2}", expYr));
						}

					}
					else
					{
						// Without auto-fill, only the fields change. The serial, address and index
						// controls keep their old values, so they can disagree with what the
						// buttons actually use.
						currAddr = sensDesc[lstLB_SensorList.SelectedIndex].DeviceAddress;
						currIdx = sensDesc[lstLB_SensorList.SelectedIndex].DeviceIndex;
						currSN = sensDesc[lstLB_SensorList.SelectedIndex].SN();
					}

				}
			}
			catch (Exception ex)
			{
			}

		}

		/// <summary>
		/// Setting the controls fires their change handlers, which re-apply the same reset values.
		/// Assigning -1 to `udAddress` and `udIndex` requires both controls to accept -1 as a
		/// value.
		/// </summary>
		private void btnClear_Click(object sender, System.EventArgs e)
		{
			this.currSN = "";
			txtSerNo.Text = "";
			currAddr = -1;
			udAddress.Value = -1;
			currIdx = -1;
			udIndex.Value = -1;
			this.lstOptions.Items.Clear ();

		}


		/// <summary>
		/// Forces `currSN` to exactly six characters before the lookup. For example, "A12" becomes
		/// "A12   " and "ABCDEFG" becomes "ABCDEF". The trimmed value stays in `currSN` for later
		/// buttons, but `txtSerNo` is not updated.
		/// </summary>
		private void btnLB_GetAddress_SN_Click(object sender, System.EventArgs e)
		{
			try
			{
                int iRtn = -1;

                //clean up the s/n
                if (currSN.Length < 6)
                {
                    currSN = currSN + new String(' ', 6 - currSN.Length);
                }
                else if (currSN.Length > 6)
                {
                    currSN = currSN.Substring(0, 6);
                }

				// A positive return is the sensor's address. Zero or below, or an exception (for
				// example a null `currSN`), shows the failure text.
				iRtn = LB_API2_Declarations.LB_GetAddress_SN (currSN);
				if (iRtn > 0)
				{
					lblLB_GetAddress_SN.Text = iRtn.ToString ();
				}
				else
				{
					lblLB_GetAddress_SN.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblLB_GetAddress_SN.Text = MSG_FAILED;
			}
		}

		private void btnLB_GetAddress_Idx_Click (object sender, System.EventArgs e)
		{
			// A positive return is shown as the address found for `currIdx`.
			int iRtn = LB_API2_Declarations.LB_GetAddress_Idx (currIdx);
			if (iRtn > 0)
			{
				lblLB_GetAddress_Idx.Text = iRtn.ToString ();
			}
			else
			{
				lblLB_GetAddress_Idx.Text = MSG_FAILED;
			}
		}

		/// <summary>
		/// Writes a new address for the sensor at `currIdx`. After the user has reconnected the
		/// sensor, reading the address back through the same index confirms whether the change took
		/// effect.
		/// </summary>
		private void btnLB_SetAddress_Idx_Click(object sender, System.EventArgs e)
		{
			int iRtn = -1;
			int iNewAddr = decimal.ToInt32(this.udLB_SetAddress_Idx_Address.Value);
			iRtn = LB_API2_Declarations.LB_SetAddress_Idx (currIdx, iNewAddr);
			if (iRtn >= 1)
			{
				// The check after the prompt runs only when the message box returns OK. Otherwise
				// the label is left untouched.
				if (MessageBox.Show (MSG_DISCONNECT_RECONNECT_SENSOR) == DialogResult.OK)
				{
					if (iNewAddr == LB_API2_Declarations.LB_GetAddress_Idx (currIdx))
					{
						lblLB_SetAddress_Idx.Text = MSG_SUCCESS;
					}
					else
					{
						lblLB_SetAddress_Idx.Text = MSG_FAILED;
					}
				}
			}
			else
			{
				lblLB_SetAddress_Idx.Text = MSG_FAILED;
			}

		}

		/// <summary>
		/// Same set, reconnect and read-back pattern, keyed by serial number. `currSN` is passed as
		/// it stands, so it has the six-character form only if `btnLB_GetAddress_SN_Click` ran
		/// since the serial last changed.
		/// </summary>
		private void btnLB_SetAddress_SN_Click(object sender, System.EventArgs e)
		{
			try
			{
				int iRtn = -1;
				int iNewAddr = decimal.ToInt32(this.udLB_SetAddress_SN_Addr.Value);
				iRtn = LB_API2_Declarations.LB_SetAddress_SN (currSN, iNewAddr);
				if (iRtn >= 1)
				{
                    if (MessageBox.Show(MSG_DISCONNECT_RECONNECT_SENSOR) == DialogResult.OK)
					{
						if (iNewAddr == LB_API2_Declarations.LB_GetAddress_SN (currSN))
						{
							lblLB_SetAddress_SN.Text = MSG_SUCCESS;
						}
						else
						{
							lblLB_SetAddress_SN.Text = MSG_FAILED;
						}
					}
				}
				else
				{
					lblLB_SetAddress_SN.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblLB_SetAddress_SN.Text = MSG_FAILED;
			}
		}

		/// <summary>
		/// Changes the address of the sensor currently at `currAddr`. The read-back uses `currIdx`,
		/// so success is reported only when the index still points at the same sensor after
		/// reconnection.
		/// </summary>
		private void btnLB_ChangeAddress_Click(object sender, System.EventArgs e)
		{
			try
			{
				int iRtn = -1;
				int iNewAddr = decimal.ToInt32(this.udLB_ChangeAddress_NewAddress.Value);
				iRtn = LB_API2_Declarations.LB_ChangeAddress (currAddr, iNewAddr);
				if (iRtn >= 1)
				{
					if (MessageBox.Show (MSG_DISCONNECT_RECONNECT_SENSOR) == DialogResult.OK)
					{
						if (iNewAddr == LB_API2_Declarations.LB_GetAddress_Idx (currIdx))
						{
							lblLB_ChangeAddress.Text = MSG_SUCCESS;
						}
						else
						{
							lblLB_ChangeAddress.Text = MSG_FAILED;
						}
					}
				}
				else
				{
					lblLB_ChangeAddress.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblLB_ChangeAddress.Text = MSG_FAILED;
			}
		}

		private void lblLB_ChangeAddress_Click(object sender, System.EventArgs e)
		{
		
		}

		/// <summary>
		/// Any return below 1 counts as failure. Otherwise the value shown is the index found for
		/// `currAddr`.
		/// </summary>
		private void btnLB_GetIndex_Addr_Click(object sender, System.EventArgs e)
		{
			int iRtn = LB_API2_Declarations.LB_GetIndex_Addr (currAddr);
			if (iRtn < 1)
			{
				lblLB_GetIndex_Addr.Text = MSG_FAILED;
			}
			else
			{
				lblLB_GetIndex_Addr.Text = iRtn.ToString ();
			}
		}

		/// <summary>
		/// Same rule as the address lookup, but keyed by `currSN`.
		/// </summary>
		private void btnLB_GetIndex_SN_Click(object sender, System.EventArgs e)
		{
			int iRtn = LB_API2_Declarations.LB_GetIndex_SN (currSN);
			if (iRtn < 1)
			{
				lblLB_GetIndex_SN.Text = MSG_FAILED;
			}
			else
			{
				lblLB_GetIndex_SN.Text = iRtn.ToString ();
			}
		}

		private void btnLB_AddressConflictExists_Click(object sender, System.EventArgs e)
		{
			// Three outcomes: negative means the call failed, 1 or more means a conflict exists,
			// and exactly 0 means none.
			int iRtn = LB_API2_Declarations.LB_AddressConflictExists ();
			if (iRtn < 0)
			{
				lblLB_AddressConflictExists.Text = MSG_FAILED;
			}
			else
			{
				if (iRtn >= 1) 
				{
					lblLB_AddressConflictExists.Text = MSG_ADRESSCONFLICTEXISTS_TRUE;
				}
				else
				{
					lblLB_AddressConflictExists.Text = MSG_ADRESSCONFLICTEXISTS_FALSE;
				}
			}
		}

		private void btnLB_WillAddressConflict_Click(object sender, System.EventArgs e)
		{
			// Checks the address in the up/down control, not `currAddr`. The cast drops any
			// fractional part of the decimal value.
			int iRtn = LB_API2_Declarations.LB_WillAddressConflict ((int)udLB_WillAddressConflict.Value);
			if (iRtn < 0)
			{
				lblLB_WillAddressConflict.Text = MSG_ADRESSCONFLICTEXISTS_FAILED;
			}
			else
			{
				if (iRtn >= 1) 
				{
					lblLB_WillAddressConflict.Text = MSG_ADRESSCONFLICTEXISTS_TRUE;
				}
				else
				{
					lblLB_WillAddressConflict.Text = MSG_ADRESSCONFLICTEXISTS_FALSE;
				}
			}
		}

		private void btnLB_BlinkLED_Idx_Click(object sender, System.EventArgs e)
		{
			int iRtn = LB_API2_Declarations.LB_BlinkLED_Idx (currIdx);
			// Only a return of exactly 1 counts as success here, which is stricter than the "1 or
			// more" rule used elsewhere.
			if (iRtn != 1)
			{
				this.lblLB_BlinkLED_Idx.Text = MSG_FAILED;
			}
			else
			{
				this.lblLB_BlinkLED_Idx.Text = MSG_SUCCESS;
			}
		}

		private void btnLB_BlinkLED_Addr_Click(object sender, System.EventArgs e)
		{
			int iRtn = LB_API2_Declarations.LB_BlinkLED_Addr (currAddr);
			if (iRtn != 1)
			{
				this.lblLB_BlinkLED_Addr.Text = MSG_FAILED;
			}
			else
			{
				this.lblLB_BlinkLED_Addr.Text = MSG_SUCCESS;
			}
		}

		private void btnLB_BlinkLED_SN_Click(object sender, System.EventArgs e)
		{
			try
			{
				int iRtn = LB_API2_Declarations.LB_BlinkLED_SN (currSN);
				if (iRtn != 1)
				{
					this.lblLB_BlinkLED_SN.Text = MSG_FAILED;
				}
				else
				{
					this.lblLB_BlinkLED_SN.Text = MSG_SUCCESS;
				}
			}
			catch (Exception ex)
			{
				this.lblLB_BlinkLED_SN.Text = MSG_FAILED;
			}
		}

		private void btnLB_GetFirmwareVersion_Click(object sender, System.EventArgs e)
		{
			
			// The 20-byte buffer and its length go to the call together. The whole buffer is
			// decoded, so unused zero bytes become '\0' characters at the end of the label text.
			byte [] bBuf = new byte [20];

			int iAddr = currAddr;

			try
			{
				if (LB_API2_Declarations.LB_GetFirmwareVersion (iAddr, ref bBuf[0], 20) >= 1)
				{
					lblVersion.Text = System.Text.Encoding.ASCII.GetString(bBuf);
				}
				else
				{
					lblVersion.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblVersion.Text = MSG_FAILED;
			}
		}

		private void btnLB_SetCalDueDate_Click(object sender, System.EventArgs e)
		{
			try
			{
				Int32 iRtn = -1;
				String sSN = currSN;

				// Sends a two-digit year, so a picker date in 2025 sends 25, along with the month
				// and day from the same date.
				Int32 iYear = dtLB_SetCalDueDate.Value.Year % 100;
				Int32 iMonth = dtLB_SetCalDueDate.Value.Month;
				Int32 iDay = dtLB_SetCalDueDate.Value.Day;
				iRtn = LB_API2_Declarations.LB_SetCalDueDate (sSN, iYear, iMonth, iDay);
				if (iRtn > 0)
				{
					lblLB_SetCalDueDate.Text = MSG_SUCCESS;
				}
				else
				{
					lblLB_SetCalDueDate.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblLB_SetCalDueDate.Text = MSG_FAILED;
			}
		}

		private void btnLB_GetCalDueDate_Click(object sender, System.EventArgs e)
		{
			try
			{
				int iRtn = -1;
				String sSN = currSN;

				int iDueYr, iDueMo, iDueDay;
				iDueYr = iDueMo = iDueDay = 0;

				// A positive return formats the due date as MM/DD/YY, using the same padding as
				// the option expiry dates.
				iRtn = LB_API2_Declarations.LB_GetCalDueDate(sSN, ref iDueYr, ref iDueMo, ref iDueDay);
				if (iRtn > 0)
				{
					lblLB_GetCalDueDate.Text
						= string.Format("{0:D2}/", iDueMo)
						+ string.Format("{0:D2}/", iDueDay)
						+ string.Format("{0:D2}", iDueYr);
				}
				else
				{
					lblLB_GetCalDueDate.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblLB_GetCalDueDate.Text = MSG_FAILED;
			}
		}

		private void btnLB_GetModelNumber_SN_Click(object sender, System.EventArgs e)
		{
			String sSN = currSN;

			LB_API2_Declarations.MODEL_NUMBER mn = LB_API2_Declarations.MODEL_NUMBER.MNUknwn;

			try
			{
				// Uses `currSN` as it stands, so this call and `LB_GetModelNumber_Idx` can
				// disagree if the serial field and the index refer to different sensors.
				int iRtn = LB_API2_Declarations.LB_GetModelNumber_SN (sSN, ref mn);
				if (iRtn >= 1)
				{
					lblLB_GetModelNumber_SN.Text = mn.ToString ();
				}
				else
				{
					lblLB_GetModelNumber_SN.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblLB_GetModelNumber_SN.Text = MSG_FAILED;
			}

		}

		private void btnLB_GetModelNumber_Idx_Click(object sender, System.EventArgs e)
		{
			int iIdx = currIdx;
			LB_API2_Declarations.MODEL_NUMBER mn = LB_API2_Declarations.MODEL_NUMBER.MNUknwn;
			int iRtn = LB_API2_Declarations.LB_GetModelNumber_Idx(iIdx, ref mn);
			if (iRtn >= 1)
			{
				lblLB_GetModelNumber_Idx.Text = mn.ToString ();
			}
			else
			{
				lblLB_GetModelNumber_Idx.Text = MSG_FAILED;
			}
		}

		private void btnLB_GetSerNo_Idx_Click(object sender, System.EventArgs e)
		{
            try
            {
                System.Text.ASCIIEncoding aEnc = new System.Text.ASCIIEncoding();

                int iIdx = currIdx;
                // A six-byte buffer matches the six-character serial form used by
                // `btnLB_GetAddress_SN_Click`. All six bytes are decoded as ASCII.
                byte[] bBuf = new byte[6];

                int iRtn = LB_API2_Declarations.LB_GetSerNo_Idx(iIdx, ref bBuf[0]);
                if (iRtn >= 1)
                {
                    lblLB_GetSerNo_Idx.Text = aEnc.GetString(bBuf);
                }
                else
                {
                    lblLB_GetSerNo_Idx.Text = MSG_FAILED;
                }

            }
            catch (Exception ex)
            {
                lblLB_GetSerNo_Idx.Text = MSG_FAILED;
            }
		}

		private void btnLB_GetSerNo_Addr_Click(object sender, System.EventArgs e)
		{
            try
            {
                System.Text.ASCIIEncoding aEnc = new System.Text.ASCIIEncoding();

                int iAddr = currAddr;
                byte[] bBuf = new byte[6];

                // The buffer is filled by reference through its first element. The label ends up
                // with the decoded bytes only when the return is 1 or more.
                int iRtn = LB_API2_Declarations.LB_GetSerNo_Addr(iAddr, ref bBuf[0]);
                lblLB_GetSerNo_Addr.Text = aEnc.GetString(bBuf);
                if (iRtn >= 1)
                {
                    lblLB_GetSerNo_Addr.Text = aEnc.GetString(bBuf);
                }
                else
                {
                    lblLB_GetSerNo_Addr.Text = MSG_FAILED;
                }

            }
            catch (Exception ex)
            {
                lblLB_GetSerNo_Addr.Text = MSG_FAILED;
            }
		}

		private void btnLB_GetModelNumber_Addr_Click(object sender, System.EventArgs e)
		{
            try
            {
                int iAddr = currAddr;
                LB_API2_Declarations.MODEL_NUMBER mn = LB_API2_Declarations.MODEL_NUMBER.MNUknwn;
                int iRtn = LB_API2_Declarations.LB_GetModelNumber_Addr(iAddr, ref mn);
                if (iRtn >= 1)
                {
                    lblLB_GetModelNumber_Addr.Text = mn.ToString();
                }
                else
                {
                    lblLB_GetModelNumber_Addr.Text = MSG_FAILED;
                }

            }
            catch (Exception ex)
            {
                lblLB_GetModelNumber_Addr.Text = MSG_FAILED;
            }
		}

		private void btnLB_IsSensorConnected_SN_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Reads the serial straight from its own text box, not `currSN`. It reuses the
				// true/false conflict messages for connected (1) and not connected (0), and any
				// other return counts as failure.
				int iRtn = LB_API2_Declarations.LB_IsSensorConnected_SN(this.txtLB_IsSensorConnected_SN.Text);
				switch (iRtn)
				{
					case 0:
						lblLB_IsSensorConnected_SN.Text = MSG_ADRESSCONFLICTEXISTS_FALSE;
						break;
					case 1:
						lblLB_IsSensorConnected_SN.Text = MSG_ADRESSCONFLICTEXISTS_TRUE;
						break;
					default:
						lblLB_IsSensorConnected_SN.Text = MSG_FAILED;
						break;
				}
			}
			catch (Exception ex)
			{
				lblLB_IsSensorConnected_SN.Text = MSG_FAILED;
			}

		}

		private void btnLB_IsSensorConnected_Addr_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Tests the address typed into this tab's up/down control, truncated to an
				// integer, independent of `currAddr`.
				int iRtn = LB_API2_Declarations.LB_IsSensorConnected_Addr((int)udLB_IsSensorConnected_Addr.Value);
				switch (iRtn)
				{
					case 0:
						lblLB_IsSensorConnected_Addr.Text = MSG_ADRESSCONFLICTEXISTS_FALSE;
						break;
					case 1:
						lblLB_IsSensorConnected_Addr.Text = MSG_ADRESSCONFLICTEXISTS_TRUE;
						break;
					default:
						lblLB_IsSensorConnected_Addr.Text = MSG_FAILED;
						break;
				}
			}
			catch (Exception ex)
			{
				lblLB_IsSensorConnected_Addr.Text = MSG_FAILED;
			}


		}

		private void btnLB_InitializeSensor_Idx_Click(object sender, System.EventArgs e)
		{
			// The handler blocks the UI thread during the call, so `Refresh` paints the wait
			// message immediately instead of after the handler returns.
			this.lblLB_InitializeSensor_Idx.Text = MSG_PLEASE_WAIT;
			this.lblLB_InitializeSensor_Idx.Refresh ();

			if (LB_API2_Declarations.LB_InitializeSensor_Idx (currIdx) >= 1)
			{
				lblLB_InitializeSensor_Idx.Text = MSG_SUCCESS;
			}
			else
			{
				lblLB_InitializeSensor_Idx.Text = MSG_FAILED;
			}
		}

		/// <summary>
		/// Same blocking-call pattern, keyed by `currAddr`.
		/// </summary>
		private void btnLB_InitializeSensor_Addr_Click(object sender, System.EventArgs e)
		{
			this.lblLB_InitializeSensor_Addr.Text = MSG_PLEASE_WAIT;
			this.lblLB_InitializeSensor_Addr.Refresh ();

			if (LB_API2_Declarations.LB_InitializeSensor_Addr (currAddr) >= 1)
			{
				lblLB_InitializeSensor_Addr.Text = MSG_SUCCESS;
			}
			else
			{
				lblLB_InitializeSensor_Addr.Text = MSG_FAILED;
			}
			
		}

		/// <summary>
		/// Same pattern keyed by `currSN`. Unlike the index and address versions, it also catches
		/// exceptions from the call.
		/// </summary>
		private void btnLB_InitializeSensor_SN_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.lblLB_InitializeSensor_SN.Text = MSG_PLEASE_WAIT;
				this.lblLB_InitializeSensor_SN.Refresh ();
				if (LB_API2_Declarations.LB_InitializeSensor_SN (currSN) >= 1)
				{
					lblLB_InitializeSensor_SN.Text = MSG_SUCCESS;
				}
				else
				{
					lblLB_InitializeSensor_SN.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				lblLB_InitializeSensor_SN.Text = MSG_FAILED;
			}
		}

		private void btnLB_SetFrequency_Click(object sender, System.EventArgs e)
		{
			
			try
			{
				int iAddr = currAddr;
				// Parses with the current culture, so text that does not parse throws and both
				// controls show the failure text. On success the text box is rewritten with two
				// decimals; for example "1000" becomes "1000.00".
				double a_dFrequency = System.Convert.ToDouble (this.txtLB_SetFrequency.Text);
				if (LB_API2_Declarations.LB_SetFrequency (iAddr, a_dFrequency) > 0)
				{
					this.txtLB_SetFrequency.Text = string.Format("{0:f}", a_dFrequency);
					this.lblLB_SetFrequency.Text = MSG_SUCCESS;
				}
				else
				{
					this.txtLB_SetFrequency.Text = MSG_FAILED;
					this.lblLB_SetFrequency.Text = MSG_FAILED;
				}

			}
			catch (Exception ex)
			{
				txtLB_SetFrequency.Text = MSG_FAILED;
				this.lblLB_SetFrequency.Text = MSG_FAILED;
			}

		
		}

		private void btnLB_GetFrequency_Click(object sender, System.EventArgs e)
		{
			int iAddr = currAddr; 
			double  a_dFrequency = 0;
			// On failure the text box shows "-" so a stale frequency is not left on screen.
			if (LB_API2_Declarations.LB_GetFrequency (iAddr, ref a_dFrequency) > 0)
			{
				this.txtLB_GetFrequency.Text = string.Format("{0:f}", a_dFrequency);
				this.lblLB_GetFrequency.Text = MSG_SUCCESS;
			}
			else
			{
				this.txtLB_GetFrequency.Text = "-";
				this.lblLB_GetFrequency.Text = MSG_FAILED;
			}
		}

		private void btnLB_SetMeasurementPowerUnits_Click(object sender, System.EventArgs e)
		{
			int iAddr = currAddr; 
            // The combo position is cast straight to `PWR_UNITS`, so the combo items must be in
            // the enum's numeric order. No selection gives -1.
            LB_API2_Declarations.PWR_UNITS units = (LB_API2_Declarations.PWR_UNITS)this.cboLB_SetMeasurementPowerUnits.SelectedIndex;
			if (LB_API2_Declarations.LB_SetMeasurementPowerUnits (iAddr, units) > 0)
			{
				// `CURR_UNITS` changes only after a successful set. The measurement handlers use
				// it to choose the unit text and number format.
				CURR_UNITS = units;
				this.lblLB_SetMeasurementPowerUnits.Text = MSG_SUCCESS;
			}
			else
			{
				this.lblLB_SetMeasurementPowerUnits.Text = MSG_FAILED;
			}
		}

		private void btnLB_GetMeasurementPowerUnits_Click(object sender, System.EventArgs e)
		{
			int iAddr = currAddr; 
            LB_API2_Declarations.PWR_UNITS units = LB_API2_Declarations.PWR_UNITS.DBM;
			if (LB_API2_Declarations.LB_GetMeasurementPowerUnits (iAddr, ref units) > 0)
			{
				this.lblLB_GetMeasurementPowerUnits.Text = "Units = " + units.ToString ();
				// Reading the units also updates `CURR_UNITS`, which re-aligns the measurement
				// labels with the sensor's actual setting.
				CURR_UNITS = units;
			}
			else
			{
				this.lblLB_GetMeasurementPowerUnits.Text = MSG_FAILED;
			}
		}

		private void btnLB_SetAverages_Click (object sender, System.EventArgs e)
		{
			try
			{
				int iAddr = currAddr; 
				// A non-integer entry throws. The catch writes the failure text into the text box
				// only, so the status label keeps its previous text.
				int iAverageCnt = System.Convert.ToInt32 (this.txtLB_SetAverages.Text);
				if (LB_API2_Declarations.LB_SetAverages (iAddr, iAverageCnt) > 0)
				{
					this.txtLB_SetAverages.Text = string.Format("{0:D}", iAverageCnt);
					this.lblLB_SetAverages.Text = MSG_SUCCESS;
				}
				else
				{
					this.lblLB_SetAverages.Text = MSG_FAILED;
				}
			}
			catch (Exception ex)
			{
				this.txtLB_SetAverages.Text = MSG_FAILED;
			}
		}

		private void btnLB_GetAverages_Click (object sender, System.EventArgs e)
		{
			int iAddr = currAddr; 
			// The initial 1 is overwritten by the call. On failure it is not shown.
			int iAverageCnt = 1;
			if (LB_API2_Declarations.LB_GetAverages (iAddr, ref iAverageCnt) > 0)
			{
				this.txtLB_GetAverages.Text = string.Format("{0:D}", iAverageCnt);
				this.lblLB_GetAverages.Text = MSG_SUCCESS;
			}
			else
			{
				this.lblLB_GetAverages.Text = MSG_FAILED;
			}
		}

		private void btnLB_MeasureCW_Click(object sender, System.EventArgs e)
		{
			int iAddr = currAddr; 
			this.lblLB_MeasureCW.Text = MSG_PLEASE_WAIT;
			this.lblLB_MeasureCW.Refresh ();
			// Initializes the sensor at `currAddr` before every CW reading. If that fails, no
			// measurement is attempted.
			int iRtn = LB_API2_Declarations.LB_InitializeSensor_Addr (iAddr);
			if (iRtn >= 1)
			{
				MeasCW ();
			}
			else
			{
				this.lblLB_MeasureCW.Text = MSG_FAILED;
			}
		}

		private void btnLB_MeasurePulse_Click(object sender, System.EventArgs e)
		{
			int iAddr = currAddr; 
			this.lblLB_MeasurePulse.Text = MSG_PLEASE_WAIT;
			this.lblLB_MeasurePulse.Refresh ();

			// Pulse readings follow the same initialize-first rule as CW.
			int iRtn = LB_API2_Declarations.LB_InitializeSensor_Addr(iAddr);
			if (iRtn >= 1)
			{
				MeasPulse ();
			}
			else
			{
				this.lblLB_MeasurePulse.Text = MSG_FAILED;
			}

		}


		/// <summary>
		/// Takes one CW reading from `currAddr`, using the pass/fail variant when `ckCWPF` is
		/// ticked, and labels it using `CURR_UNITS`, not a value read from the sensor.
		/// </summary>
		private void MeasCW ()
		{
			int iAddr = currAddr; 
            LB_API2_Declarations.PASS_FAIL_RESULT pfRes = LB_API2_Declarations.PASS_FAIL_RESULT.NO_DETERMINATION;
			double dMeasOut = 0;
			int iRtn ;
			if (this.ckCWPF.Checked)
			{
				iRtn = LB_API2_Declarations.LB_MeasureCW_PF (iAddr, ref dMeasOut, ref pfRes);
			}
			else
			{
				iRtn = LB_API2_Declarations.LB_MeasureCW (iAddr, ref dMeasOut);
			}
			if (iRtn > 0)
			{
				// Logarithmic units use two fixed decimals, while V and W use scientific notation,
				// so 0.00123 W shows as "1.230000E-003 W". A `CURR_UNITS` value outside these
				// seven cases leaves the caller's wait message in place.
				switch (CURR_UNITS)
				{
                    case LB_API2_Declarations.PWR_UNITS.DBKW:
                        this.lblLB_MeasureCW.Text = string.Format("{0:F} dBkW", dMeasOut);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBM:
                        this.lblLB_MeasureCW.Text = string.Format("{0:F} dBm", dMeasOut);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBREL:
                        this.lblLB_MeasureCW.Text = string.Format("{0:F} dB (rel)", dMeasOut);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBUV:
                        this.lblLB_MeasureCW.Text = string.Format("{0:F} dBuV", dMeasOut);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBW:
                        this.lblLB_MeasureCW.Text = string.Format("{0:F} dBW", dMeasOut);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.V:
                        this.lblLB_MeasureCW.Text = string.Format("{0:E} V", dMeasOut);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.W:
                        this.lblLB_MeasureCW.Text = string.Format("{0:E} W", dMeasOut);
                        break;
				}
				if (this.ckCWPF.Checked)
				{
					// The pass/fail verdict is appended only in pass/fail mode. Otherwise `pfRes`
					// keeps its `NO_DETERMINATION` start value and is not shown.
					this.lblLB_MeasureCW.Text = this.lblLB_MeasureCW.Text + " - " + pfRes.ToString ();
				}

			}
			else
			{
				this.lblLB_MeasureCW.Text = MSG_FAILED;
			}
		}

		/// <summary>
		/// Reads pulse, peak, CW and duty cycle in one call, optionally with a pass/fail verdict,
		/// and formats them using `CURR_UNITS` just as `MeasCW` does.
		/// </summary>
		private void MeasPulse (){
			
			int iAddr = currAddr; 
			int iRtn = 0;
            LB_API2_Declarations.PASS_FAIL_RESULT pfRes = LB_API2_Declarations.PASS_FAIL_RESULT.NO_DETERMINATION;
			double dPulse = 0;
			double dPeak = 0;
			double dCW = 0;
			double dDC = 0;
			if (this.ckPulsePF.Checked)
			{
				iRtn = LB_API2_Declarations.LB_MeasurePulse_PF (iAddr, ref dPulse, ref dPeak, ref dCW, ref dDC, ref pfRes);
			}
			else
			{
				iRtn = LB_API2_Declarations.LB_MeasurePulse (iAddr, ref dPulse, ref dPeak, ref dCW, ref dDC);

			}
			if (iRtn > 0)
			{
				switch (CURR_UNITS)
				{
                    case LB_API2_Declarations.PWR_UNITS.DBKW:
                        // `dDC` is treated as a fraction and multiplied by 100 for display, so
                        // 0.25 shows as "25.00%". The three power values use the unit's format.
                        lblLB_MeasurePulse.Text = string.Format("Pulse={0:F} dBkW,  Peak={1:F} dBkW, CW={2:F} dBkW, DC={3:F}%,",
                        dPulse, dPeak, dCW, dDC * 100);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBM:
                        lblLB_MeasurePulse.Text = string.Format("Pulse={0:F} dBm,  Peak={1:F} dBm, CW={2:F} dBm, DC={3:F}%,",
                        dPulse, dPeak, dCW, dDC * 100);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBREL:
                        lblLB_MeasurePulse.Text = string.Format("Pulse={0:F} dB,  Peak={1:F} dB, CW={2:F} dB, DC={3:F}%,",
                        dPulse, dPeak, dCW, dDC * 100);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBUV:
                        lblLB_MeasurePulse.Text = string.Format("Pulse={0:F} dBuV,  Peak={1:F} dBuV, CW={2:F} dBuV, DC={3:F}%,",
                        dPulse, dPeak, dCW, dDC * 100);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.DBW:
                        lblLB_MeasurePulse.Text = string.Format("Pulse={0:F} dBW,  Peak={1:F} dBW, CW={2:F} dBW, DC={3:F}%,",
                        dPulse, dPeak, dCW, dDC * 100);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.V:
                        lblLB_MeasurePulse.Text = string.Format("Pulse={0:E} V,  Peak={1:E} V, CW={2:E} V, DC={3:F}%,",
                        dPulse, dPeak, dCW, dDC * 100);
                        break;
                    case LB_API2_Declarations.PWR_UNITS.W:
                        lblLB_MeasurePulse.Text = string.Format("Pulse={0:E} W,  Peak={1:E} W, CW={2:E} W, DC={3:F}%,",
                        dPulse, dPeak, dCW, dDC * 100);
                        break;
				}
				if (this.ckPulsePF.Checked)
				{
					this.lblLB_MeasurePulse.Text = this.lblLB_MeasurePulse.Text + " - " + pfRes.ToString ();
				}
			
			}
			else
			{
				this.lblLB_MeasurePulse.Text = MSG_FAILED;
			}
		}

		private void udIndex_ValueChanged(object sender, System.EventArgs e)
		{
			// Keeps `currIdx` in step with the control, whether the user or
			// `lstLB_SensorList_SelectedIndexChanged` changed it. The cast drops any fraction.
			currIdx = (int)udIndex.Value;
		}

		private void txtSerNo_TextChanged(object sender, System.EventArgs e)
		{
			// Any edit, including a clear or an auto-fill, replaces `currSN` with the raw text,
			// undoing any earlier six-character padding.
			currSN = txtSerNo.Text;
		}

		private void udAddress_ValueChanged(object sender, System.EventArgs e)
		{
			// Keeps `currAddr` in step with the address control, whether the user or the code set
			// it.
			currAddr = (int)udAddress.Value;
		}
	}
}
