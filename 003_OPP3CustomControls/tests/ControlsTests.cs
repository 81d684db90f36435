using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPP3CustomControls;
using Xunit;

public class MandatoryTests
{
    static readonly Color Pink = Color.FromArgb(255, 194, 194);

    [Fact]
    public void TextBox_IsPinkOnlyWhileMandatoryEnabledAndEmpty()
    {
        var t = new xTextBox { Mandatory = true };
        Assert.Equal(Pink, t.BackColor);
        t.Text = "x";
        Assert.Equal(Color.White, t.BackColor);
        t.Text = "";
        t.Enabled = false;
        Assert.Equal(Color.White, t.BackColor);
        t.Enabled = true;
        Assert.Equal(Pink, t.BackColor);
        t.Mandatory = false;
        Assert.Equal(Color.White, t.BackColor);
    }

    [Fact]
    public void ListBox_ItemsRequiredIsPinkWhileEmpty()
    {
        var l = new xListBox { MandatoryState = ListBoxMandatoryState.lbms_items_required };
        Assert.Equal(Pink, l.BackColor);
        l.AddItem("a");
        Assert.Equal(Color.White, l.BackColor);
        l.RemoveItem(5);
        l.RemoveItem("a");
        Assert.Equal(Pink, l.BackColor);
        l.Enabled = false;
        Assert.Equal(Color.White, l.BackColor);
        l.Enabled = true;
        l.MandatoryState = ListBoxMandatoryState.lbms_not_mandatory;
        Assert.Equal(Color.White, l.BackColor);
    }

    [Fact]
    public void ComboBox_IsPinkWhileMandatoryEnabledAndNothingSelected()
    {
        var c = new xComboBox { DropDownStyle = ComboBoxStyle.DropDownList };
        c.Items.AddRange(new object[] { "a", "b" });
        c.Mandatory = true;
        Assert.Equal(Pink, c.BackColor);
        c.SelectedIndex = 1;
        Assert.Equal(Color.White, c.BackColor);
        c.SelectedIndex = -1;
        Assert.Equal(Pink, c.BackColor);
        c.Enabled = false;
        Assert.Equal(Color.White, c.BackColor);
    }
}

public class FindBoxTests : IDisposable
{
    readonly Form form = new Form();
    readonly xFindBox find = new xFindBox();

    public FindBoxTests()
    {
        form.Controls.Add(find);
        form.Show();
    }

    public void Dispose()
    {
        form.Dispose();
    }

    T Inner<T>(string name) where T : Control
    {
        return (T)find.Controls.Find(name, true).Single();
    }

    void Type(string text)
    {
        Inner<xTextBox>("xTextBox_value").Text = text;
    }

    Button Forward { get { return Inner<xButton>("xButton_frw"); } }
    Button Back { get { return Inner<xButton>("xButton_bck"); } }

    ListBox BoundList()
    {
        var l = new ListBox { SelectionMode = SelectionMode.MultiExtended };
        l.Items.AddRange(new object[] { "alpha", "beta", "Alphabet", "gamma" });
        form.Controls.Add(l);
        find.BoundGridControl = l;
        return l;
    }

    [Fact]
    public void ListBox_FindsForwardAndBack()
    {
        var l = BoundList();
        int reported = -1;
        find.IndexButtonClicked += (s, e) => reported = e.CurrentIndex;
        Type("alp");
        Assert.Equal(new[] { 0 }, l.SelectedIndices.Cast<int>());
        Assert.True(Forward.Enabled);
        Assert.False(Back.Enabled);
        Forward.PerformClick();
        Assert.Equal(new[] { 2 }, l.SelectedIndices.Cast<int>());
        Assert.Equal(1, reported);
        Assert.False(Forward.Enabled);
        Assert.True(Back.Enabled);
        Back.PerformClick();
        Assert.Equal(new[] { 0 }, l.SelectedIndices.Cast<int>());
        Assert.Equal(0, reported);
        find.MasterReset();
        Assert.Empty(l.SelectedIndices);
        Assert.False(Forward.Enabled);
    }

    [Fact]
    public void CaseSensitiveSearch_MatchesExactCaseOnly()
    {
        var l = BoundList();
        find.CaseSensitiveSearch = true;
        Type("Alp");
        Assert.Equal(new[] { 2 }, l.SelectedIndices.Cast<int>());
        Assert.False(Forward.Enabled);
    }

    [Fact]
    public void DataGridView_SearchesReadOnlyColumnsAndRefindsAfterItChanges()
    {
        var g = new DataGridView { AllowUserToAddRows = false };
        form.Controls.Add(g);
        g.Columns.Add("a", "a");
        g.Columns.Add("b", "b");
        g.Columns[0].ReadOnly = true;
        g.Rows.Add("x", "key");
        g.Rows.Add("key", "y");
        g.Rows.Add("keys", "z");
        find.BoundGridControl = g;
        Type("KEY");
        Assert.Equal(new[] { 1 }, g.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index));
        Forward.PerformClick();
        Assert.Equal(new[] { 2 }, g.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index));
        g.Rows.RemoveAt(1);
        find.Reevaluate();
        Assert.Equal(new[] { 1 }, g.SelectedRows.Cast<DataGridViewRow>().Select(r => r.Index));
        Assert.False(Forward.Enabled);
    }

    [Fact]
    public void ListView_SkipsHiddenColumns()
    {
        var v = new ListView { View = View.Details };
        form.Controls.Add(v);
        v.Columns.Add("a", 50);
        v.Columns.Add("hidden", 0);
        v.Items.Add(new ListViewItem(new[] { "one", "key" }));
        v.Items.Add(new ListViewItem(new[] { "key", "two" }));
        v.Columns.Add("b", 50);
        v.Items.Add(new ListViewItem("keys"));
        find.BoundGridControl = v;
        Type("key");
        Assert.Equal(new[] { 1 }, v.SelectedIndices.Cast<int>());
        Forward.PerformClick();
        Assert.Equal(new[] { 2 }, v.SelectedIndices.Cast<int>());
    }

    [Fact]
    public void OtherControls_AreNotSupported()
    {
        Assert.Throws<NotSupportedException>(() => find.BoundGridControl = new TextBox());
    }
}
