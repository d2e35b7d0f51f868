/*
 * Registers program evaluation with the viewer: it supplies the menu entry, plugin-wide Config,
 * resource strings and an extra Excel sheet for cut results. Each entry path creates a new
 * ProgramEvaluationSeq: the menu, a saved share config, or a request for one machine and process.
 * Each window therefore gets its own copy of the search settings.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using OfficeOpenXml;
using System;
using System.Collections.Generic;

namespace EvlaTix.ProgramEvaluationPlugin
{
    public class ViewerPlugin : ViewerPluginBase.ViewerPluginBase
    {
        public override string Name => GetType().GetAssemblyName();

        public static Ralvero.Common.ResString ResStr { get; } = new Ralvero.Common.ResString(Resources.CommonResString.ResourceManager);

        /// <summary>
        /// The one plugin-wide config that each ProgramEvaluationSeq copies from when created and
        /// writes back to when its form closes.
        /// </summary>
        internal static Config Config { get; } = new Config();

        public override IList<MenuItem> GetMenuItems()
        {
            // When no machine is accessible, null is returned and this plugin adds no menu item.
            if (Program.Viewer.ServerInfo.AccessableMcExists.Not())
            {
                return null;
            }

            return new List<MenuItem>
            {
                new MenuItem
                (
                    GetResStr(1),
                    () =>
                    {
                        // Opens with no share config, so the form starts from the copied settings
                        // and the default one-month range.
                        new ProgramEvaluationSeq().Show(null);
                    },
                    Properties.Resources.ProgramEvaluation,
                    2000,
                    KMLib.MenuCategory.InspectionAnalysis,
                    GetResStr(2),
                    MenuId
                ),
            };
        }

        public static string MenuId => "15CAA774-A5A8-4324-83D0-5E6335AD991B";

        public override bool Init()
        {
            return true;
        }

        public override bool Term()
        {
            return true;
        }

        public override ConfigBase GetConfig()
        {
            return Config;
        }

        public override DataShareConfigBase ReadShareConfig(string configGuid, string filePath)
        {
            // Only files tagged with this plugin's share GUID are read here; any other GUID yields
            // null.
            if (configGuid != ProgramEvaluationShareConfig.GUID)
            {
                return null;
            }
            var ret = new ProgramEvaluationShareConfig();
            ret.Read(filePath);
            return ret;
        }

        public override void OpenFronShareConfig(DataShareConfigBase shareConfig)
        {
            // Share configs of any other type are ignored without opening a window.
            var s = shareConfig as ProgramEvaluationShareConfig;
            if (s == null)
            {
                return;
            }

            new ProgramEvaluationSeq().Show(s);
        }

        public override void ShowProgramEvaluation(MachineInfo mcInfo, PipeProcessInfo process, DateTime processBeginDate)
        {
            // The range spans a day either side of the process start's date: a start at 10:30 on
            // day D gives D-1 00:00 to D+1 00:00. ProcessBeginDate is set so RefreshResult has a
            // process to read.
            var configure = new ProgramEvaluationShareConfig
            {
                SearchConfig =
                {
                    Mc = mcInfo,
                    BeginDate = processBeginDate.Date - 1.Day(),
                    EndDate = processBeginDate.Date + 1.Day(),
                    Process = process,
                    ProcessBeginDate = processBeginDate,
                }
            };
            new ProgramEvaluationSeq().Show(configure);
        }

        public override List<ExcelWorksheet> AddCutResultExcelSheet(ICutResult cutResult, ExcelWorkbook book)
        {
            // Sheet creation is handed to ProgramEvaluationExcel, which returns the sheets it
            // adds.
            return new ProgramEvaluationExcel(cutResult).Output(book);
        }

        static string GetResStr(int no)
        {
            return ResStr.Get(nameof(ViewerPlugin), no);
        }
    }
}
