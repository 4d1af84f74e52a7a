using System.Windows.Forms;

namespace Dallaren_TestHarness
{
	/// <summary>
	/// The code window that RgrTest_Tabbed keeps in its frm field; on closing it would call back
	/// DisableAddText. Nothing opens it yet.
	/// </summary>
	public class frmCode : Form
	{
	}
}
