/*
 * Tests the tray program's static menu items and its Sensor Manager form against a sensors file
 * listing two simulated sensors. The static constructor creates a shared temp folder, writes that
 * file, sets the environment variables and calls the private static setup method once, so the menu
 * items exist before any test runs. InSensorManager clicks the menu item and relies on the click
 * not returning until the dialog closes. Meanwhile two timers tick: one runs the test body on the
 * dialog and closes it, the other closes message boxes and gathers their text.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace SUA.Tests
{
    /// <summary>
    /// The tray program's menu and its Sensor Manager, against the simulated sensor.
    /// </summary>
    public class SUATests
    {
        /// <summary>
        /// The type is looked up by name so reflection can reach its private static members.
        /// </summary>
        private static readonly Type sua = typeof(frmManageSensor).Assembly.GetType("SUA.SUA");
        private static readonly string dir = Path.Combine(Path.GetTempPath(), "SUA.Tests." + Guid.NewGuid().ToString("N"));
        private static readonly string sensorsFile = Path.Combine(dir, "sensors.txt");

        static SUATests()
        {
            Directory.CreateDirectory(dir);
            File.WriteAllText(sensorsFile, "sn=300301 model=LB480A addr=5\nsn=300302 model=LB559A addr=9\n");
            Environment.SetEnvironmentVariable("SENSOR_SIM_FILE", sensorsFile);
            // The autostart test expects the shortcut under this folder's "autostart" subfolder.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", dir);   // Mono's Startup folder stand-in
            sua.GetMethod("SetupGUIComponents", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, null);
        }

        private static T Get<T>(object o, string name)
        {
            // A Type means a static field, read with a null target.
            var t = o as Type ?? o.GetType();
            return (T)t.GetField(name, BindingFlags.NonPublic | BindingFlags.Static | BindingFlags.Instance).GetValue(o is Type ? null : o);
        }

        private static string[] Rows(Form f) => Get<ListBox>(f, "lstLB_SensorList").Items.Cast<string>().ToArray();

        /// <summary>
        /// Opens the Sensor Manager from the tray menu with fresh sensor state, runs act on it, then closes it.
        /// Message boxes are closed as they come; their texts are returned.
        /// </summary>
        private static string InSensorManager(Action<Form> act)
        {
            // Each call gets a new empty subfolder, so an address set in one test does not show up
            // in another's list.
            Environment.SetEnvironmentVariable("SENSOR_SIM_DIR", Directory.CreateDirectory(Path.Combine(dir, Guid.NewGuid().ToString("N"))).FullName);
            Exception error = null;
            string messages = "";
            var dialog = new Timer { Interval = 100 };
            var boxes = new Timer { Interval = 100 };
            dialog.Tick += (s, e) =>
            {
                var f = Application.OpenForms.OfType<frmManageSensor>().FirstOrDefault();
                if (f == null) return;
                dialog.Stop();
                // An exception thrown in a timer handler would escape into the message loop, not
                // the test, so it is kept and rethrown after the click returns.
                try { act(f); } catch (Exception x) { error = x; }
                f.Close();
            };
            boxes.Tick += (s, e) =>
            {
                foreach (var f in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                {
                    messages += Get<string>(f, "msgbox_text");
                    f.Close();
                }
            };
            dialog.Start();
            boxes.Start();
            Get<ToolStripMenuItem>(sua, "tsmiSensorManager").PerformClick();
            dialog.Dispose();
            boxes.Dispose();
            if (error != null) throw error;
            return messages;
        }

        [Fact]
        public void SensorManagerListsTheSimulatedSensors()
        {
            InSensorManager(f =>
            {
                // Rows show index, address and serial in fixed-width columns; the label showing 5
                // means the first sensor is selected on opening.
                Assert.Equal(new[] { "  1     5   300301", "  2     9   300302" }, Rows(f));
                Assert.Equal("5", Get<Label>(f, "lblFromAddress").Text);
                // all sensors unplugged: the refresh leaves no sensor selected
                Environment.SetEnvironmentVariable("SENSOR_SIM_FILE", Path.Combine(dir, "none.txt"));
                try { Get<Button>(f, "btnRefreshList").PerformClick(); }
                finally { Environment.SetEnvironmentVariable("SENSOR_SIM_FILE", sensorsFile); }
                Assert.Equal(-1, Get<ListBox>(f, "lstLB_SensorList").SelectedIndex);
                Assert.Equal("", Get<Label>(f, "lblFromAddress").Text);
            });
        }

        [Fact]
        public void SetAddrChangesTheSelectedSensorsAddress()
        {
            InSensorManager(f =>
            {
                Get<ListBox>(f, "lstLB_SensorList").SelectedIndex = 1;
                Get<NumericUpDown>(f, "udNewAddress").Value = 17;
                Get<Button>(f, "btnChangeAddr").PerformClick();
                // Only the selected second row changes; the refresh then shows the address coming
                // back from the simulator.
                Assert.Equal(new[] { "  1     5   300301", "  2    17   300302" }, Rows(f));
                Get<Button>(f, "btnRefreshList").PerformClick();
                Assert.Equal("  2    17   300302", Rows(f)[1]);
            });
        }

        [Fact]
        public void SetAddrRefusesATakenAddress()
        {
            string messages = InSensorManager(f =>
            {
                // The first sensor stays selected, and 9 already belongs to the second, so the
                // change is refused and the list is unchanged.
                Get<NumericUpDown>(f, "udNewAddress").Value = 9;
                Get<Button>(f, "btnChangeAddr").PerformClick();
                Assert.Equal(new[] { "  1     5   300301", "  2     9   300302" }, Rows(f));
            });
            // Box texts are joined with no separator, so this exact match means one box was shown.
            Assert.Equal("Error in trying the change the address", messages);
        }

        [Fact]
        public void AutoStartCreatesAndRemovesTheStartupShortcut()
        {
            string lnk = Path.Combine(dir, "autostart", "DallaRen_SUA.lnk");
            // The click may write this icon beside the test host; it is deleted at the end only if
            // it was not there before.
            string icon = Path.Combine(Application.StartupPath, "dallaren_48x48.ico");   // beside the test host
            bool iconWasThere = File.Exists(icon);
            var autoStart = Get<ToolStripMenuItem>(sua, "tsmiAutoStart");
            autoStart.PerformClick();
            // The shortcut is read back as key=value text lines.
            var lines = File.ReadAllLines(lnk);
            Assert.Contains("TargetPath=" + Application.ExecutablePath, lines);
            Assert.Contains("Arguments=auto", lines);
            // A second click turns autostart off and removes the shortcut.
            autoStart.PerformClick();
            Assert.False(File.Exists(lnk));
            if (!iconWasThere) File.Delete(icon);
        }
    }
}
