using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.OperationRates;
using OfficeOpenXml;

namespace EvlaTix.WelderProductivityPlugin
{
    /// <summary>
    /// 溶接生産性分析機能 シーケンス: the conditions (a copy of the plug-in's settings, written back at each search from the
    /// screen), the welders the user may pick, the columns, and the search of the welders' process ends grouped into results
    /// </summary>
    internal class WelderProductivitySeq : IDisposable
    {
        const int PageSize = 1000;

        public WelderProductivityConfig Config { get; } = new WelderProductivityConfig();

        /// <summary>The welders (arc welders and welding robots) the user sees</summary>
        public List<MachineInfo> Mcs { get; }

        public WelderProductivityResults Results { get; private set; } = new WelderProductivityResults();

        public List<WelderProductivityGridDisplayInfo> AllColumns { get; }

        WelderProductivityForm Form { get; set; }

        public WelderProductivitySeq()
        {
            Config.CopyFrom(ViewerPlugin.Config.WelderProductivity);
            Mcs = Program.Viewer.GetMachineInfosAndRefresh().Where(x => x.MajorType.IsWelderGroup()).ToList();
            AllColumns = CreateColumns();
        }

        /// <summary>The picked welders, in the order of the settings</summary>
        public List<MachineInfo> SelectedMcs
        {
            get => Config.McIds.Select(id => Mcs.FirstOrDefault(x => x.McId == id)).Where(x => x != null).ToList();
            set => Config.McIds = value.Select(x => x.McId).ToList();
        }

        /// <summary>The kind of the picked welders (ValidateAll keeps one kind)</summary>
        public MachineMajorType MajorType => SelectedMcs.FirstOrDefault()?.MajorType ?? MachineMajorType.溶接ロボット;

        /// <summary>The grid's columns: those not of the details that the column chooser has not hidden</summary>
        public List<WelderProductivityGridDisplayInfo> Columns =>
            AllColumns.Where(x => x.IsDetail.Not() && Config.ClmDisplayInfo.ValueOrDefault(x.DisplayProperty, true)).ToList();

        public OperationRateThreshold GetThreshold(OperationRateValueType type) => Program.Viewer.GetOperationRateThreshold(type);

        public void ValidateAll() => Config.ValidateAll(AllColumns, Mcs);

        /// <summary>Opens the screen on the settings' conditions</summary>
        public void Show()
        {
            Form ??= new WelderProductivityForm(this);
            Program.Viewer.AddChildForm(Form);
        }

        /// <summary>Opens the screen on one welder and period (the operating status' hook) and searches</summary>
        public void Show(string mcId, DateTime fromDate, DateTime toDate)
        {
            Config.McIds = new List<string> { mcId };
            Config.FromDate = fromDate.Date;
            Config.ToDate = toDate.Date;
            Form ??= new WelderProductivityForm(this);
            Form.Shown += (s, e) => Form.Search();
            Show();
        }

        /// <summary>Searches on the conditions and keeps them in the settings; a mistake in them is shown</summary>
        public bool Search() => Skin.ExceptionMsg(() =>
        {
            ValidateAll();
            ViewerPlugin.Config.WelderProductivity.CopyFrom(Config);
            Results = Skin.Progress(ResStr(1), () => SearchResults());
        });

        WelderProductivityResults SearchResults()
        {
            var condition = Config.ToProcessEndSearchCondition();
            var all = new SearchResult<IProcessEnd>();
            for (var offset = 0; ; offset += PageSize)
            {
                var page = Program.Viewer.Service.SearchDwhProcessEnd(condition, PageSize, offset).ResultList;
                all.ResultList.AddRange(page);
                if (page.Count < PageSize) break;
            }
            return new WelderProductivityResults(all, Config);
        }

        /// <summary>The data search's output (Excel linkage): the summary sheet of a search on the conditions</summary>
        public void OutputExcel(ExcelWorksheet sheet)
        {
            ValidateAll();
            Results = SearchResults();
            new WelderProductivityExcel(Results, this, "").CreateTotalSheet(sheet);
        }

        public void Dispose() => Form?.Dispose();

        List<WelderProductivityGridDisplayInfo> CreateColumns()
        {
            WelderProductivityGridDisplayInfo Col(int no, string property, string format = "", bool isDetail = false, OperationRateValueType? type = null) =>
                new WelderProductivityGridDisplayInfo(ResStr(no), property, format, isDetail, type);
            var ret = new List<WelderProductivityGridDisplayInfo>
            {
                Col(2, nameof(WelderProductivityResult.Country)), Col(3, nameof(WelderProductivityResult.Company)),
                Col(4, nameof(WelderProductivityResult.Factory)), Col(5, nameof(WelderProductivityResult.Building)),
                Col(6, nameof(WelderProductivityResult.LineName)), Col(7, nameof(WelderProductivityResult.EquipmentName)),
                Col(8, nameof(WelderProductivityResult.PartsNo)), Col(9, nameof(WelderProductivityResult.ProcessName)),
                Col(10, nameof(WelderProductivityResult.Count), "0"),
                Col(11, nameof(WelderProductivityResult.CycleTimeAvg), "0.0"),
            };
            // the average time of each operation type the kind of the welders logs
            ret.AddRange(OperationTypeMixIn.PrgExecTypes.Where(x => x.Support(MachineMajorType.溶接ロボット)).Select(x =>
                new WelderProductivityGridDisplayInfo(string.Format(ResStr(12), x.Name()), "CycleTime" + x, "0.0", cycleTimeOperationType: x)));
            ret.AddRange(new[]
            {
                Col(13, nameof(WelderProductivityResult.CycleTimeSum), "0.0"),
                Col(14, nameof(WelderProductivityResult.CycleTimeExcessRate), "0%", type: OperationRateValueType.CycleTimeExcessRate),
                Col(15, nameof(WelderProductivityResult.RunningTime), "0.0"),
                Col(16, nameof(WelderProductivityResult.ArcTimeRate), "0%", type: OperationRateValueType.ArcTimeRate),
                Col(17, nameof(WelderProductivityResult.WeldingAmount), "0.00"),
                Col(18, nameof(WelderProductivityResult.WeldingEfficiency), "0.0", type: OperationRateValueType.WeldingEfficiency),
                Col(19, nameof(WelderProductivityResult.ProductionEfficiency), "0.0", type: OperationRateValueType.ProductionEfficiency),
                Col(20, nameof(WelderProductivityResult.PlanStopCount), "0.0"), Col(21, nameof(WelderProductivityResult.PlanStopTime), "0.0"),
                Col(22, nameof(WelderProductivityResult.AlarmCount), "0.0"), Col(23, nameof(WelderProductivityResult.AlarmTime), "0.0"),
                Col(24, nameof(WelderProductivityResult.AlarmFrequency), "0.0", type: OperationRateValueType.AlarmFrequency),
                Col(25, nameof(WelderProductivityResult.AirCutF1Rate), "0%", true), Col(26, nameof(WelderProductivityResult.AirCutF2Rate), "0%", true),
                Col(27, nameof(WelderProductivityResult.AirCutF3Rate), "0%", true),
                Col(28, nameof(WelderProductivityResult.AirCutF4Rate), "0%", true, OperationRateValueType.AirCutF4Rate),
                Col(29, nameof(WelderProductivityResult.Search0To20Rate), "0%", true), Col(30, nameof(WelderProductivityResult.Search20To40Rate), "0%", true),
                Col(31, nameof(WelderProductivityResult.Search40To60Rate), "0%", true), Col(32, nameof(WelderProductivityResult.Search60Rate), "0%", true),
                Col(33, nameof(WelderProductivityResult.SetCurrent200UnderTime), "0.0", true), Col(34, nameof(WelderProductivityResult.SetCurrent200To250Time), "0.0", true),
                Col(35, nameof(WelderProductivityResult.SetCurrent250To300Time), "0.0", true), Col(36, nameof(WelderProductivityResult.SetCurrent300To350Time), "0.0", true),
                Col(37, nameof(WelderProductivityResult.SetCurrent350To400Time), "0.0", true), Col(38, nameof(WelderProductivityResult.SetCurrent400To450Time), "0.0", true),
                Col(39, nameof(WelderProductivityResult.SetCurrent450To500Time), "0.0", true), Col(40, nameof(WelderProductivityResult.SetCurrent500To550Time), "0.0", true),
                Col(41, nameof(WelderProductivityResult.SetCurrent550OverTime), "0.0", true),
                Col(42, nameof(WelderProductivityResult.PotentialAirCut), "0.0"), Col(43, nameof(WelderProductivityResult.PotentialAirCutMedian), "0.0"),
                Col(44, nameof(WelderProductivityResult.PotentialSearch40), "0.0"), Col(45, nameof(WelderProductivityResult.PotentialSearch40Median), "0.0"),
                Col(46, nameof(WelderProductivityResult.PotentialSearch60), "0.0"), Col(47, nameof(WelderProductivityResult.PotentialSearch60Median), "0.0"),
                Col(48, nameof(WelderProductivityResult.PotentialPositionerParallel), "0.0"), Col(49, nameof(WelderProductivityResult.PotentialPositionerParallelMedian), "0.0"),
                Col(50, nameof(WelderProductivityResult.PotentialWelding), "0.0"), Col(51, nameof(WelderProductivityResult.PotentialWeldingMedian), "0.0"),
                Col(52, nameof(WelderProductivityResult.ImpPotential), "0.0"), Col(53, nameof(WelderProductivityResult.ImpPotentialMedian), "0.0"),
            });
            return ret;
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(WelderProductivitySeq), no);
    }
}
