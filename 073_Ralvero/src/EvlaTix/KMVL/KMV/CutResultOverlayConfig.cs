using System;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;

namespace EvlaTix.KMV
{
    /// <summary>What the cutting result overlay screen draws: a machine's process, its period and how many results</summary>
    public class CutResultOverlayConfig : ConfigBase
    {
        public MachineInfo TargetMc { get; set; } = new MachineInfo();
        public PipeProcessInfo TargetProcess { get; set; } = new PipeProcessInfo();
        public DateTime BeginDate { get; set; }
        public DateTime EndDate { get; set; }
        /// <summary>The result selected first</summary>
        public DateTime SelectedBeginDate { get; set; }
        /// <summary>At most this many results are drawn</summary>
        public int MaxCount { get; set; }
        /// <summary>The tool drawn; Tool.InvalidNo for all</summary>
        public int ToolNo { get; set; }
        /// <summary>What is drawn for each run</summary>
        public CutResultOverlayDataType DataType { get; set; }
        /// <summary>The sampling condition the high-sampling types read</summary>
        public HighSpeedSamplingSetting SelectedHighSpeedSampling { get; set; } = new HighSpeedSamplingSetting();

        /// <summary>The machine and process are objects: copied as they are, beside the values the ini holds</summary>
        public override void CopyFrom(ConfigBase config)
        {
            base.CopyFrom(config);
            var src = (CutResultOverlayConfig)config;
            TargetMc = src.TargetMc;
            TargetProcess = src.TargetProcess;
            SelectedHighSpeedSampling = src.SelectedHighSpeedSampling;
        }

        /// <summary>Makes the period run forward (the editor's dates may be picked in either order)</summary>
        public void Validated()
        {
            if (EndDate < BeginDate) (BeginDate, EndDate) = (EndDate, BeginDate);
        }

        protected override bool ReadInner(IniBase ini)
        {
            BeginDate = new DateTime(ini.GetValue(nameof(BeginDate), 0L));
            EndDate = new DateTime(ini.GetValue(nameof(EndDate), 0L));
            SelectedBeginDate = new DateTime(ini.GetValue(nameof(SelectedBeginDate), 0L));
            MaxCount = ini.GetValue(nameof(MaxCount), 0);
            ToolNo = ini.GetValue(nameof(ToolNo), 0);
            DataType = (CutResultOverlayDataType)ini.GetValue(nameof(DataType), 0);
            // the machine, process and sampling setting as child configs (a share file opens the same overlay)
            TargetMc.ReadChild(ini, nameof(TargetMc));
            TargetProcess.ReadChild(ini, nameof(TargetProcess));
            SelectedHighSpeedSampling.ReadChild(ini, nameof(SelectedHighSpeedSampling));
            return true;
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue(nameof(BeginDate), BeginDate.Ticks);
            ini.SetValue(nameof(EndDate), EndDate.Ticks);
            ini.SetValue(nameof(SelectedBeginDate), SelectedBeginDate.Ticks);
            ini.SetValue(nameof(MaxCount), MaxCount);
            ini.SetValue(nameof(ToolNo), ToolNo);
            ini.SetValue(nameof(DataType), (int)DataType);
            return TargetMc.WriteChild(ini, all, nameof(TargetMc)) && TargetProcess.WriteChild(ini, all, nameof(TargetProcess))
                && SelectedHighSpeedSampling.WriteChild(ini, all, nameof(SelectedHighSpeedSampling));
        }
    }
}
