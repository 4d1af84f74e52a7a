using System;
using System.Windows.Forms;

namespace Dallaren_TestHarness
{
	static class Program
	{
		/// <summary>
		/// The harness copies traces to the clipboard, which needs a single-threaded apartment.
		/// </summary>
		[STAThread]
		static void Main()
		{
			Application.EnableVisualStyles();
			Application.Run(new RgrTest_Tabbed());
		}
	}
}
