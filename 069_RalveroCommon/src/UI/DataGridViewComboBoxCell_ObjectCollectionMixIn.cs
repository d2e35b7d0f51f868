using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common;
using Ralvero.Common.Data;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// ObjectCollection 객체를 쉽게 사용하기 위한 기능들을 제공하는 정적 클래스입니다.
    /// </summary>
    public static class DataGridViewComboBoxCell_ObjectCollectionMixIn
    {
        /// <summary>
        /// ObjectCollection 객체의 항목을 추가합니다.
        /// </summary>
        /// <param name="collection">ObjectCollection 객체</param>
        /// <param name="items">문자열 항목 리스트</param>
        public static void Set(this DataGridViewComboBoxCell.ObjectCollection collection, IList<string> items)
        {
            // 내용이 변경되었는지 확인
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    // Stops checking at the first difference, which leads to a rebuild. Reaching
                    // the last index with everything equal returns early, so an unchanged list
                    // never clears the current selection.
                    if (!(collection[i] is string) || (collection[i] as string) != items[i])
                    {
                        break;
                    }
                    else if (i == collection.Count - 1)
                    {
                        // 변경되지 않은 경우 리턴
                        return;
                    }
                }
            }

            // Reached when the counts differ or a mismatch was found. With two empty lists, the
            // loop above never runs, so execution arrives here and clears an already empty
            // collection.
            collection.Clear();
            foreach (var item in items)
                collection.AddRange(new object[] { item });
        }

        /// <summary>
        /// ObjectCollection 객체의 항목을 추가합니다.
        /// </summary>
        /// <param name="collection">ObjectCollection 객체</param>
        /// <param name="items">문자열 항목 열거식</param>
        public static void Set(this DataGridViewComboBoxCell.ObjectCollection collection, IEnumerable<string> items)
        {
            // Copies the sequence into a list so that the count and index comparison in the IList
            // overload can be used.
            var list = new List<string>();
            foreach (var item in items)
                list.Add(item);
            collection.Set(list);
        }

        /// <summary>
        /// ObjectCollection 객체의 항목을 추가합니다.
        /// </summary>
        /// <param name="collection">ObjectCollection 객체</param>
        /// <param name="items">Nameable 형식의 항목 리스트</param>
        public static void Set<T>(this DataGridViewComboBoxCell.ObjectCollection collection, IList<Nameable<T>> items)
        {
            // 내용이 변경되었는지 확인
            if (collection.Count == items.Count)
            {
                for (int i = 0; i < collection.Count; i++)
                {
                    // An entry is unchanged only when it is a Nameable<T> with the same Name and
                    // an equal Value, so renaming an item alone is enough to trigger a rebuild.
                    if (!(collection[i] is Nameable<T>) || (collection[i] as Nameable<T>).Name != items[i].Name || !(collection[i] as Nameable<T>).Value.EqualsPreferIComparable(items[i].Value))
                    {
                        break;
                    }
                    else if (i == collection.Count - 1)
                    {
                        // 변경되지 않은 경우 리턴
                        return;
                    }
                }
            }

            collection.Clear();
            foreach (var item in items)
                collection.Add(item);
        }

        /// <summary>
        /// ObjectCollection 객체의 항목을 추가합니다.
        /// </summary>
        /// <param name="collection">ObjectCollection 객체</param>
        /// <param name="nameConvertFunc">항목을 이름으로 변환하는 함수</param>
        /// <param name="items">항목 리스트</param>
        public static void Set<T>(this DataGridViewComboBoxCell.ObjectCollection collection, Func<T, string> nameConvertFunc, IList<T> items)
        {
            // Wraps every item with its display name. nameConvertFunc is called once per item on
            // every call, even when the list then turns out to be unchanged.
            var list = new List<Nameable<T>>();
            foreach (var item in items)
                list.Add(new Nameable<T>(nameConvertFunc(item), item));
            collection.Set(list);
        }

        /// <summary>
        /// ObjectCollection 객체의 항목을 추가합니다.
        /// </summary>
        /// <param name="collection">ObjectCollection 객체</param>
        /// <param name="items">항목 리스트</param>
        /// <param name="nameConvertFunc">항목을 이름으로 변환하는 함수</param>
        public static void Set<T>(this DataGridViewComboBoxCell.ObjectCollection collection, IList<T> items, Func<T, string> nameConvertFunc)
        {
            collection.Set(nameConvertFunc, items);
        }
    }
}
