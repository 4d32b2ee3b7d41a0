// Stand-in for ComponentOne C1.Win.C1ScrollBar: the WinForms scroll bars with the UseSystemStyle switch.
using System.Windows.Forms;

namespace C1.Win.C1ScrollBar
{
	public class C1HScrollBar : HScrollBar { public bool UseSystemStyle { get; set; } = true; }
	public class C1VScrollBar : VScrollBar { public bool UseSystemStyle { get; set; } = true; }
}
