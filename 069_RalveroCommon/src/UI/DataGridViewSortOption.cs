/*
 * Custom sort pipeline for a DataGridViewEx. OnSortCompare runs four stages in order, and each
 * stage is skipped once the event is handled, so an earlier stage decides and later ones only
 * break ties or supply a default. Empty-value placement comes first, then a per-column comparison
 * delegate, then tie-breaking over the sort column followed by SubSortColumns, and finally a
 * culture-aware value compare.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    ///   DataGridView 排序選項。
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class DataGridViewSortOption
    {
        /// <summary>
        /// Created with the culture that is current when the option is constructed, so later
        /// culture changes don't affect string order.
        /// </summary>
        private Comparer NormalComparer { get; } = new Comparer(CultureInfo.CurrentCulture);

        /// <summary>
        ///   當儲存格內容為空時是否放在最後。
        /// </summary>
        public bool ValueEmptyIsLast { get; set; }

        /// <summary>
        ///   比較儲存格內容的委派集。
        ///   <para>欄目: </para>
        ///   <para>數值2: 當下排序欄目的數值</para>
        /// </summary>
        public Dictionary<DataGridViewColumn, Comparison<DataGridViewCell>> Comparisons { get; } = new Dictionary<DataGridViewColumn, Comparison<DataGridViewCell>>();

        /// <summary>
        /// 當排序的結果有同等的情況時時，依此清單來進行額外的排序。
        /// </summary>
        public List<DataGridViewColumn> SubSortColumns { get; } = new List<DataGridViewColumn>();

        internal void OnSortCompare(DataGridViewEx dgv, DataGridViewSortCompareEventArgs e)
        {
            // Order matters: a custom comparison returning 0 still sets Handled, but the sub-sort
            // stage runs anyway because it only stops on a handled non-zero result.
            CompareForValueEmptyIsLast(dgv, e);
            CompareForComparisons(dgv, e);
            CompareForSubSortColumns(dgv, e);
            CompareForNormally(dgv, e);
        }

        private void CompareForValueEmptyIsLast(DataGridViewEx dgv, DataGridViewSortCompareEventArgs e)
        {
            if (e.Handled)
            {
                return;
            }

            e.SortResult = CompareForValueEmptyIsLast(dgv, dgv[e.Column, e.RowIndex1], dgv[e.Column, e.RowIndex2]);
            // Handled is set only on a non-zero result, so two empty cells or two non-empty cells
            // pass on to later stages.
            e.Handled = e.SortResult != 0;
        }

        private int CompareForValueEmptyIsLast(DataGridViewEx dgv, DataGridViewCell cell1, DataGridViewCell cell2)
        {
            if (ValueEmptyIsLast.Not())
            {
                return 0;
            }

            bool empty1 = (cell1.Value == null) || (cell1.Value.ToString().IsNullOrEmpty());
            bool empty2 = (cell2.Value == null) || (cell2.Value.ToString().IsNullOrEmpty());

            // Example: ascending, with cell1 "a" and cell2 empty, returns -1, which puts the empty
            // row second; in other orders the sign is flipped because the grid reverses results
            // for descending sorts, which keeps empties last either way.
            if (empty2 && empty1.Not())
            {
                return (dgv.SortOrder != SortOrder.Ascending) ? 1 : -1;
            }
            if (empty1 && empty2.Not())
            {
                return (dgv.SortOrder != SortOrder.Ascending) ? -1 : 1;
            }
            return 0;
        }

        private void CompareForComparisons(DataGridViewEx dgv, DataGridViewSortCompareEventArgs e)
        {
            if (e.Handled)
            {
                return;
            }
            var comp = Comparisons.ValueOrDefault(e.Column);
            if (comp == null)
            {
                return;
            }

            e.SortResult = comp(dgv[e.Column, e.RowIndex1], dgv[e.Column, e.RowIndex2]);
            // Handled is set even on 0, so CompareForNormally never overrides a custom delegate.
            e.Handled = true;
        }

        private void CompareForSubSortColumns(DataGridViewEx dgv, DataGridViewSortCompareEventArgs e)
        {
            if (SubSortColumns.IsNullOrEmpty())
            {
                return;
            }
            if (e.Handled && (e.SortResult != 0))
            {
                return;
            }

            // The sort column goes first and Distinct drops repeats: sorting on Name with
            // SubSortColumns Age and Name compares Name, then Age.
            var cols = new List<DataGridViewColumn> { e.Column };
            cols.AddRange(SubSortColumns);
            var colsDistinct = cols.Distinct().ToList();

            // Each column applies empty placement, then its delegate or CompareNormally; the first
            // non-zero result wins, and if every column ties the result stays 0 but handled.
            e.Handled = true;
            foreach (var column in colsDistinct)
            {
                var celll = dgv[column, e.RowIndex1];
                var cellr = dgv[column, e.RowIndex2];

                e.SortResult = CompareForValueEmptyIsLast(dgv, celll, cellr);
                if (e.SortResult != 0)
                {
                    return;
                }

                var comp = Comparisons.ValueOrDefault(column);
                if (comp == null)
                {
                    comp = CompareNormally;
                }
                e.SortResult = comp(celll, cellr);
                if (e.SortResult != 0)
                {
                    return;
                }
            }
        }

        private void CompareForNormally(DataGridViewEx dgv, DataGridViewSortCompareEventArgs e)
        {
            if (e.Handled)
            {
                return;
            }

            e.SortResult = CompareNormally(dgv[e.Column, e.RowIndex1], dgv[e.Column, e.RowIndex2]);
            e.Handled = true;
        }

        /// <summary>
        ///   比較儲存格內容是否相等。
        /// </summary>
        /// <param name="cell1">儲存格1。</param>
        /// <param name="cell2">儲存格2。</param>
        /// <returns>比較結果。</returns>
        public int CompareNormally(DataGridViewCell cell1, DataGridViewCell cell2)
        {
            var value1 = cell1.Value;
            var value2 = cell2.Value;

            // Null sorts before any non-null value, and two nulls are equal.
            if (value1 == null)
            {
                return (value2 == null) ? 0 : -1;
            }
            if (value2 == null)
            {
                return 1;
            }

            if (value1.GetType() == value2.GetType())
            {
                return NormalComparer.Compare(value1, value2);
            }

            // Mixed types fall back to text: an int 10 against a string "9" compares "10" with
            // "9".
            value1 = value1.ToString();
            value2 = value2.ToString();

            return NormalComparer.Compare(value1, value2);
        }
    }
}
