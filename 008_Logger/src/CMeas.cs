using System;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Threading;

namespace Logger
{
    /// <summary>
    /// Measurement engine. The form's Start button runs Measure on its own thread with a MeasDef;
    /// the Stop button sets haltMeas.
    /// </summary>
    public class CMeas
    {
        private const int POLL_MSEC = 10;       // time between checks while waiting to start

        /// <summary>
        /// Set by the Stop button: ends a wait for the start condition, or the measurement itself
        /// </summary>
        public static volatile bool haltMeas = false;

        // ==========================================================================
        /// <summary>
        /// Sets up the sensor, waits for the start condition and the delay, then measures points
        /// until the stop condition, writing one delimited line per point to the file
        /// </summary>
        /// <param name="def">the MeasDef built by the form</param>
        public static void Measure(object def)
        {
            MeasDef md = (MeasDef)def;
            Action<object> showMsg = (Action<object>)md.showMsg;
            int addr = (int)md.addr;
            LB_API2_Declarations.PWR_UNITS units = (md.unitsOfMeas == UOM.V) ? LB_API2_Declarations.PWR_UNITS.V :
                (md.unitsOfMeas == UOM.W) ? LB_API2_Declarations.PWR_UNITS.W : LB_API2_Declarations.PWR_UNITS.DBM;
            try
            {
                // the sensor takes Hz; the threshold is in dBm, so units are set once the start is seen
                LB_API2_Declarations.LB_SetFrequency(addr, md.freqGHz * 1e9);
                LB_API2_Declarations.LB_SetAverages(addr, (int)md.averages);
                LB_API2_Declarations.LB_SetExtendedAveraging(addr, (int)md.extendedAverages);
                LB_API2_Declarations.LB_SetExtendedAveragingEnabled(addr, (md.extendedAveragingEnabled == 1) ?
                    LB_API2_Declarations.FEATURE_STATE.ST_ON : LB_API2_Declarations.FEATURE_STATE.ST_OFF);
                LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, LB_API2_Declarations.PWR_UNITS.DBM);

                // wait for the start condition
                double val = 0;
                bool started = true;
                switch (md.startOfMeas)
                {
                    case START_OF_MEAS.START_ON_POWER_EXCEEDED_THRESHOLD:
                        showMsg("Status: waiting for power above " + md.startThreshold + " dBm");
                        started = WaitUntil(() => (LB_API2_Declarations.LB_MeasureCW(addr, ref val) > 0) && (val > md.startThreshold));
                        break;
                    case START_OF_MEAS.START_ON_TTL_TRIGGER:
                        // the next measurement waits for the trigger, and fails once the time-out passes
                        showMsg("Status: waiting for TTL trigger");
                        LB_API2_Declarations.LB_SetTTLTriggerInTimeOut(addr, (int)md.triggerTimeOut_msec);
                        LB_API2_Declarations.LB_SetTTLTriggerInEnabled(addr, LB_API2_Declarations.FEATURE_STATE.ST_ON);
                        started = LB_API2_Declarations.LB_MeasureCW(addr, ref val) > 0;
                        LB_API2_Declarations.LB_SetTTLTriggerInEnabled(addr, LB_API2_Declarations.FEATURE_STATE.ST_OFF);
                        if (!started)
                            showMsg("Status: no TTL trigger within " + md.triggerTimeOut_msec + " msec");
                        break;
                    case START_OF_MEAS.START_ON_TIME_OF_DAY:
                        showMsg("Status: waiting until " + md.startTime);
                        started = WaitUntil(() => DateTime.Now.TimeOfDay >= md.startTime);
                        break;
                }
                if (started && md.delayEnabled)
                {
                    showMsg("Status: delaying start " + md.delay_msec + " msec");
                    DateTime startAt = DateTime.Now.AddMilliseconds(md.delay_msec);
                    started = WaitUntil(() => DateTime.Now >= startAt);
                }
                if (!started)
                {
                    if (haltMeas)
                        showMsg("Status: stopped before the start");
                    return;
                }

                // a stop time at or before now is taken to fall on the next day, as FileSizeWarning does
                DateTime stopAt = DateTime.Today + md.stopTime;
                if (stopAt <= DateTime.Now)
                    stopAt = stopAt.AddDays(1);
                LB_API2_Declarations.LB_SetMeasurementPowerUnits(addr, units);
                string delim = md.useCommaDelimiter ? "," : "\t";
                long points = 0;
                int ret = 1;
                showMsg("Status: measuring");
                using (StreamWriter file = new StreamWriter(md.pathAndFileName))
                {
                    Stopwatch tmr = Stopwatch.StartNew();
                    while (!haltMeas && !((md.endOfMeas == END_OF_MEAS.STOP_ON_TIME) && (tmr.ElapsedMilliseconds >= md.measurementTime_msec))
                           && !((md.endOfMeas == END_OF_MEAS.STOP_ON_POINTS) && (points >= md.numberOfPoints))
                           && !((md.endOfMeas == END_OF_MEAS.STOP_ON_TIME_OF_DAY) && (DateTime.Now >= stopAt)))
                    {
                        double pulse = 0, peak = 0, avg = 0, dc = 0;
                        double msec = tmr.Elapsed.TotalMilliseconds;
                        ret = (md.typeMeas == TYPE_MEAS.CW) ? LB_API2_Declarations.LB_MeasureCW(addr, ref avg) :
                            LB_API2_Declarations.LB_MeasurePulse(addr, ref pulse, ref peak, ref avg, ref dc);
                        if (ret <= 0)
                            break;

                        // each line: msec since the start, then CW, or peak, pulse, average,
                        // duty cycle (%) and crest factor (dB)
                        double crest = (units == LB_API2_Declarations.PWR_UNITS.DBM) ? peak - avg :
                            ((units == LB_API2_Declarations.PWR_UNITS.V) ? 20 : 10) * Math.Log10(peak / avg);
                        file.WriteLine((md.typeMeas == TYPE_MEAS.CW) ?
                            string.Format(CultureInfo.InvariantCulture, "{0:0.0}{1}{2}", msec, delim, avg) :
                            string.Format(CultureInfo.InvariantCulture, "{0:0.0}{1}{2}{1}{3}{1}{4}{1}{5}{1}{6}", msec, delim, peak, pulse, avg, dc * 100, crest));
                        points++;
                        if (md.measurmentSpacing == MEAS_SPACING.DELAY_BETWEEN_POINTS)
                            Thread.Sleep((int)md.pt2PtDelay_msec);
                    }
                }
                showMsg("Status: " + points + " points written to " + md.pathAndFileName + ((ret <= 0) ? ", then a measurement failed" : ""));
            }
            catch (Exception ex)
            {
                showMsg("Status: " + ex.Message);
            }
            finally
            {
                // re-enables Start and Close on the form
                ((Action)md.del)();
            }
        }

        // ==========================================================================
        /// <summary>
        /// Waits until the condition holds
        /// </summary>
        /// <returns>false if Stop was clicked first</returns>
        private static bool WaitUntil(Func<bool> condition)
        {
            while (!condition())
            {
                if (haltMeas)
                    return false;
                Thread.Sleep(POLL_MSEC);
            }
            return true;
        }
    }
}
