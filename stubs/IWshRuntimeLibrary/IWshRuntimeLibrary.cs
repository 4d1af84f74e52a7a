// Stand-in for the Windows Script Host object model (COM, wshom.ocx, interop IWshRuntimeLibrary), which
// can't be had off Windows: only what 009_SUA uses, a shell that makes shortcuts. Save writes the
// shortcut's properties to the shortcut's file as "Name=value" lines, in place of the binary .lnk format.
using System.IO;

namespace IWshRuntimeLibrary
{
    public class WshShell
    {
        public object CreateShortcut(string PathLink)
        {
            return new WshShortcut(PathLink);
        }
    }

    public class WshShortcut
    {
        private readonly string fullName;

        public WshShortcut(string PathLink)
        {
            fullName = PathLink;
        }

        public string TargetPath { get; set; }
        public string Arguments { get; set; }
        public string WorkingDirectory { get; set; }
        public string Description { get; set; }
        public string IconLocation { get; set; }
        public int WindowStyle { get; set; }

        public void Save()
        {
            File.WriteAllLines(fullName, new[] { "TargetPath=" + TargetPath, "Arguments=" + Arguments,
                "WorkingDirectory=" + WorkingDirectory, "Description=" + Description,
                "IconLocation=" + IconLocation, "WindowStyle=" + WindowStyle });
        }
    }
}
