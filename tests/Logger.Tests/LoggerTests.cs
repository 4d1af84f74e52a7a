/*
 * Runs the Logger form through FormRun against a simulated sensor whose power is a dBm value. It
 * covers a CW run stopped on points, a comma-delimited pulse run stopped on time, a start that
 * waits for a threshold, and a start refused for a missing folder. The checks read back the log
 * file, the status strip text and the text of any message boxes shown.
 */
using System;
using System.Globalization;
using System.Windows.Forms;
using Xunit;

public class LoggerTests
{
    /// <summary>
    /// The spec ends with "power=" so a dBm number can be appended; noise=0 keeps readings exact.
    /// </summary>
    private const string SENSOR = "sn=100101 model=LB480A addr=1 noise=0 power=";
    private static double D(string s) => double.Parse(s, CultureInfo.InvariantCulture);
    private static FormRun Open(double dBm) => new FormRun(() => new Logger.Logger(), SENSOR + dBm);

    [Fact]
    public void CwRunStoppedAfterPointsWritesOneTabbedLinePerPoint()
    {
        using (FormRun r = Open(-20))
        {
            r.Check("rbStopOnPoints");
            r.Get<NumericUpDown>("udPoints").Value = 5;
            r.Click("cmdStart");
            Assert.True(r.Wait(5000));
            string[][] lines = r.Lines('\t');
            Assert.Equal(5, lines.Length);
            Assert.All(lines, l => Assert.Equal(-20, D(l[1]), 2));
            Assert.Contains("5 points written", r.Status);
        }
    }

    [Fact]
    public void PulseRunStoppedAfterTimeWritesPeakPulseAverageDutyCycleAndCrestFactor()
    {
        using (FormRun r = Open(0))
        {
            // The sensors file is rewritten after the form is open, adding pulse period and width;
            // the test relies on the run reading the new spec.
            r.Sensor(SENSOR + "0 period=100 width=10");
            r.Check("rbPulse");
            r.Check("rbComma");
            r.Check("rbStopOnTime");
            r.Get<NumericUpDown>("udTime_mSec").Value = 300;
            r.Click("cmdStart");
            Assert.True(r.Wait(5000));
            string[][] lines = r.Lines(',');
            Assert.Contains(lines.Length + " points written", r.Status);
            Assert.True(lines.Length > 1);
            Assert.InRange(D(lines[lines.Length - 1][0]), 250, 300);
            Assert.All(lines, l =>
            {
                Assert.Equal(0, D(l[2]), 2);       // pulse
                // A 10% duty cycle averages 10·log10(0.1) = -10 dB below the 0 dBm peak.
                Assert.Equal(-10, D(l[3]), 1);     // average: 10% duty cycle
                Assert.Equal(10, D(l[4]), 2);      // duty cycle %
                // Column 5 must equal column 1 minus the average, to six decimals.
                Assert.Equal(D(l[1]) - D(l[3]), D(l[5]), 6);
            });
        }
    }

    [Fact]
    public void ThresholdStartWaitsForTheInputLevelOrIsAbortedByStop()
    {
        using (FormRun r = Open(-50))
        {
            r.Check("rbStartWhenThresholdExceeded");
            r.Check("rbStopOnPoints");
            r.Get<NumericUpDown>("udPoints").Value = 3;
            r.Click("cmdStart");
            // At -50 dBm the input stays below the -40 threshold, so the run cannot end within 300
            // ms and Wait returns false.
            Assert.False(r.Wait(300));
            Assert.Contains("waiting for power above -40", r.Status);
            r.Click("cmdStop");
            Assert.True(r.Wait(2000));
            // Stopping before the trigger leaves no log file, so Lines returns null.
            Assert.Null(r.Lines('\t'));
            Assert.Contains("stopped before the start", r.Status);

            r.Click("cmdStart");
            Assert.False(r.Wait(300));
            // Raising the level to -30 crosses the threshold, letting the waiting run write its 3
            // points.
            r.Sensor(SENSOR + "-30");
            Assert.True(r.Wait(5000));
            Assert.All(r.Lines('\t'), l => Assert.Equal(-30, D(l[1]), 2));
            Assert.Equal(3, r.Lines('\t').Length);
        }
    }

    [Fact]
    public void StartIsRefusedForAFolderThatDoesNotExist()
    {
        using (FormRun r = Open(-20))
        {
            // This subfolder of the temp folder is never created.
            r.Get<TextBox>("txtPath").Text = r.dir + "/missing";
            r.Click("cmdStart");
            // Earlier box texts may precede it, so the comparison starts at "Error".
            Assert.Equal("Error...invalid path\n", r.boxes.Substring(r.boxes.IndexOf("Error")));
            Assert.True(r.Get<Button>("cmdStart").Enabled);
            Assert.False(r.Get<Button>("cmdStop").Enabled);
        }
    }
}
