using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using EvlaTix.KMLib.Mc;

namespace EvlaTix.KMVL
{
    /// <summary>
    /// びびり振動抑制　コンフィグ
    /// </summary>
    public class ChatterSuppressionOpenConfig
    {
        /// <summary>
        /// 対象設備ID
        /// </summary>
        public string McId { get; set; } = "";
        /// <summary>
        /// 加工開始日時
        /// </summary>
        public DateTime ProcessBeginDate { get; set; }

        /// <summary>
        /// 対象プログラム区間
        /// </summary>
        public List<PrgSpan> TargetSpans { get; set; } = new List<PrgSpan>();

        /// <summary>
        /// コンフィグが有効か
        /// </summary>
        public bool Enabled =>
            McId.IsNullOrWhiteSpace().Not()
            && ProcessBeginDate.IsDefault().Not()
            && TargetSpans != null;
    }

}
