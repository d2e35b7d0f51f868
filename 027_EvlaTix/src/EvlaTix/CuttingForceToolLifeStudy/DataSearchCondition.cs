/*
 * Holds the search condition for one machine and tool over a date range, with the ToolIsH flag,
 * and reads and writes it as an INI config through ConfigBase. The machine info is stored as its
 * own child section, and Validate reduces the dates to whole days.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using System;

namespace EvlaTix.CuttingForceToolLifeStudy
{
    /// <summary>検索条件</summary>
    internal class DataSearchCondition : ConfigBase
    {
        /// <summary>装置情報</summary>
        public MachineInfo TargetMc { get; set; } = new MachineInfo();
        /// <summary>工具番号</summary>
        public int TargetTool { get; set; } = Tool.InvalidNo;

        /// <summary>開始</summary>
        public DateTime StartDate { get; set; }
        /// <summary>終了</summary>
        public DateTime EndDate { get; set; }

        /// <summary>Hタレ工具かどうか</summary>
        public bool ToolIsH { get; set; }

        /// <summary>
        /// Built anew on every access and bound to this instance, so each read or write maps the
        /// current property values.
        /// </summary>
        private IniFlow<DataSearchCondition> Flow
        {
            get
            {
                var flow = new IniFlow<DataSearchCondition>(this);
                flow.AddChildConfig(TargetMc, nameof(TargetMc));

                // ロード＆セーブ
                flow.Add(x => x.TargetTool, Tool.InvalidNo);
                flow.Add(x => x.StartDate, forceLoad: true);
                flow.Add(x => x.EndDate, forceLoad: true);
                flow.Add(x => x.ToolIsH, false);

                return flow;
            }
        }

        public override void Validate()
        {
            // 時刻はあんまし使わないので切り捨てる
            StartDate = StartDate.Date;
            EndDate = EndDate.Date;
            // A start after the end is pulled back to it: start on the 10th and end on the 3rd
            // gives a single-day range on the 3rd.
            if (StartDate > EndDate) { StartDate = EndDate; }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
