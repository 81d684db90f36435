using System.Windows.Forms;

namespace OPP3CustomControls
{
	/// <summary>
	/// A RadioButton used by the screens alongside the other x controls; it adds no members.
	/// </summary>
	public class xRadioButton : RadioButton
	{
	}
}
