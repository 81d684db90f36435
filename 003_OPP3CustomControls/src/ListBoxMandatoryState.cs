namespace OPP3CustomControls
{
	/// <summary>
	/// Validation modes of xListBox.
	/// </summary>
	public enum ListBoxMandatoryState
	{
		lbms_not_mandatory,
		lbms_items_required
	}
}
