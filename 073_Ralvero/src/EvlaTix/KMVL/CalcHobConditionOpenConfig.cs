using System;
using EvlaTix.KMLib;

namespace EvlaTix.KMVL
{
    /// <summary>
    /// 加工条件密　Open時に指定する条件
    /// </summary>
    public class CalcHobConditionOpenConfig
    {
        /// <summary>
        /// 対象設備情報
        /// </summary>
        public MachineInfo McInfo { get; set; }
        /// <summary>
        /// 調査対象加工開始日
        /// </summary>
        public DateTime ProcessBeginDate { get; set; }
    }
}
