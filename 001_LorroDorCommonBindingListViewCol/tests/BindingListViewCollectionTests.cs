using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using LorroDor.Common.BindingListViewCollection;
using Xunit;

public enum Kind { A, B }

public class Row
{
    public int Id { get; set; }
    public string Name { get; set; }
    public bool On { get; set; }
    public Kind Tip { get; set; }
    public int Limit { get; set; }
}

public class BindingListViewCollectionTests
{
    static BindingListViewCollection<Row> Rows(bool ignoreCase = true)
    {
        return new BindingListViewCollection<Row>(new List<Row> {
            new Row { Id = 1, Name = "ab", On = true, Tip = Kind.A, Limit = 5 },
            new Row { Id = 2, Name = "Bc", On = false, Tip = Kind.B, Limit = 1 },
            new Row { Id = 3, Name = "", On = true, Tip = Kind.B, Limit = 3 } }, ignoreCase);
    }

    static string Ids(BindingListViewCollection<Row> c)
    {
        return string.Join(",", c.Select(r => r.Id));
    }

    static string Filtered(string filter, bool ignoreCase = true)
    {
        var c = Rows(ignoreCase);
        c.Filter = filter;
        return Ids(c);
    }

    [Fact]
    public void Filter_ShowsMatchingRowsAndEmptyFilterOrRemoveFilterShowsAll()
    {
        var c = Rows();
        int resets = 0;
        c.ListChanged += (s, e) => { if (e.ListChangedType == ListChangedType.Reset) resets++; };
        c.Filter = string.Format("Tip={0} AND Id != {1}", Kind.B, 3);
        Assert.Equal("2", Ids(c));
        Assert.Equal(1, c.Count);
        Assert.Equal(2, c[0].Id);
        Assert.True(c.IsFiltered);
        Assert.Equal(1, resets);
        c.Filter = string.Empty;
        Assert.Equal("1,2,3", Ids(c));
        c.Filter = "Id = 1";
        c.RemoveFilter();
        Assert.Equal("1,2,3", Ids(c));
        Assert.False(c.IsFiltered);
    }

    [Fact]
    public void AddAndRemoveAt_WorkThroughTheFilteredView()
    {
        var c = Rows();
        c.Filter = "On = true";
        var hidden = new Row { Id = 4, On = false };
        c.Add(hidden);
        c.Add(new Row { Id = 5, On = true });
        Assert.Equal("1,3,5", Ids(c));
        Assert.True(c.Contains(hidden));
        c.RemoveAt(1);
        Assert.Equal("1,5", Ids(c));
        Assert.Equal(4, c.List.Count);
        c.AddRange(new[] { 6, 7 }.Select(id => new Row { Id = id, On = true }));
        Assert.Equal("1,5,6,7", Ids(c));
    }

    [Fact]
    public void BindingListSource_InsertsAndChangesReachTheView()
    {
        var source = new BindingList<Row>(Rows().List);
        var c = new BindingListViewCollection<Row>(source);
        source.Insert(0, new Row { Id = 0 });
        Assert.Equal("0,1,2,3", Ids(c));
        source[2] = new Row { Id = 9 };
        Assert.Equal(9, c[2].Id);
        c.Filter = "Id != 0";
        c.Sort = "Id DESC";
        var added = (Row)c.AddNew();
        Assert.Same(added, c[c.Count - 1]);
        c.CancelNew(c.Count - 1);
        Assert.Equal("9,3,1", Ids(c));
        Assert.Equal(4, source.Count);
    }

    [Fact]
    public void Sort_OrdersTheViewAndEmptySortRestoresSourceOrder()
    {
        var c = Rows();
        c.Sort = "Name ASC";
        Assert.Equal("3,1,2", Ids(c));
        c.Sort = "[Name] desc";
        Assert.Equal("2,1,3", Ids(c));
        c.Sort = "On, Id DESC";
        Assert.Equal("2,3,1", Ids(c));
        Assert.Equal("On ASC, Id DESC", c.Sort);
        c.Filter = "Id != 2";
        Assert.Equal("3,1", Ids(c));
        c.Sort = string.Empty;
        Assert.Equal("1,3", Ids(c));
        Assert.False(c.IsSorted);
        ((IBindingList)c).ApplySort(TypeDescriptor.GetProperties(typeof(Row))["Limit"], ListSortDirection.Descending);
        Assert.Equal("1,3", Ids(c));
        Assert.Equal("Limit DESC", c.Sort);
        Assert.Throws<ArgumentException>(() => c.Sort = "Nope ASC");
        c = new BindingListViewCollection<Row>(new List<Row> { new Row { Id = 1, Name = "b" }, new Row { Id = 2 }, new Row { Id = 3 } });
        c.Sort = "Name DESC";
        Assert.Equal(1, c[0].Id);
    }

    [Fact]
    public void Find_ReturnsTheViewPositionOrMinusOne()
    {
        var c = Rows();
        c.Sort = "Id DESC";
        Assert.Equal(1, c.Find("Name", "Bc"));
        c.Filter = "Id = 1";
        Assert.Equal(-1, c.Find("Name", "Bc"));
        Assert.Equal(-1, c.Find("Nope", "ab"));
    }

    [Theory]
    [InlineData("Id < 2", "1")]
    [InlineData("Id <= 2", "1,2")]
    [InlineData("Id > 2", "3")]
    [InlineData("Id >= 2", "2,3")]
    [InlineData("Id = 2", "2")]
    [InlineData("Id != 2", "1,3")]
    [InlineData("Id <> 2", "1,3")]
    [InlineData("Id = x", "")]
    [InlineData("On = TRUE", "1,3")]
    [InlineData("Tip = B", "2,3")]
    [InlineData("Id < Limit", "1")]
    [InlineData("Id >= Limit", "2,3")]
    [InlineData("Id = 1 OR Id = 2 AND On = true", "1")]
    [InlineData("Id = 3 or Id = 2", "2,3")]
    public void Filter_ComparesNumbersBoolsEnumsAndPropertiesFoldingLeftToRight(string filter, string ids)
    {
        Assert.Equal(ids, Filtered(filter));
    }

    [Theory]
    [InlineData("Name = 'AB'", "1")]
    [InlineData("Name = \"bc\"", "2")]
    [InlineData("Name = b*", "2")]
    [InlineData("Name = %c", "2")]
    [InlineData("Name = regex(\"B$\")", "1")]
    [InlineData("Name = ''", "3")]
    [InlineData("Name > 'b'", "2")]
    [InlineData("Name != 'ab'", "2")]
    public void Filter_StringRules(string filter, string ids)
    {
        Assert.Equal(ids, Filtered(filter));
    }

    [Fact]
    public void Filter_CaseSensitiveCollection()
    {
        Assert.Equal("", Filtered("Name = 'AB'", false));
        Assert.Equal("2", Filtered("Name = B*", false));
    }

    [Theory]
    [InlineData("Id")]
    [InlineData("Nope = 1")]
    [InlineData("Name = 'ab")]
    [InlineData("Id = Name")]
    public void Filter_RejectsBadExpressions(string filter)
    {
        Assert.Throws<ArgumentException>(() => Filtered(filter));
    }

    [Fact]
    public void Filter_BoolValueMustBeTrueOrFalse()
    {
        Assert.Throws<FormatException>(() => Filtered("On = 1"));
    }
}
