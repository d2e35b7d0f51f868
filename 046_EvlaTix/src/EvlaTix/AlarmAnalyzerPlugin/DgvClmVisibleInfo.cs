/*
 * Visibility setting for one grid column, identified either by a column name or by a DgvClmKey.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using System;

namespace EvlaTix.AlarmAnalyzerPlugin
{
    class DgvClmVisibleInfo
    {
        public DgvClmKey ClmKey { get; set; }
        public bool Visible { get; set; }

        /// <summary>
        /// A set ColumnName wins: its header text is used, or an empty string if the grid lacks the
        /// column. Otherwise the label is the key type's header plus "No." and the one-based
        /// number, so No 0 shows as No.1.
        /// </summary>
        public string GetName(DataGridViewEx dgv)
        {
            if (ColumnName.IsNullOrEmpty().Not())
            {
                return dgv.Columns.Contains(ColumnName).Not() ?
                    "" :
                    dgv.Columns[ColumnName].HeaderText;
            }

            return $"{ClmKey.Type.HeaderStr()}No.{ClmKey.No + 1}";
        }

        public string ColumnName { get; set; } = "";

        /// <summary>
        /// Compares identity only; Visible is ignored.
        /// </summary>
        public bool EqualsKey(DgvClmVisibleInfo info)
        {
            if (ColumnName != info.ColumnName)
            {
                return false;
            }
            if (ClmKey.Equals(info.ClmKey).Not())
            {
                return false;
            }

            return true;
        }

        public DgvClmVisibleInfo Clone() => new DgvClmVisibleInfo {ColumnName = ColumnName, ClmKey = ClmKey, Visible = Visible };
    }
}
