using System;
using System.Diagnostics;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

/// <summary>
/// Drives a logger form (008's or 005's) against the simulated sensor as a user would: sets its controls,
/// clicks its buttons, lets its messages run while the measurement goes on and answers its message boxes.
/// </summary>
public sealed class FormRun : IDisposable
{
    public readonly string dir = Path.Combine(Path.GetTempPath(), "LoggerTests_" + Guid.NewGuid().ToString("N"));
    public readonly Form form;
    public string boxes = "";                     // text of each message box shown, answered with its close box
    private readonly System.Windows.Forms.Timer answer = new System.Windows.Forms.Timer { Interval = 20 };

    /// <param name="sensor">the simulated sensor's line in the sensors file (SENSOR_SIM_FILE)</param>
    public FormRun(Func<Form> create, string sensor)
    {
        Directory.CreateDirectory(dir);
        Environment.SetEnvironmentVariable("SENSOR_SIM_DIR", dir);
        Environment.SetEnvironmentVariable("SENSOR_SIM_FILE", Path.Combine(dir, "sensors.txt"));
        Sensor(sensor);
        answer.Tick += (s, e) =>
        {
            foreach (Form f in Application.OpenForms)
                if (f != form)
                {
                    boxes += f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance)?.GetValue(f) + "\n";
                    f.Close();
                    break;
                }
        };
        answer.Start();
        form = create();
        // no start-up question: the sensor is initialized with the form's button
        ((System.Windows.Forms.Timer)form.GetType().GetField("tmrStartup", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form)).Enabled = false;
        form.Show();
        Get<TextBox>("txtPath").Text = dir;
        Get<TextBox>("txtFile").Text = "Data";
        Get<CheckBox>("chkViewData").Checked = false;
        Click("btnLB_InitializeSensor_Addr");
    }

    public void Sensor(string line) => File.WriteAllText(Path.Combine(dir, "sensors.txt"), line + "\n");
    public T Get<T>(string name) where T : Control => (T)form.Controls.Find(name, true)[0];
    public void Check(string name) => Get<RadioButton>(name).Checked = true;
    public void Click(string name) => Get<Button>(name).PerformClick();
    public string Status => Get<StatusStrip>("statusStrip").Items["tsslStatus"].Text;

    /// <summary>
    /// Lets the form run until the measurement has ended (Start enabled again) or msec have passed
    /// </summary>
    public bool Wait(int msec)
    {
        Stopwatch sw = Stopwatch.StartNew();
        do
        {
            Application.DoEvents();
            Thread.Sleep(5);
        } while (!Get<Button>("cmdStart").Enabled && sw.ElapsedMilliseconds < msec);
        return Get<Button>("cmdStart").Enabled;
    }

    /// <summary>
    /// The log file's lines, each split at the delimiter, from the path the form builds
    /// </summary>
    public string[][] Lines(char delim)
    {
        string name = dir + "\\" + Get<TextBox>("txtModifiedFile").Text;
        return File.Exists(name) ? Array.ConvertAll(File.ReadAllLines(name), l => l.Split(delim)) : null;
    }

    public void Dispose()
    {
        answer.Dispose();
        form.Dispose();
        Directory.Delete(dir, true);
    }
}
