/*
 * Button and control handlers for the peak-power tab of the test form. Each handler reads its
 * inputs from form controls, calls one or a few LB_API2_Declarations functions on the sensor at
 * currAddr, and writes a success text, a failure text or a measured value into a label, list or
 * tooltip. Most calls treat a return below 1 as failure, but some handlers test > 0, != 0 or < 0
 * instead, so each check is kept as written. The trace handlers share form state:
 * btnPP_GetTrace_Click fills trAry and resets sb, and btnCopy_Click_1 and btnDraw_Click then read
 * trAry, so a trace must be taken before copying or drawing. Marker handlers act on the marker
 * numbered currMarkerIdx, which udMkrIdx_ValueChanged keeps in step with its up-down control.
 */
using System;
using System.Text;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Dallaren_TestHarness
{
	public partial class RgrTest_Tabbed : Form
	{
		/// <summary>
		/// Sends the sweep time held in the selected combo item itself, not the item's position, so
		/// every item must be text or a number that Convert.ToInt32 can parse; for example, an item
		/// "500" sends 500.
		/// </summary>
		void btnPP_SetSweepTime_Click(object sender, EventArgs e)
		{
            int connectionNumber = currAddr;

			// With nothing selected, SelectedIndex is -1, so the handler stops here before the
			// Items lookup below would throw.
			if (cboSetSweepTime.SelectedIndex < 0)
			{
			    System.Windows.Forms.MessageBox.Show("Select a sweep time before attempting to set the sweep time");
				return;
			}

            int sweepTime = (Convert.ToInt32(this.cboSetSweepTime.Items[this.cboSetSweepTime.SelectedIndex]));
			// A return below 1 counts as failure, and 1 or more counts as success. Most setters in
			// this file use the same test.
			if (LB_API2_Declarations.PP_SetSweepTime(connectionNumber, sweepTime) < 1)
            {
				lblSetSweepTime.Text = MSG_FAILED;
				return;
			}
			lblSetSweepTime.Text = MSG_SUCCESS;
		}

		void btnPP_SetFilter_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			LB_API2_Declarations.FLT_CO_FREQ filterBandwidth;
			// The filter value is the combo position plus one, so the first item maps to
			// FLT_CO_FREQ value 1 and the combo order must follow the enum. With nothing selected,
			// index -1 becomes value 0.
			filterBandwidth = (LB_API2_Declarations.FLT_CO_FREQ)(cboPP_SetFilter.SelectedIndex + 1);
			if (LB_API2_Declarations.PP_SetFilter(connectionNumber, filterBandwidth) < 1)
			{
				lblPP_SetFilter.Text = MSG_FAILED;
				return;
			}
			lblPP_SetFilter.Text = MSG_SUCCESS;
		}

		void btnPP_SetPoles_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			LB_API2_Declarations.FLT_POLES numOfPoles;
			// Unlike the filter, the poles value is the combo position itself, so the first item
			// is FLT_POLES value 0 and no selection sends -1.
			numOfPoles = (LB_API2_Declarations.FLT_POLES)(cboPP_SetPoles.SelectedIndex);
			if (LB_API2_Declarations.PP_SetPoles(connectionNumber, numOfPoles) < 1)
			{
				lblPP_SetPoles.Text = MSG_FAILED;
				return;
			}
			lblPP_SetPoles.Text = MSG_SUCCESS;
		}

		void btnPP_SetSweepDelay_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			int sweepDelay;
			// The int cast truncates the up-down's decimal value, so 12.7 is sent as 12.
			sweepDelay = (int)udPP_SetSweepDelay_Delay.Value;
			if (LB_API2_Declarations.PP_SetSweepDelay(connectionNumber, sweepDelay) < 1)
			{
				lblPP_SetSweepDelay.Text = MSG_FAILED;
				return;
			}
			lblPP_SetSweepDelay.Text = MSG_SUCCESS;
		}

        void btnSetSweepDelayMode_Click(object sender, EventArgs e)
        {
            Int32 connectionNum = currAddr;
            // The delay mode is sent as the raw combo position, so the item order defines the mode
            // numbers, and no selection sends -1.
            Int32 setTo = cboSetSweepDelayMode.SelectedIndex;

            if (LB_API2_Declarations.PP_SetSweepDelayMode(connectionNum, setTo) < 1)
            {
                this.lblSetSweepDelayMode.Text = MSG_FAILED;
                return;
            }
            else this.lblSetSweepDelayMode.Text = MSG_SUCCESS;
        }

		/// <summary>
		/// Checks that the sensor is connected, initializes it, asks for the trace length, then
		/// reads a trace of that length into trAry. Each failed step writes its own message and
		/// skips the remaining steps.
		/// </summary>
		void btnPP_GetTrace_Click(object sender, EventArgs e)
		{
			int connectionNum = currAddr;
			// sb is replaced with an empty builder on every click, so text built by an earlier
			// copy is dropped.
			sb = new StringBuilder();

			lblPP_GetTrace.Text = String.Format(MSG_SENSOR_TRYING_TO_INITALIZE, connectionNum);
			// Refresh repaints the label at once, so the status text is visible while the blocking
			// sensor calls below run on the UI thread.
			lblPP_GetTrace.Refresh();
			if (LB_API2_Declarations.LB_IsSensorConnected_Addr(connectionNum) >= 1)
			{
				if (LB_API2_Declarations.LB_InitializeSensor_Addr(connectionNum) >= 1)
				{
					// A length of 0 or less is reported as a trace-length error, and no array is
					// allocated or read.
					int trLen = LB_API2_Declarations.PP_GetTraceLength(connectionNum);
					if (trLen > 0)
					{
						Int32 actualTraceLength = 0;
						Int32 timeOut = 0;

						// trAry is reallocated to the reported length, and that same length is
						// passed to PP_GetTrace as the buffer size. Passing ref trAry[0] hands the
						// native call the start of the array to write into. actualTraceLength
						// comes back with the number of points read and is shown beside trLen.
						trAry = new double[trLen];

						//Get the sweep timeout
						LB_API2_Declarations.PP_GetTimeOut(connectionNum, ref timeOut);

						//Get the trace
						if (LB_API2_Declarations.PP_GetTrace(connectionNum, ref trAry[0], trLen, ref actualTraceLength) >= 1)
						{
							lblPP_GetTrace.Text = String.Format(MSG_GET_TRACE_SUCCEEDED, connectionNum, trLen, actualTraceLength);
						}
						else
						{
                            lblPP_GetTrace.Text = String.Format(MSG_GET_TRACE_ERROR, connectionNum);
						}
					}
					else
					{
                        lblPP_GetTrace.Text = String.Format(MSG_TRACE_LENGTH_ERROR, connectionNum);
					}

				}
				else
				{
                    lblPP_GetTrace.Text = String.Format(MSG_SENSOR_FAILED_INITIALIZATION, connectionNum);
				}
			}
			else //sensor not connected
			{
                lblPP_GetTrace.Text = String.Format(MSG_SENSOR_IS_NOT_CONNECTED, connectionNum);
			}

			// Drawing and the timer update run whatever the outcome above. After a failed step,
			// auto-draw therefore uses whatever trAry holds at that point.
			if (chkAutoDraw.Checked)
			{
				btnDraw_Click(sender, e);
			}
			// The continuous-sweep timer is switched on or off to match checkBox1 at the end of
			// every trace click.
			tmrContSweep2.Enabled = checkBox1.Checked;
		}

		/// <summary>
		/// Lists every point of trAry in the listbox as an index and an amplitude, and writes the
		/// same data to sb as tab-separated lines for the clipboard.
		/// </summary>
		private void btnCopy_Click_1(object sender, EventArgs e)
		{
			lstPP_GetTrace.Items.Clear();

			// A zero-length trAry skips both the listing and the rebuild of sb, so the clipboard
			// then receives whatever sb already holds.
			if (trAry.GetLength(0) > 0)
			{
				PointF[] pts = new PointF[(trAry.GetLength(0))];
				for (int x = 0; x < trAry.GetLength(0); x++)
				{
					pts[x].X = x;
					pts[x].Y = (float)trAry[x];
				}
				
				lstPP_GetTrace.Items.Add("  Idx      Amp(dBm)");
				sb.Clear();
				for (int i = 0; i < trAry.GetLength(0); i++)
				{
					// The index is right-aligned in 6 characters and the amplitude in 12, with
					// three decimals; for example, i = 5 and -12.34567 give "     5     -12.346".
					// The clipboard line instead uses the double's default text, "5\t-12.34567\n".
					lstPP_GetTrace.Items.Add(String.Format("{0,6:d}{1,12:F3}", i, trAry[i]));
					sb.Append(i);
					sb.Append('\t');
					sb.Append(trAry[i]);
					sb.Append('\n');
				}
			}

			//add to clipboard
			try
			{
				// Clipboard calls can throw when another process holds the clipboard, so any
				// exception here shows a message instead of escaping the handler. The text is set
				// only when the clipboard holds no text after clearing.
				Clipboard.Clear();
				if (Clipboard.ContainsText() == false)
				{
					Clipboard.SetText(sb.ToString());
				}
			}
            catch (Exception)
            {
                System.Windows.Forms.MessageBox.Show("Unable to copy to clipboard", "Copy", MessageBoxButtons.OK);
            }
		}

		void btnPP_CurrTrace2AnalysisTrace_Click(object sender, EventArgs e)
		{
			double[] dblAry = new double[10001];
			int tmpTracelength = 10000;

			// Passes a length of 10000 with a buffer of 10001 doubles. Only the return value,
			// where > 0 means success, decides the label; the buffer is not kept after the call.
			if (LB_API2_Declarations.PP_CurrTrace2AnalysisTrace(currAddr, ref dblAry[0], tmpTracelength) > 0)
			{
				lblPP_CurrTrace2AnalysisTrace.Text = MSG_SUCCESS;
			}
			else
			{
				lblPP_CurrTrace2AnalysisTrace.Text = MSG_FAILED;
			}
		}

		void btnPP_CurrTrace2AnalysisTrace_Mrks_Click(object sender, EventArgs e)
		{
			double tmpTracelength = 0;
			int connectionNumber = currAddr;

			//PP_CurrTrace2AnalysisTrace requires -1 for trace length to set the length of trace to the number of points between markers.
			if (LB_API2_Declarations.PP_CurrTrace2AnalysisTrace(connectionNumber, ref tmpTracelength, -1) > 0)
			{
                //Set the necessary criteria for all peak related functions & calls
                double critDbl = (double)udPP_GetPeaks_Idx_PkCrit_Mkrs.Value;
                double dblMeasThrshld = (double)udPP_GetPeaks_Idx_MeasThresh_Mkrs.Value;

                // These two setters fail only on a negative return, so 0 counts as success here,
                // unlike the < 1 tests elsewhere in this file.
                if (LB_API2_Declarations.LB_SetPulseCriteria(connectionNumber, critDbl) < 0)
                {
                    lblPP_CurrTrace2AnalysisTrace_Mrks.Text = MSG_FAILED;
                    return;
                }
                if (LB_API2_Declarations.PP_SetMeasurementThreshold(connectionNumber, dblMeasThrshld) < 0)
                {
                    lblPP_CurrTrace2AnalysisTrace_Mrks.Text = MSG_FAILED;
                    return;
                }

                lblPP_CurrTrace2AnalysisTrace_Mrks.Text = MSG_SUCCESS;
			}
			else
			{
				lblPP_CurrTrace2AnalysisTrace_Mrks.Text = MSG_FAILED;
			}
		}

		/// <summary>
		/// Applies the criterion and threshold from the shared up-down controls, then asks the
		/// sensor for peaks by index. Return values of the get, set and peak calls are not
		/// examined, and the outcome shown depends only on peakCount.
		/// </summary>
		void btnPP_GetPeaks_Idx_Click(object sender, EventArgs e)
		{
			Int32 peakCount = 0;
			Int32 arrayLength = 3000;
			int connectionNum = currAddr;
			double currRef = 0;
			double currMeasThrshld = 0;
			//Set the necessary criteria for all peak related functions & calls
			double critDbl = (double)udPP_GetPeaks_Idx_PkCrit_Mkrs.Value;
			double dblMeasThrshld = (double)udPP_GetPeaks_Idx_MeasThresh_Mkrs.Value;
			
			lstPP_GetPeaks_Idx.Items.Clear();
			lblPP_GetPeaks_Idx_Count.Text = MSG_COUNT_UNKNOWN;
			// arrayLength tells the native call how many Peak entries it may write through ref
			// peakAry[0], so it must match the array's size.
			LB_API2_Declarations.Peak[] peakAry = new LB_API2_Declarations.Peak[arrayLength];

            //Get the current Peak criterion & measurement threshold, store away.
            LB_API2_Declarations.LB_GetPulseCriteria(connectionNum, ref currRef);
            //Set the Peak criterion & measurement threshold.
            LB_API2_Declarations.LB_SetPulseCriteria(connectionNum, critDbl);
            //Get the current Peak criterion & measurement threshold, store away.
            LB_API2_Declarations.PP_GetMeasurementThreshold(connectionNum, ref currMeasThrshld);
            //Set the Peak criterion & measurement threshold.
            LB_API2_Declarations.PP_SetMeasurementThreshold(connectionNum, dblMeasThrshld);

			LB_API2_Declarations.PP_GetPeaks_Idx(connectionNum, ref peakAry[0], arrayLength, ref peakCount);
			if (peakCount != 0)
			{
				// Only the first peakCount entries were filled, so the loop stops there rather
				// than at the array's end.
				for (int i = 0; i < peakCount; i++)
				{
					lstPP_GetPeaks_Idx.Items.Add(String.Format(FMT_INDEX_POWER, peakAry[i].trIdx, peakAry[i].value));
				}
				lblPP_GetPeaks_Idx_Count.Text = MSG_COUNT_KNOWN + peakCount.ToString();
			}
			else
			{
				lblPP_GetPeaks_Idx_Count.Text = MSG_COUNT_UNKNOWN;
			}
		}

		/// <summary>
		/// Same flow as btnPP_GetPeaks_Idx_Click, but asks for peaks by value and reads the
		/// threshold back after setting it.
		/// </summary>
		void btnPP_GetPeaksFromTr_Val_Click(object sender, EventArgs e)
		{
			Int32 peakCount = 0;
			Int32 arrayLength = 3000;
			int connectionNum = currAddr;
			double currRef = 0;
			double currMeasThrshld = 0;
			double newMeasThrshld = 0;
			//Set the necessary criteria for all peak related functions & calls
			double critDbl = (double)udPP_GetPeaks_Idx_PkCrit_Mkrs.Value;
			double dblMeasThrshld = (double)udPP_GetPeaks_Idx_MeasThresh_Mkrs.Value;

			lstPP_GetPeaks_Val.Items.Clear();
			lblPP_GetPeaks_Val_Count.Text = MSG_COUNT_UNKNOWN;
			LB_API2_Declarations.Peak[] peakAry = new LB_API2_Declarations.Peak[arrayLength];

            //Get the current Peak criterion & measurement threshold, store away.
            LB_API2_Declarations.LB_GetPulseCriteria(connectionNum, ref currRef);
            //Set the Peak criterion & measurement threshold.
            LB_API2_Declarations.LB_SetPulseCriteria(connectionNum, critDbl);
            //Get the current Peak criterion & measurement threshold, store away.
            LB_API2_Declarations.PP_GetMeasurementThreshold(connectionNum, ref currMeasThrshld);
            //Set the Peak criterion & measurement threshold.
            LB_API2_Declarations.PP_SetMeasurementThreshold(connectionNum, dblMeasThrshld);
			LB_API2_Declarations.PP_GetMeasurementThreshold(connectionNum, ref newMeasThrshld);
			// The read-back is compared for exact double equality, and a mismatch only shows a
			// message box; the peak query still runs afterward.
			if (newMeasThrshld != dblMeasThrshld)
			{
				MessageBox.Show("Error in setting measurement threshhold");
			}
			LB_API2_Declarations.PP_GetPeaks_Val(connectionNum, ref peakAry[0], arrayLength, ref peakCount);
			if (peakCount != 0)
			{
				for (int i = 0; i < peakCount; i++)
				{
					lstPP_GetPeaks_Val.Items.Add(String.Format(FMT_INDEX_POWER, peakAry[i].trIdx, peakAry[i].value));
				}
				lblPP_GetPeaks_Val_Count.Text = MSG_COUNT_KNOWN + peakCount.ToString();
			}
			else
			{
				lblPP_GetPeaks_Val_Count.Text = MSG_COUNT_UNKNOWN;
			}
		}

		void btnPP_GetAnalysisTraceLength_Click(object sender, EventArgs e)
		{
			int analysisTraceLen = LB_API2_Declarations.PP_GetAnalysisTraceLength(currAddr);
			// The call returns the length itself, so any value below 1 is treated as failure; for
			// example, 500 shows "500 : Success".
			if (analysisTraceLen < 1)
			{
				lblPP_GetAnalysisTraceLength.Text = MSG_FAILED;
				return;
			}
			lblPP_GetAnalysisTraceLength.Text = analysisTraceLen.ToString() + " : Success";
		}

		void btnPP_SetMarkerMode_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			// The mode is cast from the combo position, so the items must follow MARKER_MODE's
			// numeric order. btnPP_GetMarkerMode_Click relies on the same mapping in reverse.
			LB_API2_Declarations.MARKER_MODE mode = (LB_API2_Declarations.MARKER_MODE)cboPP_SetMarkerMode.SelectedIndex;
			if (LB_API2_Declarations.PP_SetMarkerMode(connectionNumber, index, mode) >= 1)
				lblPP_SetMarkerMode.Text = MSG_SUCCESS;
			else
				lblPP_SetMarkerMode.Text = MSG_FAILED;
		}

		void udMkrIdx_ValueChanged(object sender, EventArgs e)
		{
			// Every marker handler in this file copies currMarkerIdx into its index argument.
			currMarkerIdx = (int)udMkrIdx.Value;
		}

		void btnPP_GetMarkerMode_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			// If the get call fails, mode keeps MKR_OFF, but the failure branch below is taken in
			// that case anyway.
			LB_API2_Declarations.MARKER_MODE mode = LB_API2_Declarations.MARKER_MODE.MKR_OFF;
			if (LB_API2_Declarations.PP_GetMarkerMode(connectionNumber, index, ref mode) >= 1)
				lblPP_GetMarkerMode.Text = cboPP_SetMarkerMode.Items[(int)mode].ToString();
			else
				lblPP_GetMarkerMode.Text = MSG_FAILED;
		}

		/// <summary>
		/// Moves the marker to a peak, then reads the marker's amplitude and time. A positive
		/// return from the move is taken both as success and as the trace index shown. Any step
		/// returning 0 or less shows the failure text and skips the later steps.
		/// </summary>
		void btnPP_MarkerToPk_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerToPk(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx = currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						// The label gets a one-line summary and the tooltip a multi-line one. The
						// amplitude format gives one to three decimals, so -12.34567 shows as
						// "-12.346 dBm" and 5 as "5.0 dBm".
						lblPP_MarkerToPk.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerToPk, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerToPk.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerToPk.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerToPk.Text = MSG_FAILED;
		}

		/// <summary>
		/// Same three-step flow as btnPP_MarkerToPk_Click, starting with PP_MarkerToLowestPk, whose
		/// positive return is shown as the index.
		/// </summary>
		void btnPP_MarkerToLowestPk_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerToLowestPk(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx = currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						lblPP_MarkerToLowestPk.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerToLowestPk, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerToLowestPk.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerToLowestPk.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerToLowestPk.Text = MSG_FAILED;
		}

		/// <summary>
		/// Same flow, starting with PP_MarkerPkLower. The reads that follow use the marker's new
		/// position.
		/// </summary>
		void btnPP_MarkerPkLower_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerPkLower(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx = currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						lblPP_MarkerPkLower.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerPkLower, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerPkLower.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerPkLower.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerPkLower.Text = MSG_FAILED;
		}

		/// <summary>
		/// Same flow, starting with PP_MarkerPkHigher, with results in lblPP_MarkerPkHigher and its
		/// tooltip.
		/// </summary>
		void btnPP_MarkerPkHigher_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerPkHigher(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx = currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						lblPP_MarkerPkHigher.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerPkHigher, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerPkHigher.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerPkHigher.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerPkHigher.Text = MSG_FAILED;
		}

		/// <summary>
		/// Same flow, starting with PP_MarkerToFirstPk. A return of 0 or less stops before any
		/// reads.
		/// </summary>
		void btnPP_MarkerToFirstPk_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerToFirstPk(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx = currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						lblPP_MarkerToFirstPk.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerToFirstPk, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerToFirstPk.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerToFirstPk.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerToFirstPk.Text = MSG_FAILED;
		}

		/// <summary>
		/// Same flow, starting with PP_MarkerToLastPk, with results in lblPP_MarkerToLastPk.
		/// </summary>
		void btnPP_MarkerToLastPk_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerToLastPk(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx = currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						lblPP_MarkerToLastPk.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerToLastPk, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerToLastPk.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerToLastPk.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerToLastPk.Text = MSG_FAILED;
		}

		/// <summary>
		/// Same flow, starting with PP_MarkerPrevPk. It moves from the marker's current peak, so
		/// results depend on earlier marker moves.
		/// </summary>
		void btnPP_MarkerPrevPk_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerPrevPk(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx = currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						lblPP_MarkerPrevPk.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerPrevPk, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerPrevPk.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerPrevPk.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerPrevPk.Text = MSG_FAILED;
		}

		/// <summary>
		/// Same flow, starting with PP_MarkerNextPk, which also depends on the marker's current
		/// position.
		/// </summary>
		void btnPP_MarkerNextPk_Click(object sender, EventArgs e)
		{
			Int64 idx = 0;
			double amp = 0.0;
			double time = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int currentReportedValue = LB_API2_Declarations.PP_MarkerNextPk(connectionNumber, index);
			if (currentReportedValue > 0)
			{
				idx =  currentReportedValue;
				currentReportedValue = LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
				if (currentReportedValue > 0)
				{
					currentReportedValue = LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref time);
					if (currentReportedValue > 0)
					{
						lblPP_MarkerNextPk.Text = "Idx = " + idx.ToString() + "  " + amp.ToString("##0.0## dBm") + "  " + time.ToString("##0.0##E+00");
						tt.SetToolTip(lblPP_MarkerNextPk, "Idx = " + idx.ToString() + "\nAmp = " + amp.ToString("##0.0## dBm") + " \nTime = " + time.ToString("##0.0##E+00 sec"));
					}
					else
						lblPP_MarkerNextPk.Text = MSG_FAILED;
				}
				else
					lblPP_MarkerNextPk.Text = MSG_FAILED;
			}
			else
				lblPP_MarkerNextPk.Text = MSG_FAILED;
		}

		void btnGetMarkerAmp_Click(object sender, EventArgs e)
		{
			double amp = 0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			// The return value is not examined, so if the call fails, amp keeps its 0 and the
			// label reads "0.0 dBm".
			LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp);
			lblGetMarkerAmp.Text = amp.ToString("##0.0## dBm");
			tt.SetToolTip(lblGetMarkerAmp, "Amp = " + amp.ToString("##0.0## dBm"));
		}

		void btnGetMarkerDeltaAmp_Click(object sender, EventArgs e)
		{
			double deltaAmp = 0; int connectionNumber = currAddr;
			int index = currMarkerIdx;
			// As with the amplitude read, a failed call leaves deltaAmp at 0. The tooltip uses the
			// "Amp =" prefix for the delta value too.
			LB_API2_Declarations.PP_GetMarkerDeltaAmp(connectionNumber, index, ref deltaAmp);
			lblGetMarkerDeltaAmp.Text = deltaAmp.ToString("##0.0## dBm");
			tt.SetToolTip(lblGetMarkerDeltaAmp, "Amp = " + deltaAmp.ToString("##0.0## dBm"));
		}

		void btnSetGetMarkerPosition_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int setTo = (int)udSetGetMarkerPosition.Value;
			int posGet = 0;
			// A round trip: the position is set, read back and compared. A mismatch gets its own
			// text, distinct from a failed call.
			if (LB_API2_Declarations.PP_SetMarkerPosition(connectionNumber, index, setTo) > 0)
			{
				if(LB_API2_Declarations.PP_GetMarkerPosition(connectionNumber, index, ref posGet) > 0)
				{
					if (posGet != setTo) //Failed Test
						lblSetGetMarkerPosition.Text = "Failed: Set != Get";
					else //Success Test
						lblSetGetMarkerPosition.Text = MSG_SUCCESS; 
				}
				else
					lblSetGetMarkerPosition.Text = MSG_FAILED;
			}
			else
				lblSetGetMarkerPosition.Text = MSG_FAILED;
		}

        /// <summary>
        /// If end-user wants to set to a LARGER value than previously seen (explained below) then
        /// they must reset the rf analyzer, grab a new trace and then call this function to set the 
        /// marker at a new sweep time. Information conveyed to us was that anything below the previous
        /// sweep delay + sweep time is OK but anything above resulted in an exception. This phenomena
        /// is probably does to the sweeper using different Fsteps with different sweep times.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
		void btnSetGetMarkerTime_Click(object sender, EventArgs e)
		{
			double amp = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;

            //First let SetGetMarkerPositionTime get the x value (time), then we gather up the amplitude with getting the argument
            //and then we cjeck the functionality between getting the position and set position.
			double setTo = (double)udSetGetMarkerTime.Value;
			// The time is set first. The read-back must succeed, but its value is not compared,
			// and the label shows the requested setTo rather than timeGet.
			if (LB_API2_Declarations.PP_SetMarkerPositionTime(connectionNumber, index, setTo) > 0)
			{
				double timeGet = 0;
				if (LB_API2_Declarations.PP_GetMarkerPositionTime(connectionNumber, index, ref timeGet) <= 0)
				{
					lblSetGetMarkerTime.Text = MSG_FAILED;
					return;
				}

				// After the time is set, the amplitude and then the trace index of the marker are
				// read, and both must succeed for the result to be shown.
				if (LB_API2_Declarations.PP_GetMarkerAmp(connectionNumber, index, ref amp) > 0)
				{
					int posGet = 0;
                    //PP_GetMarkerPositionTime is dependent on the sweep delay and the start frequency so make sure 
                    //you set the start frequency, sweep delay and et all before using this method - failure to do so 
                    //will result in not being able to set the marker's position every time.
					if (LB_API2_Declarations.PP_GetMarkerPosition(connectionNumber, index, ref posGet) > 0)
					{
						lblSetGetMarkerTime.Text = posGet.ToString() + "  " + amp.ToString("##0.0##") + "  " + setTo.ToString("##0.0##E+00");
						tt.SetToolTip(lblSetGetMarkerTime, posGet.ToString() + "\nAmp = " + amp.ToString("##0.0##") + "\nTime =  " + setTo.ToString("##0.0##E+00"));
					}
					else
					{
						lblSetGetMarkerTime.Text = MSG_FAILED;
					}
				}
				else
				{
					lblSetGetMarkerTime.Text = MSG_FAILED;
				}
			}
			else
			{
				lblSetGetMarkerTime.Text = MSG_FAILED;
			}
		}

		void btnSetGetDeltaMarkerTime_Click(object sender, EventArgs e)
		{
            //This function is used if you want to see if markers m[0] and m[1] are set properly.
            //Either move the trace to analysis (uni-marker marks the analysis sweep) or capture a new sweep 
            //before this is called first.
			double amp = 0.0;
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			LB_API2_Declarations.MARKER_MODE currMarkerMode = LB_API2_Declarations.MARKER_MODE.MKR_OFF;

            // The marker mode is checked first, and the handler returns with a message box unless
            // it can be read and equals DELTA_MKR.
            if (LB_API2_Declarations.PP_GetMarkerMode(connectionNumber, index, ref currMarkerMode) <= 0)
            {
                MessageBox.Show("Error in getting the marker mode, check address and marker...\n...did you forget to initialize the sensor?\n...take a sweep?\n...move the trace to analysis?");
                return;
            }
            if (currMarkerMode != LB_API2_Declarations.MARKER_MODE.DELTA_MKR)
            {
                MessageBox.Show("Marker " + index.ToString() + " mode must be: " + LB_API2_Declarations.MARKER_MODE.DELTA_MKR.ToString() +
                    "\nMarker " + index.ToString() + " mode is: " + currMarkerMode.ToString());
                return;
            }

            //First let SetGetMarkerPositionTime get the x value (time), then we gather up the amplitude with getting the argument
            //and then we check the functionality between getting the position and set position.
			double setTo = (double)udSetGetDeltaMarkerTime.Value;
			// The delta time is set and read back; as in btnSetGetMarkerTime_Click, the label
			// shows setTo, not deltaTimeGet.
			if (LB_API2_Declarations.PP_SetMarkerDeltaTime(connectionNumber, index, setTo) > 0)
			{
				double deltaTimeGet = 0;
				if (LB_API2_Declarations.PP_GetMarkerDeltaTime(connectionNumber, index, ref deltaTimeGet) <= 0)
				{
					lblSetGetDeltaMarkerTime.Text = MSG_FAILED;
					return;
				}

                //After we know that we have a proper delta marker (we can set and retrieve the proper delta marker time)
                //we will then have the correct index, amp and time values.
				if (LB_API2_Declarations.PP_GetMarkerDeltaAmp(connectionNumber, index, ref amp) > 0)
				{
					int posGet = 0;
					// The index shown is the marker's absolute position from PP_GetMarkerPosition,
					// while the amplitude is the delta value.
					if (LB_API2_Declarations.PP_GetMarkerPosition(connectionNumber, index, ref posGet) > 0)
					{
						lblSetGetDeltaMarkerTime.Text = posGet.ToString() + "  " + amp.ToString("##0.0##") + "  " + setTo.ToString("##0.0##E+00");
						tt.SetToolTip(lblSetGetDeltaMarkerTime, "Idx = " + posGet.ToString() + "\nAmp = " + amp.ToString("##0.0##") + "\nTime = " + setTo.ToString("##0.0##E+00"));
					}
					else
					{
						lblSetGetDeltaMarkerTime.Text = MSG_FAILED;
					}
				}
				else
				{
					lblSetGetDeltaMarkerTime.Text = MSG_FAILED;
				}
			}
			else
			{
				lblSetGetDeltaMarkerTime.Text = MSG_FAILED;
			}
		}

		void btnPP_MarkerPosIsValid_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			int index = currMarkerIdx;
			int status = 0;
			// status starts at 0 and the return value is not examined, so a failed call is shown
			// as "Pos = Invalid".
			LB_API2_Declarations.PP_MarkerPosIsValid(connectionNumber, index, ref status);
			if (status == 0)
			{
				lblPP_MarkerPosIsValid.Text = "Pos = Invalid";
			}
			else
			{
				lblPP_MarkerPosIsValid.Text = "Pos = Valid";
			}
		}

		void btnDraw_Click(object sender, EventArgs e)
		{
			try
			{
				// Draws straight onto the PictureBox surface through CreateGraphics, so the plot
				// is not kept and disappears when the control repaints. Any exception, such as
				// trAry being null or empty, is caught and reported as a missing trace.
				Graphics g = pbTrace.CreateGraphics();
				Pen p = new Pen(Color.Black);
				Pen dashPen = new Pen(Color.Gray);
				//Blank out the PictureBox
				g.Clear(this.pbTrace.BackColor);

				// The two transforms map a trace point (x, v) to pixel (x * Width / length, (20 -
				// v) * Height / 100), so 20 dBm sits at the top and -80 dBm at the bottom. For
				// example, with Height 200, v = -30 lands at pixel row 100.
				g.TranslateTransform(0, -20f, MatrixOrder.Append);
				g.ScaleTransform((float)pbTrace.Width / trAry.GetLength(0), pbTrace.Height / -100f, MatrixOrder.Append);

				// Each trace sample becomes a point whose X is its index and whose Y is its value
				// in dBm, in the transformed coordinates.
				PointF[] pntAry = new PointF[(trAry.GetLength(0))];
				for (int x = 0; x < trAry.GetLength(0); x++)
				{
					pntAry[x].X = x;
					pntAry[x].Y = (float)trAry[x];
				}
				g.DrawLines(p, pntAry);

				//Setup the pen for drawing our grid
				p.DashStyle = DashStyle.Dot;
				int y = 0;
				dashPen.Width = -1.0f;
				// The dash lengths scale with the trace length, so the dots keep a similar look
				// after the horizontal scaling.
				dashPen.DashPattern = new float[] { (trAry.Length / 200f), (trAry.Length / 200f) };
				//Draw horizontals
				for (int i = 1; i < 10; i++)
				{
					// i from 1 to 9 gives grid lines at 10, 0, -10, and so on down to -70 dBm, ten
					// dB apart inside the 20 to -80 range.
					y = (int)(20f - (i * 10));
					g.DrawLine(dashPen, 0, y, trAry.GetLength(0), y);
				}

				dashPen.DashPattern = new float[] { 1, 1 };
				// The vertical lines split the trace into ten equal parts; for example, a
				// 1000-point trace gets lines at indexes 100 through 900.
				float xInc = trAry.GetLength(0) / 10.0f;
				for (int x = 1; x < 10; x++)
				{
					g.DrawLine(dashPen, (xInc * x), 20f, (xInc * x), -80f);
				}
				p.Dispose();
				dashPen.Dispose();
				g.Dispose();
			}
			catch (Exception)
			{
				MessageBox.Show("Error occurred while drawing trace...did you take a trace?");
			}
		}

		void btnPP_GetTraceAvgPower_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			double pwr = 0.0;
			// These trace statistics treat any non-zero return as success, a looser test than the
			// < 1 checks used by the setters.
			if (LB_API2_Declarations.PP_GetTraceAvgPower(connectionNumber, ref pwr) != 0)
			{
				lblPP_GetTraceAvgPower.Text = String.Format("{0:F3} dBm", pwr);
			}
			else
			{
				lblPP_GetTraceAvgPower.Text = MSG_FAILED;
			}
		}

		void btnPP_GetTracePulsePower_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			double pwr = 0.0;
			if (LB_API2_Declarations.PP_GetTracePulsePower(connectionNumber, ref pwr) != 0)
			{
				lblPP_GetTracePulsePower.Text = String.Format("{0:F3} dBm", pwr);
			}
			else
			{
				lblPP_GetTracePulsePower.Text = MSG_FAILED;
			}
		}

		void btnPP_GetTraceCrestFactor_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			double crest = 0.0;
			// The crest factor is shown in dB rather than dBm because it is a ratio, formatted to
			// three decimals.
			if (LB_API2_Declarations.PP_GetTraceCrestFactor(connectionNumber, ref crest) != 0)
			{
				lblPP_GetTraceCrestFactor.Text = String.Format("{0:F3} dB", crest);
			}
			else
			{
				lblPP_GetTraceCrestFactor.Text = MSG_FAILED;
			}
		}

		void btnPP_GetTracePkPwr_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			double pwr = 0.0;
			if (LB_API2_Declarations.PP_GetTracePkPwr(connectionNumber, ref pwr) != 0)
			{
				lblPP_GetTracePkPwr.Text = String.Format("{0:F3} dBm", pwr);
			}
			else
			{
				lblPP_GetTracePkPwr.Text = MSG_FAILED;
			}
		}

		void btnPP_GetTraceDC_Click(object sender, EventArgs e)
		{
			int connectionNumber = currAddr;
			double dc = 0.0;
			// The duty cycle comes back as a fraction and is shown as a percentage, so 0.25
			// displays as "25.000 %".
			if (LB_API2_Declarations.PP_GetTraceDC(connectionNumber, ref dc) != 0)
			{
				lblPP_GetTraceDC.Text = String.Format("{0:F3} %", dc * 100);
			}
			else
			{
				lblPP_GetTraceDC.Text = MSG_FAILED;
			}
		}
	}
}
