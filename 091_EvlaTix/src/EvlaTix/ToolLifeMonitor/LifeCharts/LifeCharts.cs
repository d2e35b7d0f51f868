/*
 * Holds the data behind tool life charts. McIdInfo identifies a machine by ID and system number;
 * its equality and hash skip Name, so it works as a key in hashed collections. ToolLifeCharts
 * pairs a tool code with a list of processing periods. Each ToolChartInfo period has a start, an
 * end and a life state.
 */
using System;
using System.Collections.Generic;

using GalleVio;
using GalleVio.SqlServerModel;

using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.UI;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ToolLifeMonitor.Forms;

namespace EvlaTix.ToolLifeMonitor.LifeCharts
{
    /// <summary>
    /// 機械ID・系統番号の組
    /// </summary>
    internal struct McIdInfo : IEquatable<McIdInfo>
    {
        public string McId { get; set; }

        public int SystemNo { get; set; }

        public string Name { get; set; }

        /// <summary>
        /// Name is left out, so two values that differ only by Name are equal.
        /// </summary>
        public bool Equals(McIdInfo other)
        {
            return this.McId == other.McId && this.SystemNo == other.SystemNo;
        }

        public override bool Equals(object obj)
        {
            if (obj is McIdInfo)
            {
                var other = (McIdInfo)obj;
                return this.Equals(other);
            }
            return false;
        }

        public override int GetHashCode()
        {
            // Multiplication binds tighter than XOR, so this is (hash of McId × 397) ^ SystemNo,
            // with a null McId counted as 0. For example, a null McId with SystemNo 3 gives 0 ^ 3
            // = 3.
            return (this.McId != null ? this.McId.GetHashCode() : 0) * 397 ^ this.SystemNo;
        }
    }

    /// <summary>
    /// 工具の使用寿命履歴データ
    /// </summary>
    /// <remarks>
    /// 工具１本分の使用寿命履歴データ
    /// </remarks>
    public class ToolLifeCharts
    {
        /// <summary>
        /// 工具コード
        /// </summary>
        public string ToolNo { get; set; }

        /// <summary>
        /// Starts as an empty list, so periods can be added right away.
        /// </summary>
        internal List<ToolChartInfo> Charts { get; set; } = new List<ToolChartInfo>();
    }

    internal class ToolChartInfo
    {
        public DateTime ProcessStart { get; set; }
        public DateTime ProcessEnd { get; set; }
        public ToolLifeStateType LifeState { get; set; }
    }
}
