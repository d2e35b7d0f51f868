using System;

using Ralvero.Common;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// DataGridView를 쉽게 사용하기 위한 기능들을 제공하는 정적 클래스입니다.
    /// </summary>
    public static class DataGridViewComboBoxCellMixIn
    {
        /// <summary>
        /// Looks the value up by its string form, so it finds only string items. A null value
        /// searches for "", and -1 means no match.
        /// </summary>
        public static int SelectedIndex(this DataGridViewComboBoxCell cell)
        {
            string text = "";
            if (cell.Value != null)
            {
                text = cell.Value.ToString();
            }
            return cell.Items.IndexOf(text);
        }

        /// <summary>
        /// 콤보박스의 항목을 지정합니다.
        /// </summary>
        /// <typeparam name="T">콤보박스에 추가된 항목 객체의 형식</typeparam>
        /// <param name="cbo">콤보박스 객체</param>
        /// <param name="item">항목 객체</param>
        public static void SelectItem<T>(this DataGridViewComboBoxCell cbo, T item)
        {
            // The first match wins. An item matches either as a T itself or as a Nameable<T> whose
            // Value equals item. If nothing matches, the current value is left unchanged.
            foreach (var obj in cbo.Items)
            {
                if (obj is T && ((T)obj).EqualsPreferIComparable(item))
                {
                    cbo.Value = obj;
                    return;
                }
                else if (obj is Nameable<T> && ((Nameable<T>)obj).Value.EqualsPreferIComparable(item))
                {
                    cbo.Value = obj;
                    return;
                }
            }
        }

        /// <summary>
        /// 콤보박스의 항목을 지정합니다.
        /// </summary>
        /// <param name="cbo">콤보박스 객체</param>
        /// <param name="item">항목 객체</param>
        internal static void SelectItemByStr(this DataGridViewComboBoxCell cbo, string item)
        {
            // Matches items by ToString with an ordinal-style CompareTo. A null item or no match
            // leaves the value unchanged.
            if (item == null) return;
            foreach (var obj in cbo.Items)
            {
                if (obj != null && obj.ToString().CompareTo(item) == 0)
                {
                    cbo.Value = obj;
                    return;
                }
            }
        }

        /// <summary>
        /// 콤보박스에서 선택된 객체를 반환합니다.
        /// </summary>
        /// <typeparam name="T">콤보박스에 추가된 항목 객체의 형식</typeparam>
        /// <param name="cbo">콤보박스 객체</param>
        /// <returns>선택된 항목 객체</returns>
        public static T SelectedItem<T>(this DataGridViewComboBoxCell cbo)
        {
            // A string value that is not T is resolved by Name against Nameable<T> items. When
            // nothing resolves, default(T) is returned, which cannot be told apart from a real
            // default value.
            if (cbo.Value is T)
                return (T)cbo.Value;
            else if (cbo.Value is Nameable<T>)
                return ((Nameable<T>)cbo.Value).Value;
            else if (cbo.Value is string)
            {
                foreach (var obj in cbo.Items)
                    if (obj is Nameable<T> && (obj as Nameable<T>).Name == (string)cbo.Value)
                        return (obj as Nameable<T>).Value;
            }
            return default(T);
        }
    }
}
