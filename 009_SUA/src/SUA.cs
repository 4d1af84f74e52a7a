using System;
using System.IO;
using System.Windows.Forms;
using System.Drawing;
using Microsoft.Win32;
using IWshRuntimeLibrary;
using Microsoft.VisualBasic;
using System.Diagnostics;
using System.Threading;

namespace SUA
{
    /// <summary>
    /// Tray host for the application. It allows a single instance through a named mutex, builds the
    /// tray menu, runs the driver and exit-check timers, and manages the startup shortcut.
    /// </summary>
    internal static class SUA
    {
        /// <summary>
        /// Name of the mutex for the sensor app
        /// </summary>
        private const string MUTEX_NAME = "2311B625-8250-4c97-B520-82ED54F6C172";
        /// <summary>
        /// Held for the whole process life so later launches find it already created. It is
        /// released once, in OnApplicationExit.
        /// </summary>
        private static volatile Mutex m;

        /// <summary>
        /// DallaRen Autostart Link file name
        /// </summary>
        private const string DALLAREN_AUTOSTART_LINK = "DallaRen_SUA.lnk";
        /// <summary>
        /// Name of the icon resource
        /// </summary>
        private const string DALLAREN_ICON_RESOURCE_NAME = "dallaren_48x48.ico";
        private const string DALLAREN_AUTOSTART_DESCRIPTION = "DallaRen Startup App";
        private const string LB_POWER_METER_APP_NAME = "LB_PowerMeter";
        private const string LB_PULSE_PROFILING_APP_NAME = "LBPulseProfiling";
        private const string LB_HIGH_SPEED_LOGGER_APP_NAME = "Logger";
        /// <summary>
        /// Indexed by casting START_MODE, so the order must match the enum: man, app, auto.
        /// </summary>
        private static string[] START_MODE_STRINGS = { "man", "app", "auto" };
        /// <summary>
        /// Makes sure the mutex is released only once, even if the exit handler runs again.
        /// </summary>
        private static bool mutexReleased = false;

        private static System.Threading.Timer appStartModeTimer;
        private static System.Threading.Timer driverTicklerTimer;

        private static NotifyIcon ni = new NotifyIcon();
        private static ContextMenuStrip cm = new ContextMenuStrip();
        private static ToolStripMenuItem tsmiSensorManager = new ToolStripMenuItem();
        private static ToolStripMenuItem tsmiAutoStart = new ToolStripMenuItem();
        private static ToolStripSeparator toolStripSeparator1 = new ToolStripSeparator();
        private static ToolStripMenuItem tsmiExit = new ToolStripMenuItem();

        private enum START_MODE : int { MANUAL_START, APPLICATION_START, AUTO_START };
        private static START_MODE startMode = START_MODE.MANUAL_START;



        /// <summary>
        /// Runs on a thread-pool thread. The count is ignored; the call is made only to poll the
        /// driver.
        /// </summary>
        private static void DriverTicklerEvent(Object stateInfo)
        {
            LB_API2_Declarations.LB_SensorCnt();
        }

        private static void CreateDriverTicklerEvent()
        {
            TimerCallback tcb = DriverTicklerEvent;
            // First tick after 10 s, then every 5 s. The static field keeps a reference so the
            // timer is not collected while the app runs.
            driverTicklerTimer = new System.Threading.Timer(tcb, null /* stateInfo */, 10000, 5000);
        }

        /// <summary>
        /// Determines if this is the first instance of the application
        /// </summary>
        /// <returns>Indicates if this is the first instance of the application
        ///           (true) or not (false)</returns>
        private static bool IsFirstInstance()
        {
            // We use a mutex to determine if we are the first instance
            //  see http://msdn.microsoft.com/en-us/library/ms173179.aspx
            bool createdNew;   // True if the mutex is created new.
            // initiallyOwned is true, so the first instance owns the mutex from creation. A later
            // instance gets createdNew false and Main returns without showing anything.
            m = new Mutex(true /*initiallyOwned*/, MUTEX_NAME, out createdNew);
            if (!createdNew)
                return false;   // if the mutex already existed then no createdNew and not 1st instance
            return true;
        }


        /// <summary>
        /// Determine the start mode for the application
        /// </summary>
        private static void SetStartMode(string[] args)
        {
            // determine the startMode
            if (args.Length > 0)
            {
                // Only the first argument is used. It is matched case-insensitively by substring,
                // in the order man, app, auto. For example, "-Auto" becomes AUTO_START and "xyz"
                // falls back to MANUAL_START. With no argument, the mode stays MANUAL_START.
                if (args[0].ToLower().Contains(START_MODE_STRINGS[(int) START_MODE.MANUAL_START].ToLower()))
                    startMode = START_MODE.MANUAL_START;
                else if (args[0].ToLower().Contains(START_MODE_STRINGS[(int) START_MODE.APPLICATION_START].ToLower()))
                    startMode = START_MODE.APPLICATION_START;
                else if (args[0].ToLower().Contains(START_MODE_STRINGS[(int) START_MODE.AUTO_START].ToLower()))
                    startMode = START_MODE.AUTO_START;
                else
                    startMode = START_MODE.MANUAL_START; // unknown start mode type
            }

            // Only application start gets the exit check: first run after 10 s, then every 5 s.
            if (startMode == START_MODE.APPLICATION_START)
            {
                TimerCallback tcb = appStartModeTimerEvent;
                appStartModeTimer = new System.Threading.Timer(tcb, null /* stateInfo */, 10000, 5000);
            }
        }

        /// <summary>
        /// The user's Startup folder. Mono has none (an empty path), so the XDG autostart folder
        /// stands in for it there.
        /// </summary>
        private static string StartupFolder()
        {
            string startup = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Startup);
            if (startup != "")
                return startup;
            return Directory.CreateDirectory(Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), "autostart")).FullName;
        }

        /// <summary>
        /// Checks if the Dallaren AutoStart shortcut is found in the Startup folder
        /// </summary>
        /// <returns>boolean value of true if found, otherwise false</returns>
        private static bool AutoStartIsSetup()
        {
            // create a File Info record to the link
            FileInfo lnk = new FileInfo(StartupFolder() + "\\" + DALLAREN_AUTOSTART_LINK);

            // if it exists then return true
            return lnk.Exists;
        }

        private static void SetupGUIComponents()
        {
            // tie into the ContextMenuStrip
            ni.ContextMenuStrip = cm;

            // set the tool tip text and image 
            ni.Icon = global::SUA.Properties.Resources.dallaren_48x48;
            ni.Text = "ni";

            // create the ContextMenuStrip with four items
            cm.Items.AddRange(new ToolStripItem[] { tsmiSensorManager, tsmiAutoStart, toolStripSeparator1, tsmiExit });
            cm.Name = "cm";
            cm.Size = new System.Drawing.Size(186, 98);

            // create the tsmiSensorManager menu item
            tsmiSensorManager.Name = "tsmiSensorManager";
            tsmiSensorManager.Size = new System.Drawing.Size(185, 22);
            tsmiSensorManager.Text = "Sensor Manager...";
            tsmiSensorManager.Click += new System.EventHandler(tsmiSensorManager_Click);

            // create the tsmiAutoStart menu item
            tsmiAutoStart.Name = "tsmiAutoStart";
            tsmiAutoStart.Size = new System.Drawing.Size(185, 22);
            tsmiAutoStart.Text = "AutoStart";
            tsmiAutoStart.Click += new System.EventHandler(tsmiAutoStart_Click);
            // With CheckOnClick, the item toggles Checked before Click is raised, so the handler
            // reads the new state.
            tsmiAutoStart.CheckOnClick = true;

            // set the initial condition of the AutoStart checkbox
            if (AutoStartIsSetup())
            {
                // Starts the check mark in line with whether the shortcut already exists in the
                // Startup folder.
                tsmiAutoStart.Checked = true;
                tsmiAutoStart.CheckState = CheckState.Checked;
            }
            else
            {
                tsmiAutoStart.Checked = false;
                tsmiAutoStart.CheckState = CheckState.Unchecked;
            }

            // create the toolStripSeparator1 menu item           
            toolStripSeparator1.Name = "toolStripSeparator1";
            toolStripSeparator1.Size = new System.Drawing.Size(182, 6);

            // create the tsmiExit menu item           
            tsmiExit.Name = "tsmiExit";
            tsmiExit.Size = new System.Drawing.Size(185, 22);
            tsmiExit.Text = "Exit";
            tsmiExit.Click += new System.EventHandler(tsmiExit_Click);

            System.GC.KeepAlive(m);
            System.GC.KeepAlive(ni);
            System.GC.KeepAlive(cm);
            System.GC.KeepAlive(tsmiAutoStart);
            System.GC.KeepAlive(tsmiExit);
            System.GC.KeepAlive(tsmiSensorManager);
            System.GC.KeepAlive(toolStripSeparator1);


            // make the icon appear in the systray
            ni.Visible = true;
        }

        private static frmManageSensor frm = null;

        /// <summary>
        /// Runs on a thread-pool thread. While the Sensor Manager dialog is open, frm is non-null
        /// and the app never exits. Otherwise it exits unless one of the three named processes is
        /// running. The names carry no ".exe", as GetProcessesByName expects.
        /// </summary>
        private static void appStartModeTimerEvent(Object stateInfo)
        {
            // if there has been a selection to go into the manager sensor form then just return
            if (frm != null)
                return;

            // if this app is to ony run when other apps are running
            if (startMode == START_MODE.APPLICATION_START)
            {

                // if LB_PowerMeter is running then return
                if (Process.GetProcessesByName(LB_POWER_METER_APP_NAME).Length > 0)
                    return;

                // if LBPulseProfiling is running then return
                if (Process.GetProcessesByName(LB_PULSE_PROFILING_APP_NAME).Length > 0)
                    return;

                // if the high speed logger is running then return
                if (Process.GetProcessesByName(LB_HIGH_SPEED_LOGGER_APP_NAME).Length > 0)
                    return;
            }

            // else time out...close the app
            Application.Exit();
        }

        /// <summary>
        /// Detaches both handlers first. SystemEvents is static and would keep the handler
        /// referenced. The menu items are taken out of the strip before each is disposed on its
        /// own.
        /// </summary>
        private static void OnApplicationExit(object sender, EventArgs e)
        {
            // remove SessionEndHandler
            SystemEvents.SessionEnding -= new SessionEndingEventHandler(ThisSessionEndingEvent);

            // remove the OnApplicaitonExitHandler
            Application.ApplicationExit -= new EventHandler(OnApplicationExit);

            // hide the ContextMenuStrip
            cm.Visible = false;

            // hide the icon in the system tray
            ni.Visible = false;

            do
            {
                cm.Items.RemoveAt(0);
            } while (cm.Items.Count > 0);

            // dispose of the menu strip items
            tsmiExit.Dispose();
            toolStripSeparator1.Dispose();
            tsmiAutoStart.Dispose();
            tsmiSensorManager.Dispose();

            ni.ContextMenu = null;

            // dispose of the ContextMenuStrip
            cm.Dispose();

            // dispose of the NotifyIcon
            ni.Dispose();

            // release the mutex
            if (!mutexReleased)
            {
                // The flag is set before the release, so a repeat call cannot release twice.
                mutexReleased = true;
                m.ReleaseMutex();
            }
        }

        /// <summary>
        /// Kill the app 
        /// (called when Windows is shutting down)
        /// </summary>
        private static void ThisSessionEndingEvent(object sender, SessionEndingEventArgs e)
        {
            // Application.Exit raises ApplicationExit, so the same cleanup runs at logoff or
            // shutdown.
            Application.Exit();
        }

        private static void tsmiSensorManager_Click(object sender, EventArgs e)
        {
            // ShowDialog blocks until the form closes. frm stays set for that time, which the
            // exit-check timer relies on.
            frm = new frmManageSensor();
            frm.ShowDialog();
            frm.Dispose();
            frm = null;
        }

        /// <summary>
        /// Create or remove a shortcut in the user's Startup folder
        /// </summary>
        private static void tsmiAutoStart_Click(object sender, EventArgs e)
        {
            // Checked already holds the state after the click.
            if (tsmiAutoStart.Checked)
            {
                // create the shortcut that automatically launches the app
                string executableFullPathName = Application.ExecutablePath;
                string executableStartPath = Application.StartupPath;
                string userStartupPath = StartupFolder();

                WshShell shell = new WshShell();
                // Same Startup folder and file name that AutoStartIsSetup looks for.
                IWshRuntimeLibrary.WshShortcut sc = (IWshRuntimeLibrary.WshShortcut) shell.CreateShortcut(userStartupPath + "\\" + DALLAREN_AUTOSTART_LINK);

                // the dallaren_48x48.ico is placed in the directory of the executable
                string iconFullPathName = executableStartPath + "\\" + DALLAREN_ICON_RESOURCE_NAME;

                sc.WindowStyle = 1;
                sc.IconLocation = executableStartPath + "\\" + DALLAREN_ICON_RESOURCE_NAME;

                // create the icon file if it does not exists
                FileInfo icoFileInfo = new FileInfo(iconFullPathName);
                // The icon file is written only when absent. A write failure is ignored and the
                // shortcut is still created.
                if (!icoFileInfo.Exists)
                {
                    try
                    {
                        // write the icon to the directory of the executable
                        Icon ico = global::SUA.Properties.Resources.dallaren_48x48;
                        FileStream fs = System.IO.File.Create(iconFullPathName);
                        ico.Save(fs);
                        fs.Close();
                    }
                    catch
                    {
                        // do nothing if you cannot create the file for some reason
                    }
                }

                sc.Description = DALLAREN_AUTOSTART_DESCRIPTION;
                sc.WorkingDirectory = executableStartPath;    // the folder where this app is found
                sc.TargetPath = executableFullPathName;       // the location of this app
                // Launches from the shortcut pass "auto", so they start in AUTO_START and get no
                // exit-check timer.
                sc.Arguments = START_MODE_STRINGS[(int) START_MODE.AUTO_START];
                sc.Save();
            }
            else
            {
                // Deletes only when the link exists.
                if (AutoStartIsSetup())
                {
                    // remove the link from the Startup folder
                    FileSystem.Kill(StartupFolder() + "\\" + DALLAREN_AUTOSTART_LINK);
                }
            }
        }

        private static void tsmiExit_Click(object sender, EventArgs e)
        {
            // exit the app
            Application.Exit();  // this will fire an event to terminate and closes down the app
        }

        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main(string[] args)
        {
            // if the mutex is not first instance then do not execute any of the following and return
            if (!IsFirstInstance())
                return;

            // set how the app starts
            SetStartMode(args);

            // tie together the tray icon with the context menu
            SetupGUIComponents();

            // generate timer event that fires every 5 seconds that calls the driver
            //   needed to keep the driver listening for anything going 
            //   on in the sub-processor
            CreateDriverTicklerEvent();

            // CREATE the event for when the system begins to shutdown
            //  see http://msdn.microsoft.com/en-us/library/microsoft.win32.systemevents.sessionending.aspx
            SystemEvents.SessionEnding += new SessionEndingEventHandler(ThisSessionEndingEvent);

            // CREATE the event for when the application exits...release resources
            Application.ApplicationExit += new EventHandler(OnApplicationExit);

            Application.EnableVisualStyles();

            // run the message loop without a main form
            Application.Run();
            
        }
    }
}
