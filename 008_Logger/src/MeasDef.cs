/*
 * Holds the settings for one logged measurement as a value type, so each assignment or by-value
 * pass gives an independent copy. The constructor gives every field a default and takes only the
 * output file name.
 */
#region Using Directives

using SystemDel = System;
using System.Windows.Forms;

using Logger;

#endregion
namespace Logger
{
	public struct MeasDef
	{
		public string pathAndFileName;
		public long idx;
		public long addr;
		public string serNo;
		public bool appendDateAndTimeStamp;
		public bool viewDataUponCompletion;
		public bool useCommaDelimiter;
		public TYPE_MEAS typeMeas;
		public UOM unitsOfMeas;
		public double freqGHz;
		public START_OF_MEAS startOfMeas;
		public double startThreshold;
		public bool delayEnabled;
		public long delay_msec;
		public END_OF_MEAS endOfMeas;
		public long measurementTime_msec;
		public long numberOfPoints;
		public MEAS_SPACING measurmentSpacing;
		public long pt2PtDelay_msec;
		public object del;
		public object showMsg;
		public long triggerTimeOut_msec;
        public System.TimeSpan startTime;
        public System.TimeSpan stopTime;
		public long averages;
        public long extendedAveragingEnabled;
        public long extendedAverages;

        /// <summary>
        /// Every field is assigned here. A field added to the struct needs a default in this list
        /// as well.
        /// </summary>
        public MeasDef(
			string fileName)
		{
			pathAndFileName = fileName;
			idx = 0;
			addr = 0;
			serNo = "";
			appendDateAndTimeStamp = true;
			viewDataUponCompletion = false;
			useCommaDelimiter = false;
			typeMeas = TYPE_MEAS.CW;
			unitsOfMeas = UOM.dBm;
			freqGHz = 1;
			// By default the run is started and ended by clicks rather than by a threshold or a
			// time.
			startOfMeas = START_OF_MEAS.startClicked;
			startThreshold = -50;
			delayEnabled = false;
			delay_msec = 1000;
			endOfMeas = END_OF_MEAS.stopClicked;
			measurementTime_msec = 1000;
			numberOfPoints = 1000;
			measurmentSpacing = MEAS_SPACING.asFastasPossible;
			pt2PtDelay_msec = 1;
			del = null;
			showMsg = null;
            triggerTimeOut_msec = 1000;
            // Each time reads the clock separately, so both hold the time of day at construction
            // and can differ slightly.
            startTime = System.DateTime.Now.TimeOfDay;
            stopTime = System.DateTime.Now.TimeOfDay;
			averages = 1;
            // Extended averaging starts switched off as the number 0, and both averaging counts
            // start at 1.
            extendedAveragingEnabled = 0;
            extendedAverages = 1;
		}
	}
}
