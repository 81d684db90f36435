using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

namespace OPP3CustomControls
{
	/// <summary>
	/// A ComboBox that tints itself pink while it is mandatory, enabled and nothing is selected.
	/// </summary>
	public class xComboBox : ComboBox
	{
		#region Properties

		private bool _mandatory;

		/// <summary>
		/// Gets or sets whether an item must be selected in order to call data valid.
		/// Affects control behaviour, e.g. colour corrections.
		/// </summary>
		[
		System.ComponentModel.DefaultValue(false),
		Category("Behavior"),
		Browsable(true),
		Description("Is selection mandatory, neccessary for validation.")
		]
		public bool Mandatory
		{
			get { return _mandatory; }
			set { _mandatory = value; CheckValidity(); }
		}

		#endregion Properties

		#region Helper Methods

		/// <summary>
		/// Checks whether selection is supposed to be mandatory and gives feedback accordingly.
		/// </summary>
		private void CheckValidity()
		{
			if (Enabled && _mandatory && SelectedIndex < 0)
				BackColor = Color.FromArgb(255, 194, 194);
			else
				BackColor = Color.White;
		}

		#endregion Helper Methods

		#region Override Methods

		protected override void OnSelectedIndexChanged(EventArgs e)
		{
			// The colour is updated before SelectedIndexChanged subscribers run.
			CheckValidity();
			base.OnSelectedIndexChanged(e);
		}

		protected override void OnEnabledChanged(EventArgs e)
		{
			CheckValidity();
			base.OnEnabledChanged(e);
		}

		protected override void OnHandleCreated(EventArgs e)
		{
			base.OnHandleCreated(e);
			CheckValidity();
		}

		#endregion Override Methods
	}
}
