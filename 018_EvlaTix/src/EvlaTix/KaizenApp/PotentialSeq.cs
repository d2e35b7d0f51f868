using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.ToolRelated;
using Ralvero.Common.Data;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb.SearchConditions;

namespace EvlaTix.KaizenApp
{
    /// <summary>The potential detail of step 3P: the cutting conditions of the selected process and tool</summary>
    internal static class PotentialSeq
    {
        /// <summary>The first selected machine's cutting conditions in the period of the selected process (part, process,
        /// main program) and tool (a cutting condition holds its tool's number alone)</summary>
        public static Step3PotentialData SearchPotentials(KaizenStepSeq seq)
        {
            var config = seq.Config;
            var condition = new CuttingConditionSearchCondition
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = config.CurrentMcIds.Take(1).ToList(),
                FromDate = config.FromDate,
                ToDate = config.ToDate,
            };
            var process = config.ProcessInfo;
            var conditions = Program.Viewer.Service.SearchDwhCuttingCondition3(condition).ResultList
                .Where(x => (string.IsNullOrEmpty(process.PartsNum) || x.WorkPartsNo == process.PartsNum)
                            && (string.IsNullOrEmpty(process.ProcessName) || x.ProcessName == process.ProcessName)
                            && (string.IsNullOrEmpty(process.PrgName) || x.MainPrgName == process.PrgName)
                            && (config.ToolInfo.IsInvalid || x.ToolNo.ToInt(ToolBase.InvalidNo) == config.ToolInfo.ToolNo))
                .ToList();
            return new Step3PotentialData { Conditions = conditions };
        }
    }
}
