/*
 * Runs a step-by-step analysis window over a fixed list of eligible machines. It keeps a working
 * Config, a BefoConfig snapshot and a stack of history entries. GoToNextView pushes the step being
 * left and picks the next step with GetNextView; BackToPreviousStep and BackToFirstStep unwind
 * that stack. Each move redraws the form. OutputShortcut writes the history plus the current state
 * to a share config, and Show(KaizenAppShareConfig) replays it one step at a time. When the form
 * closes, Config is copied back into the plugin settings unless a replay has failed. The rest
 * exports tool workbooks, table images and grid workbooks, and opens the improvement-result save
 * and history screens.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using JetBrains.Annotations;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.KaizenApp.Properties;
using EvlaTix.KaizenApp.Controls;
using EvlaTix.KaizenApp.ConsiderResultSaves;
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using GalleVio.ServiceArgses;

namespace EvlaTix.KaizenApp
{
    internal partial class KaizenStepSeq
    {
        /// <summary>
        /// Starts at FirstStep and changes only through GoToNextView, BackToPreviousStep,
        /// BackToFirstStep and ShowFromCondition.
        /// </summary>
        public KaizenStepType CurrentStep { get; set; }

        /// <summary>
        /// Snapshot of Config taken at the last forward move. GoToNextView stores a copy of it in
        /// the history entry before overwriting it with Config, so each entry holds the settings as
        /// they were when its step was entered.
        /// </summary>
        [NotNull] public KaizenStepConfig BefoConfig { get; set; } = new KaizenStepConfig();
        /// <summary>
        /// Working settings that the step controls edit. They are seeded from the plugin's saved
        /// KaizenStep settings and written back in Form_FormClosed.
        /// </summary>
        [NotNull] public KaizenStepConfig Config { get; } = new KaizenStepConfig();
        [NotNull] private KaizenForm Form { get; }
        /// <summary>
        /// Eligible machines, fixed at construction. Every machine query in this class filters this
        /// list rather than the viewer's full list.
        /// </summary>
        [NotNull] private List<MachineInfo> Mcs { get; }
        /// <summary>
        /// Last-in first-out history. Each entry holds the step that was left, the Config as it was
        /// on entering that step and that step's control settings. Its count drives CanStepBack.
        /// </summary>
        [NotNull] private Stack<StepHistoryInfo> StepHistory { get; } = new Stack<StepHistoryInfo>();

        /// <summary>
        /// Set only in GetStep2BData, when CanExportToolInfo allows it. ExportTool reads it.
        /// </summary>
        public Tools CurrentMcTools { get; private set; }

        public List<IProcessTimes> Step2BDataSet { get; set; } = new List<IProcessTimes>();

        /// <summary>StopWorkTineデータ</summary>
        [NotNull]
        public List<GalleVio.AzureDb.ProcessStop> StopWorkTimeBaseData { get; set; } =
            new List<GalleVio.AzureDb.ProcessStop>();

        [NotNull]
        public List<GalleVio.AzureDb.PotentialAggregate> PotentialAggData { get; set; } =
            new List<GalleVio.AzureDb.PotentialAggregate>();

        /// <summary>改善実施履歴の値</summary>
        [NotNull]
        public Dictionary<KaizenPotentialInfoKey, GalleVio.AzureDb.KaizenConsiderResult> PotentialHistData { get; set; } =
            new Dictionary<KaizenPotentialInfoKey, GalleVio.AzureDb.KaizenConsiderResult>();

        /// <summary>
        /// Recomputed by CheckWorkerDataEnabled on every GetStep2AData call.
        /// </summary>
        public bool WorkerDataEnabled { get; set; }
        /// <summary>データ保存を行うか</summary>
        private bool _saveConfig = true;

        /// <summary>
        /// Config, Mcs and CurrentStep are all set before the form is built, so KaizenForm receives
        /// a sequence whose state is already in place.
        /// </summary>
        public KaizenStepSeq()
        {
            Config.CopyFrom(ViewerPlugin.Config.KaizenStep);
            var mcs = Program.Viewer.MachineInfos;
            Mcs = mcs
                  .Where(x => x.MajorType.KaizenSupport() && EnableMc(x))
                  .ToList();
            CurrentStep = FirstStep;
            Form = new KaizenForm(this);
        }

        /// <summary>
        /// Hides disposed machines unless the viewer settings allow showing them. Machines whose PC
        /// has been removed are hidden in every case.
        /// </summary>
        public bool EnableMc(MachineInfo info)
        {
            if (Program.Viewer.Config.App.CanShowDisposalMachine.Not() && info.IsMachineDisposal())
            {
                return false;
            }

            if (info.IsPcRemoval())
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Depends only on the current step, not on the history, so it stays true after a shortcut
        /// replay or ShowFromCondition jumps to a later step.
        /// </summary>
        public bool CanBackToStart => CurrentStep != FirstStep;
        public bool CanStepBack => StepHistory.Count > 0;

        /// <summary>選択したステーション一覧</summary>
        public List<MachineInfo> CurrentMcs => Mcs
                                                    .Where(x => Config.CurrentMcIds.Contains(x.McId)).ToList();

        /// <summary>選択したステーションの１つめのステーション</summary>
        public List<MachineInfo> FirstMc => Mcs
                                                 .Where(x => Config.CurrentMcIds.Contains(x.McId)).ToList();

        private KaizenStepType FirstStep => KaizenStepType.LineSelectionForFirstStepOfMass;
        public bool PotentialEdited { get; set; }

        /// <summary>
        /// キーがPath番号
        /// </summary>
        /// <exception cref="InvalidOperationException"></exception>
        internal void ExportTool(ToolExportArgs e)
        {
            // Nothing is written when there are no paths at all, or when every path has neither
            // items nor OnumTools.
            var ts = CurrentMcTools;
            if (ts.Paths.Count <= 0 || ts.Paths.All(x => x.Value.Items.Count <= 0 && ts.Paths[x.Key].OnumTools.Count <= 0))
            {
                MsgBox.Show(ResStr(4));
                return;
            }

            var defaultName = $@"{Program.Viewer.DocPath}\Tools_{DateTime.Now.ToYYMMDD()}.xlsm";
            var selPath = KmSaveFileDialog.ShowAndOpen(Program.Viewer.MainForm, new List<string> {@"xlsm"}, defaultName);

            if (selPath.IsNullOrEmpty())
            {
                return;
            }

            // Holds one success flag per path, with its message: the exporter's own ErrMsg when it
            // has one, otherwise Program.LastErrMsg.
            var rets = new List<KeyValuePair<bool, string>>();

            foreach (var key in ts.Paths.Keys.ToList())
            {
                var saveName = selPath;
                // The first path is written to the chosen name; each further path gets "Path{key}"
                // before the extension. Those files are written beside the chosen
                // file.
                if (ts.Paths.First().Key != key)
                {
                    var ext = Path.GetExtension(selPath);
                    // Example: a chosen path C:\d\Tools.xlsm with keys 1, 2, 3 gives Tools.xlsm,
                    // ToolsPath2.xlsm and ToolsPath3.xlsm.
                    saveName = Path.Combine(Path.GetDirectoryName(selPath), Path.GetFileNameWithoutExtension(selPath) + $"Path{key}{ext}");
                }

                var te = new ToolExcel(ts.Paths[key], Program.Viewer.DbManager.ToolInfos);

                // First throws InvalidOperationException when e.McId is not among the current
                // machines, which matches the documented exception.
                var ret = te.Export(saveName,
                                    CurrentMcs.First(x => x.McId.Equals(e.McId)));

                rets.Add(new KeyValuePair<bool, string>(ret, te.ErrMsg.IsNullOrEmpty() ? Program.LastErrMsg : te.ErrMsg));
            }

            // All succeeded gives a toast. Otherwise a single message lists only the failed paths'
            // messages, one per line.
            if (rets.All(x => x.Key))
            {
                Toast.Show(ResStr(5));
                return;
            }

            MsgBox.Show(string.Format(ResStr(6), string.Join("\r\n", rets.Where(x => x.Key.Not()).Select(x => x.Value))));
        }
        /// <summary>
        /// False when the step's default next step is IncorrectLaneSelectionMC_InDevelopment;
        /// GoToNextView then does nothing.
        /// </summary>
        public bool HasNextStep => CurrentStep.GetDefaultNextStep() != KaizenStepType.IncorrectLaneSelectionMC_InDevelopment;
        /// <summary>
        /// Keeps one machine per line, using IsSameLine as the equality test.
        /// </summary>
        public List<MachineInfo> McsOfEachLine => Mcs.Distinct(IsSameLine).ToList();

        /// <summary>
        /// Filters on Config.McIds, whereas CurrentMcs filters on Config.CurrentMcIds. Both keep
        /// the order of Mcs.
        /// </summary>
        [NotNull]
        [ItemNotNull]
        public List<MachineInfo> SelectedMcs => Mcs
                                                     .Where(x => Config.McIds.Contains(x.McId)).ToList();

        public bool Step2BIsCutAndMc { get; set; }
        public Dictionary<PipeProcessInfoKey, double> Step2BProcessCount { get; set; }

        /// <summary>
        /// Empties the history and the selection infos, then redraws with a full refresh that
        /// pushes Config back into the controls.
        /// </summary>
        public void BackToFirstStep()
        {
            CurrentStep = FirstStep;
            StepHistory.Clear();
            Config.ClearInfos();
            DrawForm(true);
        }

        /// <summary>
        /// Restores both Config and BefoConfig from the popped entry, so a later forward move
        /// starts from the restored state.
        /// </summary>
        public void BackToPreviousStep()
        {
            if (CanStepBack.Not()) return;
            var stepInfo = StepHistory.Pop();
            var befoStep = CurrentStep;
            CurrentStep = stepInfo.StepType;
            Config.CopyAllInfos(stepInfo.Config);
            BefoConfig.CopyAllInfos(stepInfo.Config);

            // Example: going back from a 2B step to 2A changes the step, so the controls are not
            // reloaded from Config unless the potential data was edited on the way.
            bool refreshGraphData = CurrentStep == befoStep || PotentialEdited;
            DrawForm(refreshGraphData);
        }

        /// <summary>
        /// On refresh, Config is copied into the controls before Draw so the drawing uses the
        /// restored settings.
        /// </summary>
        private void DrawForm(bool refreshGraphData)
        {
            if (refreshGraphData)
            {
                Form.DoConfigToControl();
            }

            Form.Draw(refreshGraphData);
        }

        [NotNull]
        public Dictionary<GraphDataInfo, double> FilterStep2CData(List<IProcessTimes> baseData)
        {
            // The CSV-group flag comes from the first current machine; First throws when no
            // machine is selected.
            var isCsvGroup = CurrentMcs.First().MajorType.IsCsvGroup() ;

            return GraphDatas.FilterStep2CData(Config, baseData, isCsvGroup);
        }

        /// <summary>
        /// The handler detaches itself first. A failed shortcut replay clears _saveConfig so that
        /// its partial Config never overwrites the saved settings.
        /// </summary>
        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            Form.FormClosed -= Form_FormClosed;

            if (_saveConfig)
            {
                ViewerPlugin.Config.KaizenStep.CopyFrom(Config);
            }
        }

        /// <summary>
        /// Compares every eligible machine against every given one and returns each id once, in the
        /// order of Mcs.
        /// </summary>
        public List<string> GetMcIdsOfSameLine(List<MachineInfo> mcs)
        {
            var ret = new List<string>();

            foreach (var m in Mcs)
            {
                foreach (var item in mcs)
                {
                    if (IsSameLine(m, item))
                    {
                        ret.Add(m.McId);
                    }
                }
            }

            return ret.Distinct(x => x).ToList();
        }

        /// <summary>
        /// Filters Mcs by the given ids, then keeps one machine per line. GetSelectedLinesStr uses
        /// the count of the result.
        /// </summary>
        public List<MachineInfo> GetMcsOfEachLine(List<string> mcids) =>
            Mcs.Where(x => mcids.Contains(x.McId)).Distinct(IsSameLine).ToList();

        /// <summary>
        /// True only when a process is chosen (not the default key) and at least one of tool,
        /// stop-parts number or sub-process is valid.
        /// </summary>
        private bool IsStep3()
        {
            if (Config.ToolInfo.IsInvalid.Not() || Config.StopPartsNum.IsInvalid.Not() ||
                Config.SubProcessKey.IsInvalid.Not())
                return Config.ProcessInfo.Equals(default(PipeProcessInfoKey)).Not();
            return false;
        }

        /// <summary>
        /// Clears only the selection keys and the 2B process counters; ProcessInfo and the selected
        /// graph type are kept.
        /// </summary>
        public void RefreshSelectedCondition()
        {
            Config.PauseReasonInfo = new PauseReasonKey();
            Config.ToolInfo = new ToolingProcessKey();
            Config.StopPartsNum = new PartsNumKey();
            Config.SubProcessKey = new SubProcessKey();
            Step2BProcessCount = new Dictionary<PipeProcessInfoKey, double>();
            Step2BIsCutAndMc = false;
        }
        /// <summary>
        /// Maps the current step, and the selected graph type t where it matters, to the next step.
        /// A step not listed here throws ArgumentOutOfRangeException.
        /// </summary>
        private KaizenStepType GetNextView()
        {
            var t = Config.SelectedGraphType;
            if (CurrentStep == KaizenStepType.LineSelectionForFirstStepOfMass)
            {
                return KaizenStepType.SelectLineFor2AOf2ConditionSelectionsForMass;
            }
            if (CurrentStep == KaizenStepType.SelectLineFor2AOf2ConditionSelectionsForMass)
            {
                return KaizenStepType.LineSelectionFor2ADetail;
            }
            if (CurrentStep == KaizenStepType.LineSelectionFor2ADetail)
            {
                return GetStep2ANextType(t);
            }
            // Worker-link graph types are checked first; if that check gives no answer, the step-3
            // selection state decides between the step-3 screens and the work-link detail.
            if (CurrentStep == KaizenStepType.GraphSelectionFor2B_LineDetail)
            {
                if (t.IsWorkerLinkDataType())
                {
                    var (ret, next) = CheckNextStepFor2B_WorkLink(t);
                    if (ret)
                    {
                        return next;
                    }
                }

                if (IsStep3())
                {
                    return t.Equals(GraphDataType.Welder_TargetArcTimePerShot_InDevelopment)
                               ? KaizenStepType.LineSelectionFor3_InDevelopment
                               : KaizenStepType.LineSelectionFor3;
                }

                return KaizenStepType.LineSelectionFor2B_WorkLinkDetail;
            }

            if (CurrentStep == KaizenStepType.LineSelectionFor2B_WorkLinkDetail)
            {
                // The branch depends on the first current machine's type, so both graph type and
                // machine kind must match.
                var mc = CurrentMcs.First();

                if (t.Equals(GraphDataType.Welder_TargetArcTimePerShot_InDevelopment) && mc.MajorType.IsMc())
                {
                    return KaizenStepType.LineSelectionFor3_InDevelopment;
                }
                if (t.Equals(GraphDataType.Welder_AllArcTimeLog_InDevelopment) && mc.MajorType.IsWelderRobot())
                {
                    return KaizenStepType.Welder_GraphSelection_InDevelopment;
                }

                return KaizenStepType.LineSelectionFor3;
            }

            if (CurrentStep == KaizenStepType.IncorrectLaneSelectionMC_InDevelopment)
            {
                return KaizenStepType.LineSelectionForFirstStepOfMass;
            }
            if (CurrentStep == KaizenStepType.LineSelectionForWorkerWorkDetail_InDevelopment)
            {
                return KaizenStepType.WorkerWorkDetail_InDevelopment;
            }
            if (CurrentStep == KaizenStepType.Step2A_ParameterDetail)
            {
                // Only these two graph types return to the 2B graph selection; every other type
                // goes on to step 3.
                return t.EqualsAny(GraphDataType.Welder_TargetArcTimePerShot_InDevelopment,
                                   GraphDataType.CutTimePerDeviceOfProcessingMachines)
                           ? KaizenStepType.GraphSelectionFor2B_LineDetail
                           : KaizenStepType.LineSelectionFor3;
            }

            throw new ArgumentOutOfRangeException();
        }

        /// <summary>
        /// 次ステップを表示していいか
        /// </summary>
        public (bool ret, KaizenStepType next) CheckNextStepFor2B_WorkLink(GraphDataType graphDataType)
        {
            // Uses BefoConfig's operation type, the value at the last forward move, while the
            // later checks use the live Config. Example: pause-link data with a chosen process and
            // a valid pause reason goes straight to step 3.
            if (graphDataType.IsPauseLinkData() || BefoConfig.AllWorkTimeOpeType == OperationType.MultipleOperation)
            {
                var p = Config.ProcessInfo;
                if (p.Equals(default(PipeProcessInfoKey)).Not() && Config.PauseReasonInfo.IsInvalid.Not())
                {
                    return (true, KaizenStepType.LineSelectionFor3);
                }
            }

            if (graphDataType == GraphDataType.AllWorktimeInfo)
            {
                if (Config.AllWorkTimeOpeType == OperationType.MultipleOperation)
                {
                    if (Config.ProcessInfo.Equals(default(PipeProcessInfoKey)))
                    {
                        // Side effect: the graph type is switched, so the 2B screen that follows
                        // shows the cycle-time statistics when no process is chosen yet.
                        Config.SelectedGraphType = GraphDataType.TotalProcessCycleTimeStatistics;
                        return (true, KaizenStepType.GraphSelectionFor2B_LineDetail);
                    }

                    return (true, KaizenStepType.LineSelectionFor2B_WorkLinkDetail);
                }

                if (Config.AllWorkTimeOpeType == OperationType.AlarmWork)
                {
                    return (true, KaizenStepType.LineSelectionForWorkerWorkDetail_InDevelopment);
                }
            }

            // A false flag tells GetNextView to fall through to its own checks; the step returned
            // with it is not used there.
            return (false, KaizenStepType.IncorrectLaneSelectionMC_InDevelopment);
        }

        public List<MachineInfo> GetSameLineMcs(MachineInfo info)
        {
            // Compares the comma-joined country, company, building and line ignoring case. Unlike
            // IsSameLine, the factory is not part of the key.
            return Mcs.Where(x =>
            {
                var x1 = x.Country + @"," + x.Company + @"," + x.Building + @"," + x.LineName;
                var x2 = info.Country + @"," + info.Company + @"," + info.Building + @"," + info.LineName;
                return x1.EqualsIgnoreCase(x2);
            }).ToList();
        }

        /// <summary>
        /// 選択したラインの文字列を出力
        /// </summary>
        private string GetSelectedLinesStr()
        {
            // Lists the first current machine's location fields one per line. Example: three
            // distinct lines among McIds append ResStr(1) formatted with 2.
            var m = CurrentMcs.FirstOrDefault();
            if (m == null)
            {
                return "";
            }

            var ret = new[] { m.Country, m.Company, m.Factory, m.Building, m.LineName }.JoinStr("\r\n");
            var count = GetMcsOfEachLine(Config.McIds).Count;
            if (count > 1)
            {
                ret += string.Format(ResStr(1), count - 1);
            }

            return ret;
        }

        public string GetSelectedMcInfoStr()
        {
            // Line-selection steps show the line summary; other steps show the first machine's
            // display string, or an empty string when none is selected.
            if (CurrentStep.IsLineSelection())
            {
                return GetSelectedLinesStr();
            }

            return GetSelectedMcStr();
        }

        private string GetSelectedMcStr() => CurrentMcs.FirstOrDefault()?.ToDisplayStringWithCountry("\r\n") ?? "";

        public Dictionary<string, Dictionary<GraphDataType, double>> GetStep2AData()
        {
            // The worker flag is refreshed from the same data the caller receives.
            var graphData = GraphDatas.CreateStep2AData(Config, CurrentMcs, this);

            CheckWorkerDataEnabled(graphData);
            return graphData;
        }

        /// <summary>
        /// Stays false unless some current machine has worker PC names and some row holds a value
        /// that is not near zero for a worker data type. Each inner dictionary must contain every
        /// worker type, since the indexer throws otherwise.
        /// </summary>
        private void CheckWorkerDataEnabled(Dictionary<string, Dictionary<GraphDataType, double>> graphData)
        {
            WorkerDataEnabled = false;
            if (CurrentMcs.Count(x => x.WorkerDetPcNameList.Count > 0) <= 0)
            {
                return;
            }

            var hasData = false;
            foreach (var (_, dic) in graphData)
            {
                foreach (var t in GraphDataTypeMixin.GetAllWorkerData())
                {
                    if (dic[t].Nearly0().Not())
                    {
                        hasData = true;
                        break;
                    }
                }

                if (hasData)
                {
                    break;
                }
            }

            if (hasData.Not())
            {
                return;
            }

            WorkerDataEnabled = true;
        }

        public List<GalleVio.KaizenApps.Graph2Bs.IProcessTimes> GetStep2BData()
        {
            var m = CurrentMcs.First();
            // Loads the tool data as a side effect so that ExportTool later has CurrentMcTools;
            // the second tuple item is the tool set.
            if (CanExportToolInfo())
            {
                CurrentMcTools = Program.Viewer.ReadToolData(CurrentMcs.First().McId).Item2;
            }
            return GraphDatas.GetStep2BData(this, m);
        }

        public Dictionary<GraphDataInfo, List<double>> GetStep2CData()
        {
            var m = CurrentMcs.First();
            return GraphDatas.GetStep2CData(this, m);
        }
        public KaizenAlarmInfos GetAlarmInfo()
        {
            // Searches alarms for the current machines over the Config date range.
            var args = new SearchKaizenAlarmInfoArgs()
            {
                McIds = Config.CurrentMcIds,
                StartDate = Config.FromDate,
                EndDate = Config.ToDate,
            };
            return Program.Viewer.Service.SearchKaizenAlarmInfos(args);
        }
        public void GoToNextView()
        {
            if (HasNextStep.Not())
            {
                return;
            }

            var stepInfo = new StepHistoryInfo();
            // On these two steps the live filter type is copied into the snapshot before it is
            // pushed, so going back restores the filter chosen on this step.
            if (CurrentStep.EqualsAny(KaizenStepType.Step2A_ParameterDetail,
                                      KaizenStepType.GraphSelectionFor2B_LineDetail))
            {
                BefoConfig.SelectedFilterType = Config.SelectedFilterType;
            }

            stepInfo.Config.CopyAllInfos(BefoConfig);
            stepInfo.StepType = CurrentStep;
            // Captured before CurrentStep changes and the form is redrawn, while the step being
            // left is still current.
            stepInfo.StepCtrlConfig = Form.CurrentStepCtl.GetStepCtrlConfig();
            BefoConfig.CopyAllInfos(Config);
            StepHistory.Push(stepInfo);

            CurrentStep = GetNextView();
            DrawForm(true);
            // Reset after the redraw, so only edits made on the new step affect the next
            // BackToPreviousStep.
            PotentialEdited = false;
        }

        private bool IsSameLine(MachineInfo x, MachineInfo y)
        {
            // A case-sensitive comparison of all five location fields. It is used as the equality
            // test for the Distinct calls.
            if (x.Country.Equals(y.Country).Not()) return false;
            if (x.Company.Equals(y.Company).Not()) return false;
            if (x.Factory.Equals(y.Factory).Not()) return false;
            if (x.Building.Equals(y.Building).Not()) return false;
            if (x.LineName.Equals(y.LineName).Not()) return false;
            return true;
        }

        /// <summary>
        /// 画像ファイル出力
        /// </summary>
        /// <param name="dataGridWidth">表の幅。0なら自動調整</param>
        public void OutputImage(DataGridViewEx dgv, int dataGridWidth = 0)
        {
            var ext = ".png";
            var path = SelectWriteFile(dgv.FindForm(), ext);
            // A blank path means the dialog was cancelled, so nothing is written and no toast is
            // shown.
            if (path.IsNullOrWhiteSpace()) return;

            // A trailing ".png" suffix is removed from the chosen name. The table image is then
            // saved as path + "_Table.png".
            if (path.EndsWith(ext, StringComparison.OrdinalIgnoreCase))
            {
                path = path.Substring(0, path.Length - ext.Length);
            }
            // A negative width skips the table image, but the toast is still shown.
            if (dgv != null && dataGridWidth >= 0)
            {
                OutputImage(path + "_Table" + ext, dgv, dataGridWidth);
            }

            Toast.Show(ResStr(2));
        }

        private void OutputImage(string filePath, DataGridViewEx dgv, int width)
        {
            // Scroll bars are removed, docking is cleared and the grid is sized to its full
            // content so the whole table fits in the bitmap. The finally block restores the layout
            // even if the save fails, and the bitmap and graphics are disposed through dis.
            Skin.Dispose(dis =>
            {
                var dock = dgv.Dock;
                var scroll = dgv.ScrollBars;
                try
                {
                    dgv.ScrollBars = ScrollBars.None;
                    dgv.Dock = DockStyle.None;
                    if (width == 0)
                    {
                        dgv.ResizeAutoWidth();
                    }
                    else
                    {
                        dgv.Width = width;
                    }
                    dgv.ResizeAutoHeight();

                    var bmp = dis.Add(new Bitmap(dgv.Width, dgv.Height));
                    var g = dis.Add(Graphics.FromImage(bmp));
                    // Paints white first so areas the grid does not draw are not left transparent
                    // in the PNG.
                    g.FillRectangle(Brushes.White, 0, 0, bmp.Width, bmp.Height);
                    dgv.RefreshForPrint(() =>
                    {
                        dgv.DrawToBitmap(bmp, new Rectangle(0, 0, bmp.Width, bmp.Height));
                    });
                    bmp.Save(filePath, System.Drawing.Imaging.ImageFormat.Png);
                }
                finally
                {
                    dgv.ScrollBars = scroll;
                    dgv.Dock = dock;
                }
            });
        }

        /// <summary>
        /// Looks up numbered strings in the plugin's string table under this class's name.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(KaizenStepSeq), no);

        public string SelectWriteFile(Control owner, string ext)
        {
            // The default name is placed in the document folder and stamped with date and time.
            var path =
                $"{Program.Viewer.DocPath}\\GraphData_{DateTime.Now.ToYYMMDD_HHMMSS()}";
            return KmSaveFileDialog.ShowAndOpen(owner, ext, path);
        }

        public void Show()
        {
            // The closing handler is attached here, so every path that opens the form, including
            // replay and ShowFromCondition, saves settings on close.
            Program.Viewer.AddChildForm(Form);
            Form.FormClosed += Form_FormClosed;
        }

        public void Show(KaizenAppShareConfig shareConfig)
        {
            // The last entry is the state at the time the shortcut was written, so its McIds are
            // checked against the eligible machines before anything is shown.
            var firstInfo = shareConfig.StepHistoryInfos.Last().Config;

            try
            {
                ShareFileMngLib.McAccessCheck(firstInfo.McIds, Mcs.Select(x => x.McId).ToList());
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                return;
            }

            // The form stays disabled while the replay drives it and is enabled only on success.
            Form.Enabled = false;
            Show();

            bool ret = Skin.CancelableProgress(ResStr(7), args =>
            {
                // Tracks the step being replayed so the log names the step that failed.
                var t = KaizenStepType.IncorrectLaneSelectionMC_InDevelopment;
                try
                {
                    Config.Clear();

                    foreach (var info in shareConfig.StepHistoryInfos)
                    {
                        t = info.StepType;
                        if (args.CancellationPending)
                        {
                            return false;
                        }

                        // Each entry must match the step the form is on. The first entry must
                        // therefore be FirstStep, and each GoToNextView must land on the next
                        // entry's step.
                        if (t != CurrentStep)
                        {
                            return false;
                        }

                        Form.CurrentStepCtl.SetStepCtrlConfig(info.StepCtrlConfig);

                        // Every entry but the last is verified and advanced. The last one only
                        // restores its control settings, leaving the user on the saved step.
                        if (info != shareConfig.StepHistoryInfos.Last())
                        {
                            var (ok, msg) = Form.CurrentStepCtl.MoveNextVerification();
                            if (ok.Not())
                            {
                                throw new Exception(msg);
                            }

                            GoToNextView();
                        }
                    }
                    return true;
                }
                catch (Exception ex)
                {
                    Program.AddLog($"{t} cannot be opened.");
                    Program.ShowErrMsgBox(string.Format(ResStr(8), ex.Message));
                    return false;
                }
            });

            if (ret)
            {
                Form.Enabled = true;
                Form.Activate();
            }

            else
            {
                // Cancel, a step mismatch or any failure closes the form without saving the
                // partial Config.
                _saveConfig = false;
                Form.Close();
            }
        }

        /// <summary>
        /// Example: the document folder, then ResStr(9), the date, an underscore, the time and
        /// .xlsx.
        /// </summary>
        public string GetDefaultExcelPath() =>
            Program.Viewer.DocPath +
            @"\" + ResStr(9) + DateTime.Now.ToYYMMDD() + "_" + DateTime.Now.ToHHMMSS() +
            ".xlsx";

        /// <summary>エクセルに出力します<para></para>フォルダを選択できないのでデフォルト場所に出力</summary>
        public string OutputExcel(DataGridViewEx dgv)
        {
            // There is no folder choice; the file always goes to the default path, whose full name
            // is returned.
            var fi = GetDefaultExcelPath().ToFile();
            new DataGridViewToExcel().SelectAndWrite(dgv, fi);
            Toast.Show(ResStr(3));
            return fi.FullName;
        }

        [NotNull]
        public bool OutputShortcut()
        {
            // Stack enumeration runs newest first, so Reverse puts the oldest entry first and the
            // current state is appended last. This is the order Show(KaizenAppShareConfig)
            // replays.
            var last = new StepHistoryInfo()
            {
                StepType = CurrentStep,
                Config = Config,
                StepCtrlConfig = Form.CurrentStepCtl.GetStepCtrlConfig()
            };

            var shareConfig = new KaizenAppShareConfig();
            shareConfig.StepHistoryInfos =
                StepHistory.Reverse().Concat(new[] { last }).ToList();

            return ShareFileMngLib.OutputShareConfig(shareConfig);
        }

        public PotentialDataSet GetStep2BPData()
        {
            return GraphDatas.Search2BPotentialData(Config, this);
        }

        public void ShowFromCondition(KaizenCondition cond)
        {
            try
            {
                // Jumps directly to the condition's step without history, so CanStepBack is false
                // afterwards.
                CurrentStep = cond.StepType;
                var mc = Mcs.FirstOrDefault(x => x.McId == cond.McId);
                if (mc == null)
                {
                    Program.ThrowException(ResStr(10));
                }

                Config.CurrentMcIds = new List<string> {mc.McId};
                Config.SelectedGraphType = cond.TargetDataType;
                Config.SelectedDate = cond.TargetDate;
                // The snapshot is synced so the first GoToNextView pushes this state.
                BefoConfig.CopyAllInfos(Config);

                // Non-form conditions run their action without showing the window.
                if (cond.IsNonFormType())
                {
                    var kf = new KaizenFunc();
                    kf.DoActionFromCondition(this, cond);
                }
                else
                {
                    Show();
                    DrawForm(true);

                    if (cond.PauseReasonFilterEnabled)
                    {
                        PauseReasonKey pb = new PauseReasonKey();
                        pb.Reason = PauseReasons.Others;

                        // The reset clears PauseReasonInfo, so the Others reason is copied in
                        // after it and just before advancing.
                        RefreshSelectedCondition();

                        Form.CurrentStepCtl.MoveNextFuncForCondition();
                        Config.PauseReasonInfo.CopyFrom(pb);

                        GoToNextView();
                    }
                }
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        public List<GalleVio.AzureDb.PotentialAggregate> GetMcPotentialAggregates(MachineInfo mc)
        {
            // Filters the loaded aggregates by machine id; an empty result stops the save flow
            // below.
            return PotentialAggData.Where(x => x.McId == mc.McId).ToList();
        }

        public void ShowKaizenConsiderResultSave(MachineInfo mc)
        {
            // KaizenConsiderResultSaveFormを開く
            var ag = Skin.Progress(ResStr(11), () => GetMcPotentialAggregates(mc));

            if (ag.IsNullOrEmpty())
            {
                Program.ShowErrMsgBox(ResStr(12));
                return;
            }

            // Returning false (nothing saved) skips the reload.
            if (ConsiderResultSaveSeq.ShowAndSave(Form, mc, ag).Not())
            {
                return;
            }

            try
            {
                Skin.Progress(ResStr(13), () =>
                {
                    PotentialHistData = GraphDatas.SearchConsiderHistory(Config);
                    Form.Draw(true);
                    // Marks the data as edited so a later BackToPreviousStep reloads the controls
                    // and graph data.
                    PotentialEdited = true;
                });
            }
            finally
            {
                // Runs even if the reload throws.
                Form.RemoveMouseWindowMessage();
            }
        }

        public void ShowKaizenConsiderHistory(MachineInfo mc)
        {
            // The history screen is opened only when the viewer enables the menu, and its search
            // is limited to this one machine.
            if (Program.Viewer.KaizenConsiderHistoryMenuEnabled.Not())
            {
                Program.ThrowException(ResStr(14));
            }
            var viewer= Program.Viewer;

            var s = new KaizenConsiderResultSearchCondition();
            s.SelectedMcIdList = new[] {mc.McId}.ToList();
            viewer.ShowKaizenConsiderHistoryForm(s);
        }

        public void ShowKaizenConsiderResultSave()
        {
            // Uses the first current machine.
            ShowKaizenConsiderResultSave(CurrentMcs.FirstOrDefault());
        }

        public void ShowKaizenConsiderHistory()
        {
            ShowKaizenConsiderHistory(CurrentMcs.FirstOrDefault());
        }

        public void ShowKaizenConsiderMenu(MachineInfo mc)
        {
            var listItems = new List<KmSelectFormItem<Action>>
            {
                new KmSelectFormItem<Action>(ResStr(15), () => ShowKaizenConsiderResultSave(mc),
                                             Properties.Resources.KaizenConsiderResultSave),
                new KmSelectFormItem<Action>(ResStr(16), () => ShowKaizenConsiderHistory(mc),
                                             Properties.Resources.KaizenConsiderHistory),
            };

            // A dialog that is not confirmed does nothing. The chosen action runs after the dialog
            // has closed, so the screen it opens is not owned by the menu.
            var form = new KmSelectForm<Action> {Size = new Size(500, 500)};
            form.SetItems(listItems);
            if (form.ShowDialogAndDispose(Form).IsNotOk())
            {
                return;
            }

            form.SelectedValue?.Invoke();
        }
    }
}
