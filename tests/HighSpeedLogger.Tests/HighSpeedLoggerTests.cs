/*
 * Drives the high-speed logger form through FormRun against a simulated sensor described by one
 * spec line, and checks the tab-separated log lines from a CW run and a pulse run. A third case
 * calls the startup timer's handler directly with no sensor listed. Each test disposes its
 * FormRun, which removes its temp folder.
 */
using System;
using System.Globalization;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

public class HighSpeedLoggerTests
{
    /// <summary>
    /// Invariant culture makes the decimal point in log fields parse the same on any machine
    /// locale.
    /// </summary>
    private static double D(string s) => double.Parse(s, CultureInfo.InvariantCulture);
    /// <summary>
    /// noise=0 makes every reading equal the configured power, so two-decimal equality checks hold.
    /// </summary>
    private static FormRun Open(string signal) => new FormRun(() => new High_Speed_Logger.Logger(), "sn=100101 addr=1 noise=0 " + signal);

    [Fact]
    public void CwRunStoppedAfterPointsWritesOneLinePerPoint()
    {
        using (FormRun r = Open("power=-25"))
        {
            r.Check("rbStopOnPoints");
            r.Get<NumericUpDown>("udPoints").Value = 12;
            r.Click("cmdStart");
            Assert.True(r.Wait(5000));
            string[][] lines = r.Lines('\t');
            Assert.Equal(12, lines.Length);
            // Column 1 holds the measured power.
            Assert.All(lines, l => Assert.Equal(-25, D(l[1]), 2));
        }
    }

    [Fact]
    public void PulseRunStoppedAfterTimeWritesPulseLines()
    {
        using (FormRun r = Open("power=3 period=100 width=25"))
        {
            r.Check("rbPulse");
            r.Check("rbStopOnTime");
            r.Get<NumericUpDown>("udTime_mSec").Value = 200;
            r.Click("cmdStart");
            Assert.True(r.Wait(5000));
            string[][] lines = r.Lines('\t');
            Assert.Contains(lines.Length + " points written", r.Status);
            // The first column of the last line must fall within the last 50 of the 200 set as the
            // stop time.
            Assert.InRange(D(lines[lines.Length - 1][0]), 150, 200);
            Assert.All(lines, l =>
            {
                Assert.Equal(3, D(l[2]), 2);       // pulse
                // Width 25 over period 100 gives a 25% duty cycle.
                Assert.Equal(25, D(l[4]), 2);      // duty cycle %
            });
        }
    }

    [Fact]
    public void StartupWithNoSensorConnectedAsksNothing()
    {
        // With an empty spec the sensors file holds only a newline, so no sensor is found.
        using (FormRun r = new FormRun(() => new High_Speed_Logger.Logger(), ""))
        {
            // FormRun disables the startup timer, so its handler is invoked by reflection with a
            // null sender.
            typeof(High_Speed_Logger.Logger).GetMethod("tmrStartup_Tick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(r.form, new object[] { null, EventArgs.Empty });
            Assert.Equal("No sensor connected", r.Get<ListBox>("lstLB_SensorList").SelectedItem);
        }
    }
}
