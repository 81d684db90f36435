using System.Drawing;

namespace OPP3CustomControls.Properties
{
	/// <summary>
	/// Images of the find box buttons: blank placeholders.
	/// </summary>
	internal static class Resources
	{
		internal static Bitmap next
		{
			get { return new Bitmap(16, 16); }
		}

		internal static Bitmap previous
		{
			get { return new Bitmap(16, 16); }
		}
	}
}
