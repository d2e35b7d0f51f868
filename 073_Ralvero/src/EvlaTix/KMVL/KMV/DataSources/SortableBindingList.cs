using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;

namespace EvlaTix.KMV.DataSources
{
    /// <summary>A grid's data source whose column header click sorts the rows by that property</summary>
    public class SortableBindingList<T> : BindingList<T>
    {
        bool sorted;
        ListSortDirection direction;
        PropertyDescriptor property;

        public SortableBindingList(IList<T> items) : base(items.ToList())
        {
        }

        protected override bool SupportsSortingCore => true;
        protected override bool IsSortedCore => sorted;
        protected override ListSortDirection SortDirectionCore => direction;
        protected override PropertyDescriptor SortPropertyCore => property;

        protected override void ApplySortCore(PropertyDescriptor prop, ListSortDirection dir)
        {
            var items = (List<T>)Items;
            var ordered = items.OrderBy(x => prop.GetValue(x), Comparer<object>.Default).ToList();
            if (dir == ListSortDirection.Descending) ordered.Reverse();
            items.Clear();
            items.AddRange(ordered);
            (sorted, direction, property) = (true, dir, prop);
            OnListChanged(new ListChangedEventArgs(ListChangedType.Reset, -1));
        }

        protected override void RemoveSortCore()
        {
            sorted = false;
        }
    }
}
