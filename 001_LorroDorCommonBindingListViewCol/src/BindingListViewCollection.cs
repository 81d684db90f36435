/*
 * Presents a filtered and sorted view over an IList<T> for Windows Forms data binding, without
 * reordering the source itself. UpdateView rebuilds a list of ListItem entries, each holding a
 * source item and its source position, by running the filter engine over the source and then
 * sorting with SortComparer. Reads and enumeration go through that view, while writes go to the
 * source and then trigger a rebuild. When the source is an IBindingList, SourceChanged patches the
 * view for single adds, changes and deletes, and rebuilds it for anything else. Each view change
 * is announced through ListChanged, and Control subscribers are called on their UI thread.
 */
namespace LorroDor.Common.BindingListViewCollection {
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using System.Collections.Specialized;
    using System.ComponentModel;
    using System.Globalization;
    using System.Runtime.CompilerServices;
    using System.Text;
    using System.Text.RegularExpressions;
    using System.Windows.Forms;

    /// <summary>
    /// The IList and IBindingListView members index by view position, while Contains, CopyTo and
    /// Insert work on the source list directly, so their positions and contents can differ from
    /// what the view shows.
    /// </summary>
    public class BindingListViewCollection<T> : IList<T>, ICancelAddNew, IBindingListView, IBindingList, IList, ICollection, IEnumerable {
        /// <summary>
        /// The backing store keeps its own order and is never reordered by sorting.
        /// </summary>
        private IList<T> list;
        /// <summary>
        /// True only while list is an IBindingList; the binding members pass calls through to it,
        /// or report false when it is not one.
        /// </summary>
        private bool supportsBinding;
        /// <summary>
        /// Same object as list when it supports binding, kept so the ListChanged handler can be
        /// detached when List is replaced.
        /// </summary>
        private IBindingList bindingList;
        /// <summary>
        /// Set by SortView whenever sort criteria exist; UpdateView and SourceChanged read it to
        /// decide where entries go.
        /// </summary>
        private bool sorted;
        /// <summary>
        /// Single-key sort; SortView, Sort and SortDirection check it before
        /// sortPropertyDescriptionCollection, so when it is set it takes precedence.
        /// </summary>
        private SortDescription sortPropertyDescription;
        /// <summary>
        /// Multi-key sort, compared key by key in list order.
        /// </summary>
        private List<SortDescription> sortPropertyDescriptionCollection;
        /// <summary>
        /// True after a rebuild with a non-empty filter string, even if every item passed the
        /// filter.
        /// </summary>
        private bool filtered;
        private IFilterEngine filterEngine;
        private bool ignoreCaseStringFiltering;
        private ListChangedEventHandler onListChanged;
        private string filterString = string.Empty;
        /// <summary>
        /// The view holds entries in display order, each carrying its source position, so view
        /// position i maps to list[viewIndex[i].BaseIndex].
        /// </summary>
        private List<ListItem> viewIndex = new List<ListItem>();
        /// <summary>
        /// One comparer instance is reused for every sort and for the binary search in
        /// SourceChanged; SortView resets its criteria.
        /// </summary>
        private SortComparer sortComparer = new SortComparer();

        public BindingListViewCollection()
            : this(true) {
        }
        /// <summary>
        /// The flag reaches the default filter engine when FilterEngine first creates it; assigning
        /// List builds the initial empty view.
        /// </summary>
        public BindingListViewCollection(bool ignoreCase) {
            this.ignoreCaseStringFiltering = ignoreCase;
            this.List = new List<T>();
        }

        public BindingListViewCollection(IList<T> list)
            : this(list, true) {
        }

        /// <summary>
        /// Setting List subscribes to source change events if the list is an IBindingList and
        /// builds the view at once.
        /// </summary>
        public BindingListViewCollection(IList<T> list, bool ignoreCase) {
            this.ignoreCaseStringFiltering = ignoreCase;
            this.List = list;
        }
        /// <summary>
        /// FilterEngine is assigned before List, so the first view build already uses the supplied
        /// engine.
        /// </summary>
        public BindingListViewCollection(IList<T> list, IFilterEngine filterEngine) {
            this.ignoreCaseStringFiltering = FilterEngine.IgnoreCaseStringFiltering;
            this.FilterEngine = filterEngine;
            this.List = list;
        }

        #region IBindingListView public members
        /// <summary>
        /// A null or empty string turns filtering off in UpdateView; assigning the same string
        /// again does nothing, so no rebuild or Reset event follows.
        /// </summary>
        public string Filter {
            get { return filterString; }
            set {
                if (filterString != value) {
                    filterString = value;
                    // The current engine, custom or default, takes the new string, so a custom
                    // engine set earlier is kept when the filter text changes.
                    FilterEngine.FilterString = filterString;
                    UpdateView();
                }
            }
        }
        /// <summary>
        /// Produces the form the setter parses, for example "Last ASC, First DESC", so the value
        /// can be read and assigned back.
        /// </summary>
        public string Sort {
            get {
                string sortString = string.Empty;
                if (sortPropertyDescription != null) {
                    sortString = GetSortString(sortPropertyDescription);
                }
                else if (sortPropertyDescriptionCollection != null && 0 < sortPropertyDescriptionCollection.Count) {
                    StringBuilder propertyChain = new StringBuilder();
                    foreach (SortDescription description in sortPropertyDescriptionCollection) {
                        if (propertyChain.Length > 0) {
                            propertyChain.Append(", ");
                        }
                        propertyChain.Append(GetSortString(description));
                    }
                    sortString = propertyChain.ToString();
                }
                return sortString;
            }
            set {
                // sort string is either null/empty or is a comma delimited list
                // of property names with an optional ASC or DESC qualifier
                if (string.IsNullOrEmpty(value)) {
                    UndoSort();
                }
                else {
                    // Each comma-separated part is trimmed and parsed on its own; an invalid part
                    // throws ArgumentException from GetSortDescription before any sort state
                    // changes.
                    string[] sorts = value.Split(new char[] { ',' });
                    if (sorts.Length == 1) { // only one sorting option used.
                        SortDescription description = GetSortDescription(sorts[0].Trim());
                        ApplySort(description);
                    }
                    else {
                        // need to create collection
                        List<SortDescription> descriptions = new List<SortDescription>(sorts.Length);
                        for (int i = 0; i < sorts.Length; i++) {
                            descriptions.Add(GetSortDescription(sorts[i].Trim()));
                        }
                        ApplySort(descriptions);
                    }

                }
            }
        }
        /// <summary>
        /// Replacing the source first detaches the handler from the previous binding list, so that
        /// list's later changes no longer reach SourceChanged, then rebuilds the view with the
        /// current filter and sort.
        /// </summary>
        public IList<T> List {
            get { return list; }
            set {
                if (bindingList != null) {
                    bindingList.ListChanged -= SourceChanged;
                    bindingList = null;
                    supportsBinding = false;
                }
                list = value;
                if (list is IBindingList) {
                    supportsBinding = true;
                    bindingList = (IBindingList)list;
                    bindingList.ListChanged += SourceChanged;
                }
                UpdateView();
            }
        }
        /// <summary>
        /// Created on first use with the current filter string and case option when no engine was
        /// supplied.
        /// </summary>
        public IFilterEngine FilterEngine {
            get {
                if (filterEngine == null) {
                    filterEngine = new DefaultFilterEngine<T>(filterString, ignoreCaseStringFiltering);
                }
                return filterEngine;
            }
            set {
                filterEngine = value;
                // Assigning null restores a default engine, and the current filter string is
                // pushed to whichever engine is kept.
                if (filterEngine == null) {
                    filterEngine = new DefaultFilterEngine<T>(ignoreCaseStringFiltering);
                }
                filterEngine.FilterString = filterString;
            }
        }
        public bool IsFiltered {
            get { return filtered; }
        }
        /// <summary>
        /// When false, OnListChanged raises nothing, but the view is still rebuilt and patched.
        /// </summary>
        private bool fireListChangeEvent = true;
        public bool FireListChangeEvent {
            get { return fireListChangeEvent; }
            set { fireListChangeEvent = value; }
        }
        /// <summary>
        /// When false, UpdateView returns at once and leaves the view as it was; after a batch of
        /// changes it has to be set back to true and UpdateView called to bring the view in line
        /// with the source.
        /// </summary>
        private bool fireUpdateView = true;
        public bool FireUpdateView {
            get { return fireUpdateView; }
            set { fireUpdateView = value; }
        }
        /// <summary>
        /// Drops the cached sort values for the entry at this view position, so the next comparison
        /// reads the item's properties again; this is needed when an item changes without the
        /// source reporting it.
        /// </summary>
        public void ClearPropertyCacheForItem(int index) {
            viewIndex[index].ClearCachedPropertyValues();
        }
        /// <summary>
        /// Selection lives on the view entry, so it is lost when UpdateView recreates entries or
        /// ItemChanged replaces one.
        /// </summary>
        public void SetItemSelection(int index, bool selected) {
            this.viewIndex[index].Selected = selected;

        }
        public bool IsSelected(int index) {
            return this.viewIndex[index].Selected;
        }
        /// <summary>
        /// Marks each view row as selected exactly when its index is in selectedRowIndexes. Matched
        /// entries are removed from the caller's list as they are found, so only indexes at or
        /// beyond Count stay in it.
        /// </summary>
        public void SetSelection(List<int> selectedRowIndexes) {
            for (int i = 0; i < this.Count; i++) {
                int selectPos = selectedRowIndexes.IndexOf(i);
                if (selectPos > -1) {
                    viewIndex[i].Selected = true;
                    selectedRowIndexes.RemoveAt(selectPos);
                }
                else {
                    viewIndex[i].Selected = false;
                }
            }
        }
        #endregion
        #region private sorting and filtering
        /// <summary>
        /// Replaces any multi-key sort and raises a Reset.
        /// </summary>
        private void ApplySort(SortDescription description) {
            sortPropertyDescription = description;
            sortPropertyDescriptionCollection = null;
            SortView(true);
        }
        private void ApplySort(List<SortDescription> sortDescriptions) {
            sortPropertyDescription = null;
            sortPropertyDescriptionCollection = sortDescriptions;
            SortView(true);
        }
        /// <summary>
        /// Turns a description into "Path.To.Property ASC" or "... DESC", joining the chain's
        /// property names with dots.
        /// </summary>
        private string GetSortString(SortDescription description) {
            string direction = description.Direction == ListSortDirection.Ascending ? "ASC" : "DESC";
            StringBuilder propertyChain = new StringBuilder();
            foreach (PropertyDescriptor property in description.PropertyChain) {
                if (propertyChain.Length > 0) {
                    propertyChain.Append(".");
                }
                propertyChain.Append(property.Name);
            }
            return string.Format(CultureInfo.InvariantCulture, "{0} {1}", propertyChain.ToString(), direction);
        }
        /// <summary>
        /// For example, "Address.City desc" matches with Property "Address.City" and Direction
        /// "desc", which becomes Descending; "[Full Name]" takes the text inside the brackets and
        /// defaults to Ascending.
        /// </summary>
        private SortDescription GetSortDescription(string input) {
            // parse the sort statement and return property descriptions to sort.
            string sortProperty;
            ListSortDirection direction = ListSortDirection.Ascending;
            RegexOptions options = RegexOptions.IgnoreCase | RegexOptions.ExplicitCapture;
            Regex regularExpression = new Regex(@"^((\[(?<Property>.+)\])|(?<Property>\S+))([\s]+(?<Direction>ASC|DESC))?$", options);
            Match m = regularExpression.Match(input);
            if (m != null && m.Success) {
                sortProperty = m.Groups["Property"].Value;
                Group g = m.Groups["Direction"];
                if (g != null && g.Success) {
                    string directionString = g.Value.ToUpper(CultureInfo.InvariantCulture);
                    direction = directionString == "ASC" ? ListSortDirection.Ascending : ListSortDirection.Descending;
                }
            }
            else {
                throw new ArgumentException("Invalid sort expression");
            }

            // The path is resolved against T step by step; an empty chain means some step did not
            // resolve.
            List<PropertyDescriptor> descriptors = PropertyUtilities.GetPropertyChain(typeof(T), sortProperty);
            if (descriptors == null || descriptors.Count == 0) {
                throw new ArgumentException("The property '" + sortProperty + "' is not a property of the list item type.");
            }
            return new SortDescription(descriptors, direction);
        }
        /// <summary>
        /// Gathers the active keys, single or multiple, in the order they are compared, and is
        /// empty when unsorted; ListItem caches values for exactly these keys.
        /// </summary>
        private List<SortDescription> GetSortProperties() {
            List<SortDescription> properties = new List<SortDescription>();
            if (sortPropertyDescription != null) {
                properties.Add(sortPropertyDescription);
            }
            else if (sortPropertyDescriptionCollection != null) {
                properties.AddRange(sortPropertyDescriptionCollection);
            }
            return properties;
        }
        #endregion
        /// <summary>
        /// Keeps the view in step with the bound source without a full rebuild for single adds,
        /// changes and deletes, shifting BaseIndex values so that every entry still points at its
        /// item's source position.
        /// </summary>
        private void SourceChanged(object sender, ListChangedEventArgs e) {
            List<SortDescription> sortProperties = GetSortProperties();
            int newIndex;
            int viewIndex;
            T item;
            switch (e.ListChangedType) {
                case ListChangedType.ItemAdded:
                    // I hope that a given item will appear only once in the list!  I have no way to be sure.
                    newIndex = e.NewIndex;
                    item = list[newIndex];
                    // Later source positions move up by one to make room for the new item.
                    foreach (ListItem item1 in this.viewIndex) {
                        if (item1.BaseIndex >= newIndex) {
                            item1.BaseIndex += 1;
                        }
                    }
                    // An unsorted view takes the new item in source order, a sorted one at its end. The
                    // filter is not applied, so the row that a grid's AddNew makes stays last, where
                    // the grid looks for it.
                    ListItem newItem = new ListItem(item, newIndex, sortProperties);
                    // For example, take an unsorted view with BaseIndex 0, 2, 3 after the shift
                    // and a new item at 1: the comparer compares BaseIndex, BinarySearch misses
                    // and returns the complement of 1, so the item goes in at view position 1.
                    viewIndex = this.sorted ? this.viewIndex.Count : ~this.viewIndex.BinarySearch(newItem, this.sortComparer);
                    this.viewIndex.Insert(viewIndex, newItem);
                    this.OnListChanged(new ListChangedEventArgs(e.ListChangedType, viewIndex));
                    break;
                case ListChangedType.ItemChanged:
                    // we need to loop through the viewIndex and find our index based on the original indexes
                    newIndex = e.NewIndex;
                    // A linear search; an item hidden by the filter has no view position, so its
                    // change is ignored even if the new values would now pass the filter.
                    viewIndex = GetViewPosition(newIndex);
                    if (viewIndex != -1) {
                        item = list[newIndex];
                        // A fresh entry recaches the sort values, but the view is not resorted, so
                        // the item stays where it was even if its keys changed.
                        this.viewIndex[viewIndex] = new ListItem(item, newIndex, sortProperties);
                    }
                    if (viewIndex != -1) {
                        this.OnListChanged(new ListChangedEventArgs(e.ListChangedType, viewIndex));
                    }
                    break;
                case ListChangedType.ItemDeleted:
                    newIndex = e.NewIndex;
                    // The position is looked up before BaseIndex values are shifted, while entries
                    // still hold the old positions.
                    viewIndex = GetViewPosition(newIndex);
                    // now we need to remove this item from our view
                    if (viewIndex != -1) {
                        this.viewIndex.RemoveAt(viewIndex);
                    }
                    // all item at indexes greater that this one need to have their positions decremented.
                    foreach (ListItem item1 in this.viewIndex) {
                        if (item1.BaseIndex > e.NewIndex) {
                            item1.BaseIndex -= 1;
                        }
                    }
                    // Deleting a filtered-out item shifts positions but raises no event.
                    if (viewIndex > -1) {
                        this.OnListChanged(new ListChangedEventArgs(e.ListChangedType, viewIndex));
                    }
                    break;
                default:
                    // Moves, resets and descriptor changes rebuild the whole view, which raises
                    // Reset.
                    UpdateView();
                    break;
            }
        }
        private int GetOriginalPosition(int viewPosition) {
            return viewIndex[viewPosition].BaseIndex;
        }
        /// <summary>
        /// CancelNew and EndNew get a view position; one outside the view is passed on unchanged.
        /// </summary>
        private int GetAddNewPosition(int viewPosition) {
            return (viewPosition >= 0 && viewPosition < viewIndex.Count) ? GetOriginalPosition(viewPosition) : viewPosition;
        }
        /// <summary>
        /// A linear scan that returns -1 when no entry has that source position, which covers -1
        /// itself and items hidden by the filter.
        /// </summary>
        private int GetViewPosition(int originaPosition) {
            int viewPosition = -1;
            for (int i = 0; i < this.viewIndex.Count; i++) {
                if (this.viewIndex[i].BaseIndex == originaPosition) {
                    viewPosition = i;
                    break;
                }
            }
            return viewPosition;
        }
        #region IList<T> Members

        /// <summary>
        /// Returns -1 both when the item is absent from the source and when the filter hides it;
        /// with duplicates, only the first source occurrence is considered.
        /// </summary>
        public int IndexOf(T item) {
            return GetViewPosition(list.IndexOf(item));
        }

        /// <summary>
        /// index goes to the source unchanged, so it is a source position, unlike RemoveAt and the
        /// indexer setter, which translate view positions.
        /// </summary>
        public void Insert(int index, T item) {
            list.Insert(index, item);
            UpdateView();
        }

        public void RemoveAt(int index) {
            list.RemoveAt(GetOriginalPosition(index));
            UpdateView();
        }

        public T this[int index] {
            get {
                return viewIndex[index].Item;
            }
            set {
                // The value replaces the source item behind view position index, then the view is
                // rebuilt, so the new item may move or drop out under the filter.
                list[GetOriginalPosition(index)] = value;
                UpdateView();
            }
        }

        #endregion

        #region ICollection<T> Members

        /// <summary>
        /// With an IBindingList source, the add also reaches SourceChanged and raises ItemAdded
        /// before this rebuild raises Reset.
        /// </summary>
        public void Add(T item) {
            list.Add(item);
            UpdateView();
        }

        public void AddRange(IEnumerable<T> collection) {
            // WARNING: Fires the ItemAdded for each item added to the list.
            IEnumerator<T> enumerator = collection.GetEnumerator();
            while (enumerator.MoveNext()) {
                list.Add(enumerator.Current);
            }
            UpdateView();
        }

        /// <summary>
        /// In this non-generic overload, each element is cast to T as it is added, and the view is
        /// rebuilt once at the end.
        /// </summary>
        public void AddRange(IEnumerable collection) {
            IEnumerator enumerator = collection.GetEnumerator();
            while (enumerator.MoveNext()) {
                list.Add((T)enumerator.Current);
            }
            UpdateView();
        }

        public void Clear() {
            list.Clear();
            UpdateView();
        }

        /// <summary>
        /// Searches the whole source, so items hidden by the filter still count as contained.
        /// </summary>
        public bool Contains(T item) {
            return list.Contains(item);
        }

        /// <summary>
        /// Copies the source in source order, not the filtered, sorted view.
        /// </summary>
        public void CopyTo(T[] array, int arrayIndex) {
            list.CopyTo(array, arrayIndex);
        }

        /// <summary>
        /// The size of the view, which is smaller than the source when the filter hides items.
        /// </summary>
        public int Count {
            get { return viewIndex.Count; }
        }

        public bool IsReadOnly {
            get { return list.IsReadOnly; }
        }

        /// <summary>
        /// The view is rebuilt only when something was actually removed.
        /// </summary>
        public bool Remove(T item) {
            bool removed = list.Remove(item);
            if (removed) {
                UpdateView();
            }

            return removed;
        }

        #endregion

        #region Enumeration helper classes

        /// <summary>
        /// Walks the view by position and reads each item from the source through BaseIndex. It
        /// shares the live viewIndex list, so a rebuild during enumeration changes what the
        /// remaining steps see instead of raising an error.
        /// </summary>
        private class ViewEnumerator : IEnumerator<T> {
            private IList<T> list;
            private List<ListItem> viewIndex;
            private int index;

            public ViewEnumerator(IList<T> list, List<ListItem> viewIndex) {
                this.list = list;
                this.viewIndex = viewIndex;
                Reset();
            }

            #region IEnumerator<T> Members

            public T Current {
                get { return list[this.viewIndex[this.index].BaseIndex]; }
            }

            #endregion

            #region IEnumerator Members

            object IEnumerator.Current {
                get { return list[this.viewIndex[this.index].BaseIndex]; }
            }

            /// <summary>
            /// Starting from -1 after Reset, this visits positions 0 to Count-1; on an empty view
            /// it returns false on the first call.
            /// </summary>
            public bool MoveNext() {
                if (index < this.viewIndex.Count - 1) {
                    index = index + 1;
                    return true;
                }
                else {
                    return false;
                }
            }

            public void Reset() {
                index = -1;
            }

            #endregion

            #region IDisposable Members
            private bool disposedValue;

            protected virtual void Dispose(bool disposing) {
                if (!this.disposedValue) {
                }
                this.disposedValue = true;
            }

            #region " IDisposable Support "
            public void Dispose() {
                Dispose(true);
                GC.SuppressFinalize(this);
            }

            ~ViewEnumerator() {
                Dispose(false);
            }
            #endregion
            #endregion
        }

        #endregion

        #region IEnumerable<T> Members

        public IEnumerator<T> GetEnumerator() {
            ViewEnumerator viewEnumerator = new ViewEnumerator(list, this.viewIndex);
            return viewEnumerator;
        }

        #endregion

        #region IEnumerable Members

        IEnumerator IEnumerable.GetEnumerator() {
            return GetEnumerator();
        }

        #endregion

        #region list item class

        /// <summary>
        /// One view row, holding the item, its source position, a selection flag and a cache of
        /// sort key values keyed by dotted property path.
        /// </summary>
        private class ListItem {
            private T item;
            // The index into the original unfiltered, unsorted storage collection
            private int baseIndex;
            private bool selected;

            /// <summary>
            /// Keyed by property path, such as "Address.City"; values stay until cleared or until
            /// the entry is recreated, so in the meantime a changed property is compared by its old
            /// value.
            /// </summary>
            private HybridDictionary itemValues = new HybridDictionary();

            public ListItem(T item, int baseIndex, List<SortDescription> propertiesDescriptions) {
                this.item = item;
                this.baseIndex = baseIndex;
                CachePropertyValues(propertiesDescriptions);
            }

            public ListItem(T item, int baseIndex) {
                this.item = item;
                this.baseIndex = baseIndex;
            }

            public T Item {
                get { return item; }
            }

            public int BaseIndex {
                get { return baseIndex; }
                set { baseIndex = value; }
            }

            public bool Selected {
                get { return this.selected; }
                set { this.selected = value; }
            }
            /// <summary>
            /// Reads from the cache and walks the property chain only on a miss; a null result is
            /// cached too, since the check is on the key.
            /// </summary>
            public object GetPropertyValue(ReadOnlyCollection<PropertyDescriptor> propertyChain) {
                string propName = this.GetPropertyString(propertyChain);
                if (!this.itemValues.Contains(propName)) {
                    this.itemValues[propName] = PropertyUtilities.GetPropertyValue(propertyChain, item);
                }
                return this.itemValues[propName];
            }

            /// <summary>
            /// Fills the cache for every active key up front, so sorting reads stored values
            /// instead of calling property getters at each comparison.
            /// </summary>
            public void CachePropertyValues(List<SortDescription> properties) {
                foreach (SortDescription description in properties) {
                    string propName = GetPropertyString(description.PropertyChain.AsReadOnly());
                    this.itemValues[propName] = PropertyUtilities.GetPropertyValue(description.PropertyChain.AsReadOnly(), item);
                }
            }
            public void ClearCachedPropertyValues() {
                this.itemValues.Clear();
            }

            private string GetPropertyString(ReadOnlyCollection<PropertyDescriptor> propertyChain) {
                StringBuilder propertyChainName = new StringBuilder();
                foreach (PropertyDescriptor property in propertyChain) {
                    if (propertyChainName.Length > 0) {
                        propertyChainName.Append(".");
                    }
                    propertyChainName.Append(property.Name);
                }
                return propertyChainName.ToString();
            }

        }

        /// <summary>
        /// One sort key: a property path from T to the value, plus a direction.
        /// </summary>
        private class SortDescription {
            private ListSortDirection direction;
            private List<PropertyDescriptor> propertyChain = new List<PropertyDescriptor>();

            public SortDescription(List<PropertyDescriptor> propertyChain, ListSortDirection direction) {
                this.propertyChain = propertyChain;
                this.direction = direction;
            }

            public List<PropertyDescriptor> PropertyChain {
                get { return this.propertyChain; }
            }

            public ListSortDirection Direction {
                get { return this.direction; }
            }
        }
        #region comparer class
        /// <summary>
        /// Compares view entries by the active criteria; with none set it compares source
        /// positions, which is how an unsorted view keeps source order.
        /// </summary>
        private class SortComparer : IComparer<ListItem> {
            private List<SortDescription> sortDescriptionCollection;
            private SortDescription sortDescription;

            /// <summary>
            /// Strategy determination - unsorted
            /// </summary>
            public void SetSortCriteria() {
                this.sortDescriptionCollection = null;
                this.sortDescription = null;
            }

            /// <summary>
            /// Strategy determination - sort one property
            /// </summary>
            /// <param name="description"></param>
            public void SetSortCriteria(SortDescription description) {
                this.sortDescription = description;
                this.sortDescriptionCollection = null;
            }

            /// <summary>
            /// Strategy determination - sort multiple properties
            /// </summary>
            /// <param name="descriptionCollection"></param>
            public void SetSortCriteria(List<SortDescription> descriptionCollection) {
                this.sortDescription = null;
                this.sortDescriptionCollection = descriptionCollection;
            }

            #region IComparer<T> Members
            /// <summary>
            /// A single key wins over a collection when both are set; an empty collection falls
            /// back to source order.
            /// </summary>
            int IComparer<ListItem>.Compare(ListItem x, ListItem y) {
                if (sortDescription != null) {
                    // sorting on 1 column
                    object xValue = x.GetPropertyValue(this.sortDescription.PropertyChain.AsReadOnly());
                    object yValue = y.GetPropertyValue(this.sortDescription.PropertyChain.AsReadOnly());

                    return CompareValues(xValue, yValue, this.sortDescription.Direction);
                }

                if (sortDescriptionCollection != null && 0 < sortDescriptionCollection.Count) {
                    return MultiPropertyComparer(x, y);
                }

                return x.BaseIndex.CompareTo(y.BaseIndex);

            }
            /// <summary>
            /// For example, with x null and y an int 5, x is not comparable, so y.CompareTo(null)
            /// gives a positive value that is negated to negative, and null sorts first when
            /// ascending and last when descending. When neither value is comparable, their strings
            /// are compared under current-culture rules.
            /// </summary>
            private int CompareValues(object xValue, object yValue, ListSortDirection sortDirection) {
                int compareResult = 0;
                bool valueComparable = false;

                IComparable xComparableValue = xValue as IComparable;
                if (xComparableValue != null) {
                    // Only x's comparer is used when it exists. When only y is comparable,
                    // y.CompareTo(x) is negated to keep the sense of x against y.
                    compareResult = xComparableValue.CompareTo(yValue);
                    valueComparable = true;
                }
                else {
                    IComparable yComparableValue = yValue as IComparable;
                    if (yComparableValue != null) {
                        compareResult = -yComparableValue.CompareTo(xValue);
                        valueComparable = true;
                    }
                }
                if (!valueComparable) {
                    compareResult = string.Compare(Convert.ToString(xValue, CultureInfo.CurrentCulture), Convert.ToString(yValue, CultureInfo.CurrentCulture));
                }

                if (sortDirection == ListSortDirection.Descending) {
                    compareResult *= -1;
                }
                return compareResult;

            }
            /// <summary>
            /// Keys are tried in order and the first nonzero result decides; for "Last ASC, First
            /// DESC", two items with the same Last are ordered by First, reversed.
            /// </summary>
            private int MultiPropertyComparer(ListItem x, ListItem y) {
                int result = 0;
                for (int i = 0; i < this.sortDescriptionCollection.Count && result == 0; i++) {
                    SortDescription description = sortDescriptionCollection[i];
                    object xValue = x.GetPropertyValue(description.PropertyChain.AsReadOnly());
                    object yValue = y.GetPropertyValue(description.PropertyChain.AsReadOnly());
                    result = CompareValues(xValue, yValue, description.Direction);
                }
                return result;
            }
            #endregion

        }
        #endregion

        #endregion

        #region list changed notifications
        
        /// <summary>
        /// The synchronized accessors lock on the instance while a delegate is combined or removed.
        /// </summary>
        public event ListChangedEventHandler ListChanged {
            [MethodImpl(MethodImplOptions.Synchronized)]
            add { this.onListChanged += value; }
            [MethodImpl(MethodImplOptions.Synchronized)]
            remove { this.onListChanged -= value; }
        }

        /// <summary>
        /// Calls each subscriber separately: a handler on a Control whose InvokeRequired is true
        /// runs on that control's UI thread through the blocking Invoke, and other handlers run on
        /// the calling thread through DynamicInvoke.
        /// </summary>
        protected virtual void OnListChanged(ListChangedEventArgs e) {
            if ((this.onListChanged != null) && (this.fireListChangeEvent)) {
                Delegate[] invocationList = this.onListChanged.GetInvocationList();
                foreach (Delegate t1 in invocationList) {
                    Control syncTarget = t1.Target as Control;
                    if (((syncTarget != null) && syncTarget.InvokeRequired)) {
                        syncTarget.Invoke(t1, new object[] { this, e });
                    }
                    else {
                        t1.DynamicInvoke(new object[] { this, e });
                    }
                }
            }
        }
 
        #endregion
        #region IBindingListView Members

        public void AddIndex(System.ComponentModel.PropertyDescriptor property) {
            if (supportsBinding) {
                bindingList.AddIndex(property);
            }
        }

        /// <summary>
        /// Without a binding source, no item is created and default(T) is returned. With a source
        /// that reports the add through ListChanged, the new item reaches the view through
        /// SourceChanged, at the end of the view when sorted.
        /// </summary>
        public object AddNew() {
            T newItem;
            if (supportsBinding) {
                newItem = (T)bindingList.AddNew();
            }
            else {
                newItem = default(T);
            }

            return newItem;
        }

        public bool AllowEdit {
            get { return (supportsBinding && bindingList.AllowEdit);  }
        }

        public bool AllowNew {
            get { return (supportsBinding && bindingList.AllowNew); }
        }

        public bool AllowRemove {
            get { return (supportsBinding && bindingList.AllowRemove); }
        
        }

        /// <summary>
        /// Leaves sortPropertyDescriptionCollection as it is; SortView uses the single description
        /// first, so the new key decides the order.
        /// </summary>
        public void ApplySort(System.ComponentModel.PropertyDescriptor property, System.ComponentModel.ListSortDirection direction) {
            // sort on a single property - create the associated property chain
            List<PropertyDescriptor> propertyChain = new List<PropertyDescriptor>();
            propertyChain.Add(property);
            this.sortPropertyDescription = new SortDescription(propertyChain, direction);
            SortView(true);
        }

        /// <summary>
        /// propertyName may be a dotted path; the result is a view position.
        /// </summary>
        public int Find(string propertyName, object key) {
            // get the list of properties that make up the property chain (when passed more than one separated by '.')
            // if any single property in the chain is not found the entire chain fails and GetPropertyChain returns an empty list.
            List<PropertyDescriptor> properties = PropertyUtilities.GetPropertyChain(typeof(T), propertyName);
            if (properties != null && 0 < properties.Count) {
                return Find(properties.AsReadOnly(), key);
            }
            return -1; // -1 means not found
        }

        /// <summary>
        /// Scans the view in order and returns the first match by object.Equals; since a null link
        /// in the chain yields null, a null key also matches items whose path is broken by a null.
        /// </summary>
        public int Find(ReadOnlyCollection<PropertyDescriptor> propertyChain, object key) {
            int foundAt = -1;
            for (int i = 0; i < Count; i++) {
                T item = this[i];
                if (object.Equals(PropertyUtilities.GetPropertyValue(propertyChain, item), key)) {
                    foundAt = i;
                    break;
                }
            }
            return foundAt;
        }

        /// <summary>
        /// Reads a single property directly and returns the first view position with an equal
        /// value, or -1.
        /// </summary>
        public int Find (PropertyDescriptor property, object key) {
            for (int i = 0; i < Count; i++) {
                T item = this[i];
                if (object.Equals(property.GetValue(item), key)) {
                    return i;
                }
            }
            return -1;
        }

        public bool IsSorted {
            get { return this.sorted; } 
        }

        public void RemoveIndex(System.ComponentModel.PropertyDescriptor property) {
            if (supportsBinding) {
                bindingList.RemoveIndex(property);
            }
        }

        public void RemoveSort() {
            UndoSort();
        }

        /// <summary>
        /// Ascending whenever no single key is set, including during multi-key sorts.
        /// </summary>
        public System.ComponentModel.ListSortDirection SortDirection {
            get {
                ListSortDirection direction = ListSortDirection.Ascending;
                if (this.sortPropertyDescription != null) {
                    direction = this.sortPropertyDescription.Direction;
                }
                return direction;
            }
        }

        /// <summary>
        /// Null for multi-key sorts and for single keys whose property path is longer than one
        /// step.
        /// </summary>
        public System.ComponentModel.PropertyDescriptor SortProperty {
            get {
                if (this.sortPropertyDescription != null && this.sortPropertyDescription.PropertyChain.Count == 1) {
                    return this.sortPropertyDescription.PropertyChain[0];
                }
                return null;
            }
        }

        public System.Collections.ObjectModel.ReadOnlyCollection<System.ComponentModel.PropertyDescriptor> SortPropertyChain {
            get {
                return this.sortPropertyDescription.PropertyChain.AsReadOnly();
            }
        }

        public bool SupportsChangeNotification {
            get { return true; }
        }

        public bool SupportsSearching {
            get{ return true; }
        }

        public bool SupportsSorting {
            get { return true; }
        }

        #endregion

        #region IList Members

        /// <summary>
        /// After the add and rebuild, returns the view position of the last source item, where Add
        /// places the new item; 0 when the filter hides it.
        /// </summary>
        public int Add(object value) {
            this.Add((T)value);
            // return the index where it ended up - if not found return 0
            int index = GetViewPosition(list.Count - 1);
            if (index > -1) {
                return index;
            }
            return 0;
            
        }

        public bool Contains(object value) {
            return Contains((T)value);
        }

        public int IndexOf(object value) {
            return IndexOf((T)value);
        }

        public void Insert(int index, object value) {
            Insert(index, (T)value);
        }

        public bool IsFixedSize {
            get { return false; }
        }

        public void Remove(object value) {
            Remove((T)value);
        }

        object System.Collections.IList.this[int index] {
            get {
                return this[index];
            }
            set {
                this[index] = (T)value;
            }
        }

        #endregion

        #region ICollection Members

        /// <summary>
        /// Casts to T[], so an array of another element type throws InvalidCastException.
        /// </summary>
        public void CopyTo(Array array, int index) {
            CopyTo((T[])array, index);
        }

        public bool IsSynchronized {
            get { return false; }
        }
        
        /// <summary>
        /// The source list is the lock object, so code that locks the source and code that locks
        /// SyncRoot share one lock.
        /// </summary>
        public object SyncRoot {
            get { return list; }
        }

        #endregion

        #region ICancelAddNew Members

        /// <summary>
        /// The itemIndex is a view position and is translated to its source position when it lies
        /// within the view.
        /// </summary>
        public void CancelNew(int itemIndex) {
            ICancelAddNew cancelable = list as ICancelAddNew;
            int baseIndex = GetAddNewPosition(itemIndex);
            if (cancelable != null) {
                cancelable.CancelNew(baseIndex);
            }
            else {
                // Without ICancelAddNew support, the pending item is removed outright at its
                // translated source position and the view is rebuilt.
                list.RemoveAt(baseIndex);
                UpdateView();
            }
        }

        /// <summary>
        /// Does nothing for a source without ICancelAddNew; the item added by AddNew stays where it
        /// is.
        /// </summary>
        public void EndNew(int itemIndex) {
            ICancelAddNew cancelable = list as ICancelAddNew;
            if (cancelable != null) {
                cancelable.EndNew(GetAddNewPosition(itemIndex));
            }
        }

        #endregion

        #region IBindingListView Members

        /// <summary>
        /// Every ListSortDescription becomes a one-step key, compared in the collection's order;
        /// the single-key field is cleared so that this collection applies.
        /// </summary>
        public void ApplySort(ListSortDescriptionCollection sorts) {
            this.sortPropertyDescription = null;
            this.sortPropertyDescriptionCollection = new List<SortDescription>();
            foreach (ListSortDescription description in sorts) {
                List<PropertyDescriptor> propertyChain = new List<PropertyDescriptor>();
                propertyChain.Add(description.PropertyDescriptor);
                SortDescription sortDescription = new SortDescription(propertyChain, description.SortDirection);
                sortPropertyDescriptionCollection.Add(sortDescription);
            }
            SortView(true);

        }

        /// <summary>
        /// Goes through Filter, so the view is rebuilt only if a filter was set.
        /// </summary>
        public void RemoveFilter() {
            Filter = string.Empty;

        }

        public ListSortDescriptionCollection SortDescriptions {
            get {
                /***
                    * Currently it is not supported to return the sort description collection
                    * it would necessitate creating a new collection with references to the same
                    * property objects and direction enums, return that collection and hope that 
                    * it is not manipulated as it will have no effect on the sorting, but will provide false
                    * data.
                    **/
                return null;
            }
        }

        public bool SupportsAdvancedSorting {
            get { return true; }
        }

        public bool SupportsFiltering {
            get { return true; }
        }

        #endregion

        #region Sorting and filtering


        /// <summary>
        /// A full rebuild: every entry is recreated with fresh caches and selection cleared, then
        /// sorted, then one Reset is raised. baseIndex counts every source item, kept or not, so it
        /// stays the source position; with source a, b, c and a filter keeping a and c, the view
        /// holds BaseIndex 0 and 2.
        /// </summary>
        public void UpdateView() {
            if (!this.fireUpdateView) {
                return;
            }
            int baseIndex = 0;
            viewIndex.Clear();
            List<SortDescription> sortProperties = GetSortProperties();
            // Read through the property so that a default engine exists before Evaluate is called.
            IFilterEngine engine = this.FilterEngine;
            // check filtering
            if (String.IsNullOrEmpty(filterString)) {
                foreach (T item in list) {
                    viewIndex.Add(new ListItem(item, baseIndex, sortProperties));
                    baseIndex++;
                }
                this.filtered = false;
            }
            else {
                foreach (T item in list) {
                    if (engine.Evaluate(item)) {
                        viewIndex.Add(new ListItem(item, baseIndex, sortProperties));
                    }
                    baseIndex++;
                }
                filtered = true;
            }

            // check sorting
            if (this.sorted) {
                // Passing false keeps SortView from raising its own Reset, so only the Reset below
                // is sent.
                SortView(false);
            }
            
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, 0));
        }

        #region private methods
        /// <summary>
        /// Pushes the current criteria to the comparer, updates sorted and sorts the view;
        /// List.Sort is not stable, so entries that compare equal may change their relative order.
        /// </summary>
        private void SortView(bool raiseListChanged) {
            if (sortPropertyDescription != null) {
                this.sortComparer.SetSortCriteria(sortPropertyDescription);
                this.sorted = true;
            }
            else if (sortPropertyDescriptionCollection != null) {
                this.sortComparer.SetSortCriteria(sortPropertyDescriptionCollection);
                this.sorted = true;
            }
            else {
                this.sortComparer.SetSortCriteria();
                this.sorted = false;
            }
            viewIndex.Sort(this.sortComparer);
            if (raiseListChanged) {
                OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, 0));
            }
        }
        /// <summary>
        /// With no criteria, the comparer orders by BaseIndex, so this sort restores source order
        /// among the filtered entries.
        /// </summary>
        private void UndoSort() {
            sortPropertyDescription = null;
            sortPropertyDescriptionCollection = null;
            SortView(true);
        }
        #endregion
        #endregion

        
    }
}
