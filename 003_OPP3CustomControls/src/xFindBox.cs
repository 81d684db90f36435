using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.ComponentModel;
using OPP3CustomControls.Properties;

namespace OPP3CustomControls
{
	public partial class xFindBox : UserControl
	{
		#region Public Events

		#region Event Callback Definition

		public delegate void somethingChanged(object sender, IndexEventArgs e);

		#endregion Event Callback Defintion

		#region Delegate

		public event somethingChanged IndexButtonClicked;

		#endregion Delegate

		#endregion Public Events

		#region Private attributes

		/// <summary>
		/// Indexes into _filteredItems, not into the bound control's rows. DefineFilter sets it to
		/// 0 only when at least one match is found.
		/// </summary>
		int _currentIndex = -1; // -1 == underfined || negative == search not performed

		#endregion Private attributes

		#region Construction

		public xFindBox()
		{
			InitializeComponent();
			InitInstance();
		}

		private void InitInstance()
		{
		}

		#endregion Construction

		#region Event Handlers

		private void xButton_bck_Click(object sender, EventArgs e)
		{
			if (_currentIndex > 0)
			{
				_currentIndex--;
				ChangeSelection();
				if (IndexButtonClicked != null)
					IndexButtonClicked(this, new IndexEventArgs(xTextBox_value.Text, _currentIndex));
			}
			// Forward stays enabled only while a later match exists. Without a match list the
			// bound is 0, so any index of 0 or more disables it.
			xButton_frw.Enabled = _currentIndex < (_filteredItems != null ? _filteredItems.Count - 1 : 0);
			xButton_bck.Enabled = _currentIndex > 0;
		}

		private void xButton_frw_Click(object sender, EventArgs e)
		{
			if (_currentIndex < (_filteredItems != null ? _filteredItems.Count : 0))
			{
				_currentIndex++;
				ChangeSelection();
				if (IndexButtonClicked != null)
					IndexButtonClicked(this, new IndexEventArgs(xTextBox_value.Text, _currentIndex));
			}
			xButton_frw.Enabled = _currentIndex < (_filteredItems != null ? _filteredItems.Count - 1 : 0);
			xButton_bck.Enabled = _currentIndex > 0;
		}

		private void xTextBox_value_TextChanged(object sender, EventArgs e)
		{
			DefineFilter();
			// Returns focus to the search box after DefineFilter has changed the bound control's
			// selection, so typing continues there.
			xTextBox_value.Focus();
		}

		/// <summary>
		/// A header click may re-sort the rows. The stored matches are row positions, so they are
		/// rebuilt.
		/// </summary>
		private void dataGrid_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
		{
			DefineFilter();
		}

		/// <summary>
		/// Mirrors the bound control's enabled state onto the inner panel holding the search box
		/// and buttons.
		/// </summary>
		private void grid_EnabledChanged(object sender, EventArgs e)
		{
			Control control = sender as Control;
			if (control != null)
				panel1.Enabled = control.Enabled;
		}

		private void listView_ColumnClick(object sender, ColumnClickEventArgs e)
		{
			DefineFilter();
		}

		#endregion Event Handlers

		#region Properties

		/// <summary>
		/// Write-only. Setting it hooks the control's events and filters at once. Only
		/// DataGridView, ListView and ListBox are accepted; any other type throws
		/// NotSupportedException after EnabledChanged has already been hooked.
		/// </summary>
		public Control BoundGridControl
		{
			set
			{
				_bindGridControl = value;
				PlugInEvents();
				DefineFilter();
			}
		}

		Control _bindGridControl;

		[
			DefaultValue(false),
			Category("Behavior"),
			Description("Case sensitive search"),
			Browsable(true)
		]
		public bool CaseSensitiveSearch
		{
			get { return _caseSensitiveSearch; }
			set { _caseSensitiveSearch = value; }
		}

		bool _caseSensitiveSearch = false;

		public class IndexEventArgs : EventArgs
		{
			public IndexEventArgs(string text, int index)
			{
				this.text = text;
				currentIndex = index;
			}

			public int CurrentIndex
			{
				get { return currentIndex; }
			}

			public string CurrentText
			{
				get { return text; }
			}

			private int currentIndex = -1;
			private string text = string.Empty;
		}

		/// <summary>
		/// Setting it through this type toggles only the inner panel; the user control's own
		/// Enabled is left untouched.
		/// </summary>
		public new bool Enabled
		{
			set { panel1.Enabled = value; }
		}

		/// <summary>
		/// Positions of matching rows or items in ascending order. It is replaced by a new list on
		/// every DefineFilter.
		/// </summary>
		List<int> _filteredItems;

		#endregion Properties

		#region Helper Methods

		/// <summary>
		/// Only DataGridView and ListView get a header-click hook. A ListBox gets only the
		/// EnabledChanged hook.
		/// </summary>
		private void PlugInEvents()
		{
			DataGridView dataGridView = _bindGridControl as DataGridView;
			ListView listView = _bindGridControl as ListView;
			ListBox listBox = _bindGridControl as ListBox;

			_bindGridControl.EnabledChanged += new EventHandler(grid_EnabledChanged);

			if (dataGridView != null)
			{
				dataGridView.ColumnHeaderMouseClick += new DataGridViewCellMouseEventHandler(dataGrid_ColumnHeaderMouseClick);
			}
			else if (listView != null)
			{
				listView.ColumnClick += new ColumnClickEventHandler(listView_ColumnClick);
				return;
			}
			else if (listBox != null)
			{
				return;
			}
			else
			{
				throw new NotSupportedException();
			}
		}

		/// <summary>
		/// Clears the whole selection, then selects the match at _currentIndex. The bounds check
		/// skips selecting when rows were removed since the last filter.
		/// </summary>
		private void ChangeSelection()
		{
			DataGridView dataGridView = _bindGridControl as DataGridView;
			ListView listView = _bindGridControl as ListView;
			ListBox listBox = _bindGridControl as ListBox;

			if (dataGridView != null)
			{
				for (int i = 0; i < dataGridView.Rows.Count; i++)
					dataGridView.Rows[i].Selected = false;
				if (_filteredItems[_currentIndex] < dataGridView.Rows.Count)
				{
					dataGridView.Rows[_filteredItems[_currentIndex]].Selected = true;
					// Moving CurrentCell to the selected row makes the grid scroll that row into
					// view.
					dataGridView.CurrentCell = dataGridView.SelectedRows[0].Cells[0];
				}
			}
			else if (listView != null)
			{
				for (int i = 0; i < listView.Items.Count; i++)
					listView.Items[i].Selected = false;
				if (_filteredItems[_currentIndex] < listView.Items.Count)
				{
					listView.Items[_filteredItems[_currentIndex]].Selected = true;
					listView.EnsureVisible(_filteredItems[_currentIndex]);
				}
			}
			else if (listBox != null)
			{
				listBox.SelectedItems.Clear();
				if (_filteredItems[_currentIndex] < listBox.Items.Count)
				{
					listBox.SelectedIndex = _filteredItems[_currentIndex];
				}
			}
			else
			{
				throw new NotSupportedException();
			}
		}

		/// <summary>
		/// Rebuilds the match list from scratch. An empty search text matches nothing, so the list
		/// stays empty and both buttons end disabled. Without case sensitivity, both sides are
		/// lower-cased, e.g. "ab" is found in a cell "CAB".
		/// </summary>
		private void DefineFilter()
		{
			_filteredItems = new List<int>();

			if (_bindGridControl == null)
				return;

			DataGridView dataGridView = _bindGridControl as DataGridView;
			ListView listView = _bindGridControl as ListView;
			ListBox listBox = _bindGridControl as ListBox;

			if (dataGridView != null)
			{
				for (int i = 0; i < dataGridView.Rows.Count; i++)
				{
					DataGridViewRow dataRow = dataGridView.Rows[i];
					for (int j = 0; j < dataRow.Cells.Count; j++)
					{
						string strValue = _caseSensitiveSearch ? Convert.ToString(dataRow.Cells[j].Value) : Convert.ToString(dataRow.Cells[j].Value).ToLower();
						// Only read-only columns are searched; editable columns never produce a
						// match.
						if (dataGridView.Columns[j].ReadOnly && !string.IsNullOrEmpty(strValue) && !string.IsNullOrEmpty(xTextBox_value.Text) && (strValue.IndexOf(_caseSensitiveSearch ? xTextBox_value.Text : xTextBox_value.Text.ToLower()) != -1))
						{
							_filteredItems.Add(i);
							// One entry per row, even when several cells match.
							break;
						}
					}
				}
				for (int i = 0; i < dataGridView.Rows.Count; i++)
					dataGridView.Rows[i].Selected = false;
				if (_filteredItems.Count > 0)
				{
					_currentIndex = 0;
					dataGridView.Rows[_filteredItems[0]].Selected = true;
					dataGridView.CurrentCell = dataGridView.SelectedRows[0].Cells[0];
				}
			}
			else if (listView != null)
			{
				for (int i = 0; i < listView.Items.Count; i++)
				{
					ListViewItem listItem = listView.Items[i];
					for (int j = 0; j < listView.Columns.Count && j < listItem.SubItems.Count; j++)
					{
						string strValue = _caseSensitiveSearch ? listItem.SubItems[j].Text : listItem.SubItems[j].Text.ToLower();
						// Columns of width 0 are hidden and are skipped.
						if (listView.Columns[j].Width > 0 && !string.IsNullOrEmpty(strValue) && !string.IsNullOrEmpty(xTextBox_value.Text) && (strValue.IndexOf(_caseSensitiveSearch ? xTextBox_value.Text : xTextBox_value.Text.ToLower()) != -1))
						{
							_filteredItems.Add(i);
							break;
						}
					}
				}
				for (int i = 0; i < listView.Items.Count; i++)
					listView.Items[i].Selected = false;
				if (_filteredItems.Count > 0)
				{
					_currentIndex = 0;
					listView.Items[_filteredItems[0]].Selected = true; ;
					listView.EnsureVisible(_filteredItems[0]);
				}
			}
			else if (listBox != null)
			{
				for (int i = 0; i < listBox.Items.Count; i++)
				{
					string strValue = _caseSensitiveSearch ? listBox.Items[i].ToString() : listBox.Items[i].ToString().ToLower();
					if (!string.IsNullOrEmpty(strValue) && !string.IsNullOrEmpty(xTextBox_value.Text) && (strValue.IndexOf(_caseSensitiveSearch ? xTextBox_value.Text : xTextBox_value.Text.ToLower()) != -1))
					{
						_filteredItems.Add(i);
					}
				}
				listBox.SelectedItems.Clear();
				if (_filteredItems.Count > 0)
				{
					_currentIndex = 0;
					listBox.SelectedIndex = _filteredItems[0];
				}
			}
			else
			{
				throw new NotSupportedException();
			}

			// After a fresh match, _currentIndex is 0, so Back starts disabled. Forward needs at
			// least two matches, e.g. with 3 matches it stays enabled up to index 2.
			xButton_bck.Enabled = _filteredItems.Count != 0 && _currentIndex != 0;
			xButton_frw.Enabled = _filteredItems.Count != 0 && _currentIndex < (_filteredItems.Count - 1);
		}

		public void MasterReset()
		{
			// Clearing the text raises TextChanged, which refilters to an empty match list.
			xTextBox_value.Text = string.Empty;
		}

		public void Reevaluate()
		{
			DefineFilter();
		}
		#endregion Helper Methods
	}
}
