using System;
using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

namespace OPP3CustomControls
{
	/// <summary>
	/// A ListBox that tints itself pink according to MandatoryState.
	/// </summary>
	public class xListBox : ListBox
	{
		#region Constructors

		public xListBox()
		{
			OnInit();
		}

		public xListBox(ListBoxMandatoryState state)
			: this()
		{
			// Set directly; the colour is applied once the handle is created.
			_state = state;
		}

		#endregion Constructors

		#region Properties

		private ListBoxMandatoryState _state;

		[
			Category("Behavior"),
			Description("Defines the mode of validation, if any."),
			Browsable(true),
			DefaultValue(ListBoxMandatoryState.lbms_not_mandatory)
		]
		public ListBoxMandatoryState MandatoryState
		{
			get { return _state; }
			set { _state = value; CheckValidity(); }
		}

		#endregion Properties

		#region Override Methods

		protected override void OnSelectedIndexChanged(EventArgs e)
		{
			base.OnSelectedIndexChanged(e);
			// Runs after the base call, so the colour updates after SelectedIndexChanged
			// subscribers.
			CheckValidity();
		}

		protected override void OnHandleCreated(EventArgs e)
		{
			base.OnHandleCreated(e);
			CheckValidity();
		}

		protected override void OnEnabledChanged(System.EventArgs e)
		{
			base.OnEnabledChanged(e);
			CheckValidity();
		}

		protected override void OnPaint(PaintEventArgs pevent)
		{
			base.OnPaint(pevent);
		}

		#endregion Override Methods

		#region Helper Methods

		/// <summary>
		/// Adds an item to the listbox and checks the state validity.
		/// </summary>
		public void AddItem(object newItem)
		{
			// Only these methods and selection, handle or enabled changes re-check the colour.
			// Changing Items directly leaves it stale.
			Items.Add(newItem);
			CheckValidity();
		}

		public void RemoveItem(int index)
		{
			// An index at or beyond Count is ignored without an exception.
			if (Items.Count > index)
			{
				Items.RemoveAt(index);
				CheckValidity();
			}
		}

		public void RemoveItem(object itemToRemove)
		{
			if (Items.Contains(itemToRemove))
			{
				Items.Remove(itemToRemove);
				CheckValidity();
			}
		}

		public void ClearItems()
		{
			Items.Clear();
			CheckValidity();
		}

		private void OnInit()
		{
		}

		/// <summary>
		/// Defines whether the control is valid according to the pre-defined modes.
		/// Affects control behaviour, e.g. colour corrections.
		/// </summary>
		private void CheckValidity()
		{
			// items_required turns pink when the list is empty. Any other mandatory mode turns
			// pink when nothing is selected, an empty list included.
			if (_state != ListBoxMandatoryState.lbms_not_mandatory)
			{
				if (_state == ListBoxMandatoryState.lbms_items_required)
				{
					if (Items.Count == 0)
					{
						BackColor = Color.FromArgb(255, 194, 194);
					}
					else
					{
						BackColor = Color.White;
					}
				}
				else if (Items.Count > 0)
				{
					if (SelectedIndex < 0)
					{
						BackColor = Color.FromArgb(255, 194, 194);
					}
					else
					{
						BackColor = Color.White;
					}
				}
				else
				{
					BackColor = Color.FromArgb(255, 194, 194);
				}

				// Checked after the colour is chosen, so a disabled list never stays pink.
				if (Enabled == false)
				{
					BackColor = Color.White;
					return;
				}
			}
			else
			{
				BackColor = Color.White;
			}
		}

		#endregion
	}
}
