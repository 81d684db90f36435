using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using System.Globalization;
using System.ComponentModel;

namespace OPP3CustomControls
{
	/// <summary>
	/// A TextBox that tints itself pink while it is mandatory, enabled and empty.
	/// </summary>
	public class xTextBox : TextBox
	{
		#region Constructors

		public xTextBox()
		{
		}

		public xTextBox(bool isMandatory)
			: this()
		{
			// No handle exists yet; OnHandleCreated applies the colour later.
			_mandatory = isMandatory;
		}

		#endregion Constructors

		#region Properties

		private bool _mandatory;

		/// <summary>
		/// Gets or sets whether field is supposed to be filled in order to call data valid.
		/// Affects control behaviour, e.g. colour corrections.
		/// </summary>
		[
		System.ComponentModel.DefaultValue(false),
		Category("Behavior"),
		Browsable(true),
		Description("Is filled mandatory, neccessary for validation.")
		]
		public bool Mandatory
		{
			get { return _mandatory; }
			set { _mandatory = value; CheckValidity(); }
		}

		public override string Text
		{
			get { return base.Text; }
			set { base.Text = value; }
		}

		/// <summary>
		/// Returns the content of the textbox in Invariant Culture style, e.g. x.xxx
		/// </summary>
		public string InvText
		{
			get
			{
				// Text is parsed with the current culture and rewritten invariant, e.g. "1,5"
				// under de-DE becomes "1.5". Text that is not a number is returned unchanged.
				double tmp = double.MinValue;
				string t = this.Text;
				if (Double.TryParse(Text, NumberStyles.Any, Thread.CurrentThread.CurrentCulture, out tmp))
				{
					t = tmp.ToString(CultureInfo.InvariantCulture);
				}

				return t;
			}
		}

		#endregion Properties

		#region Helper Methods

		/// <summary>
		/// Checks whether input is supposed to be mandatory and gives feedback accordingly.
		/// </summary>
		private void CheckValidity()
		{
			// Only the enabled, mandatory and empty case gets pink. Every other case resets to
			// white on black.
			if (this.Enabled == true)
			{
				if (_mandatory == true)
				{
					if (string.IsNullOrEmpty(this.Text))
					{
						BackColor = Color.FromArgb(255, 194, 194);
						ForeColor = Color.Black;
					}
					else
					{
						BackColor = Color.White;
						ForeColor = Color.Black;
					}
					Invalidate();
				}
				else
				{
					BackColor = Color.White;
					ForeColor = Color.Black;
					Invalidate();
				}
			}
			else
			{
				BackColor = Color.White;
				ForeColor = Color.Black;
				Invalidate();
			}
		}

		#endregion Helper Methods

		#region Override Methods

		protected override void OnTextChanged(EventArgs e)
		{
			// The colour is updated before TextChanged subscribers run.
			CheckValidity();
			base.OnTextChanged(e);
		}

		protected override void OnEnabledChanged(EventArgs e)
		{
			CheckValidity();
			base.OnEnabledChanged(e);
		}

		protected override void OnHandleCreated(EventArgs e)
		{
			// The base call comes first so the handle exists before the colours are set.
			base.OnHandleCreated(e);
			CheckValidity();
		}

		protected override void OnPaint(PaintEventArgs pevent)
		{
			base.OnPaint(pevent);
		}

		#endregion Override Methods
	}
}
