using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.Forms;
using EvlaTix.KMV.LoadEqualizeFuncs;

namespace EvlaTix.KMV
{
    /// <summary>
    /// Load equalizing of a cut's path: its conditions (LoadEqualizeTab, each the blocks picked and
    /// the target load), «Calculate» equalizes the feeds of each condition (LoadEqualizeSeq) and
    /// shows the programs and loads before and after (LoadEqualizeResultCtrl), «Output» writes the
    /// new programs to the folder chosen in LoadEqualizeOutInfoForm.
    /// </summary>
    public class LoadEqualizeForm : MdiChildFormBase, ILoadEqualizeTabOwner
    {
        readonly LoadEqualizeTab tab = new LoadEqualizeTab { Dock = DockStyle.Fill, AddBtnEnabled = true };
        readonly LoadEqualizeResultCtrl resultCtrl = new LoadEqualizeResultCtrl { Dock = DockStyle.Fill };
        readonly KmButton btnCalc = new KmButton { Dock = DockStyle.Left, Width = 140 };
        readonly KmButton btnOutput = new KmButton { Dock = DockStyle.Left, Width = 140, Enabled = false };
        ICutResult result = new CutResult();

        public int PathIndex { get; }
        public LoadEqualizeConfig Config { get; } = new LoadEqualizeConfig();
        public List<CutResultGraphDisplayItem> DisplayGraphItems { get; } = new List<CutResultGraphDisplayItem>();
        public bool IsMultiEqualize => false;
        /// <summary>Set while a share file's settings are put in</summary>
        public bool Loading { get; set; }
        /// <summary>The check of each condition at the last calculation, by condition number (from 1)</summary>
        public Dictionary<int, LoadEqualizeOutInfo> OutInfos { get; } = new Dictionary<int, LoadEqualizeOutInfo>();

        public ICutResult Result
        {
            get => result;
            set
            {
                result = value;
                resultCtrl.CurrentPathResult = value.PathResults.ElementAtOrDefault(PathIndex);
            }
        }

        public string MachineName
        {
            get => Text;
            set => Text = ResStr(1) + " " + value;
        }

        public LoadEqualizeForm(int pathIndex)
        {
            PathIndex = pathIndex;
            btnCalc.Text = ResStr(2);
            btnOutput.Text = ResStr(3);
            btnCalc.Click += (s, e) => CalcProgram();
            btnOutput.Click += (s, e) => OutputProgram();
            pnlTool.Controls.Add(btnOutput);
            pnlTool.Controls.Add(btnCalc);
            pnlConfig.Width = 560;
            pnlConfig.Controls.Add(tab);
            tab.BringToFront();
            pnlMain.Controls.Add(resultCtrl);
            Width = 1400;
            Height = 800;
            tab.Init(this);
            resultCtrl.Config = Config;
            resultCtrl.Init();
            Gui.Init(this);
        }

        /// <summary>
        /// Equalizes the feeds of each condition's blocks. A condition whose check finds an error
        /// stops the calculation with the messages; warnings are shown before the result.
        /// </summary>
        public void CalcProgram()
        {
            OutInfos.Clear();
            var results = new Dictionary<int, LoadEqualizeResult>();
            var loads = Result.PathResults[PathIndex].TrendInfos(Result);
            foreach (var (ctrl, i) in tab.ConditionCtrls.Select((x, i) => (x, i + 1)))
            {
                ctrl.UpdateControlStateForced();
                var info = new ConditionFuncs(Result, ctrl.SelectedSpans, PathIndex, ctrl.Config).CheckCondition();
                OutInfos[i] = info;
                if (info.Error.Count > 0) { continue; }
                var seq = new LoadEqualizeSeq(Result, ctrl.SelectedSpans, PathIndex, ctrl.Config);
                seq.CalcEqualize(loads.Where(x => x.TrendType == ctrl.Config.TargetLoad.TrendType).ToList());
                info.MaxFeedRateWarning = false;
                seq.Result.AbnormalPathCheck(info);
                results[i] = seq.Result;
            }
            if (OutInfos.Values.Any(x => x.Error.Count > 0 || x.Warning.Count > 0) && ShowOutInfo(false, results).Not())
            {
                return;
            }
            results[0] = LoadEqualizeResult.Merge(results, Result.PathResults[PathIndex], new DateTimeRange(Result.BeginDate, Result.EndDate));
            resultCtrl.SetResults(results);
            resultCtrl.Draw();
            btnOutput.Enabled = true;
        }

        /// <summary>Writes the merged result's programs to the folder chosen</summary>
        public void OutputProgram()
        {
            var results = resultCtrl.Results;
            if (ShowOutInfo(true, results).Not()) { return; }
            results[0].OutputProgramCodes(Config.OutputDirectory, Result, null);
            MsgBox.Show(ResStr(4).FormatStr(Config.OutputDirectory));
        }

        bool ShowOutInfo(bool isFileOutput, Dictionary<int, LoadEqualizeResult> results)
        {
            var conditions = results.Where(x => x.Key > 0).ToDictionary(x => x.Key, x => x.Value);
            using (var frm = new LoadEqualizeOutInfoForm
            {
                Config = Config,
                OutInfos = OutInfos,
                IsFileOutput = isFileOutput,
                OutputTarget = LoadEqualizeResult.UseConditionNo(conditions),
                ConflictInfos = LoadEqualizeResult.ConflictConditions(conditions),
                PrgNames = results.ContainsKey(0) ? results[0].Prg.Keys.ToList() : new List<string>(),
            })
            {
                return frm.ShowDialog(this) == DialogResult.OK;
            }
        }

        /// <summary>Opens load equalizing of the cut of the machine that began at cutBeginDate</summary>
        public static void OpenLoadEqualizeForm(int pathIndex, MachineInfo mcInfo, DateTime cutBeginDate, int toolNo)
        {
            var cut = new CutResult(mcInfo) { TargetPathNo = pathIndex };
            using (var reader = new CutResultFileReader(cutBeginDate))
            {
                if (reader.ReadAll(cut, mcInfo.McId).Not())
                {
                    MsgBox.Show(reader.LastErrMsg);
                    return;
                }
            }
            var frm = new LoadEqualizeForm(pathIndex);
            frm.Result = cut;
            frm.MachineName = mcInfo.McStr(",");
            frm.Config.CopyFrom(Program.Config.LoadEqualize);
            frm.Config.Conditions.FeedRateIsMin = mcInfo.FocusType == MtTypeMixin.MtTypeToStr(MtType.MC);
            frm.FormClosed += (_, _) => Program.Config.LoadEqualize.CopyFrom(frm.Config);
            Program.AddChildForm(frm);
        }

        static string ResStr(int no) => Program.ResStr.Get(nameof(LoadEqualizeForm), no);
    }
}
