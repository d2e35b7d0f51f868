/*
 * Drives the hob cutting-condition screens and keeps the state they share. ShowForm creates the
 * sequence and its form, links them to each other, and loads the temperature, expression and
 * rough-cut reference lists. GetFirstPage then opens either the machine-selection page or, when an
 * open config carries a process start date, loads that cut result and jumps to the condition page.
 * SetCutResult fills CurrentMcInfo, CurrentCutResult and Operations before building graph items
 * and the matching hob conditions, which depend on them. CheckCondition validates a list of
 * configs, and CalcResult then turns each config into one entry of CalcResults.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL;
using EvlaTix.KMVL.Ctrls;

using EvlaTix.ViewerPluginBase;

using GalleVio;
using GalleVio.AutomaticProductionLoads;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Controls;
using EvlaTix.CalcCutConditionOnHob.Controls;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Plugin;
using Ralvero.Common.UI;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.CalcCutConditionOnHob
{
    /// <summary>
    /// コントロールのやり取りをするクラス
    /// </summary>
    public class CalcHobConditionSeq
    {
        /// <summary>
        /// 開くためにConfigを使う場合
        /// </summary>
        internal CalcHobConditionOpenConfig OpenConfig { get; set; }
        /// <summary>
        ///１ページ目のコントロールの型
        /// </summary>
        public Type CurrentFirstStepCtrl { get; protected set; }

        /// <summary>結果</summary>
        public CutResult CurrentCutResult { get; set; }
        /// <summary>オペレーション</summary>
        internal Operations Operations { get; set; }
        /// <summary>機械情報</summary>
        public MachineInfo CurrentMcInfo { get; set; }
        /// <summary>
        /// グラフの内容．
        /// </summary>
        private List<CutResultGraphDisplayItem> _GraphItems { get; } = new List<CutResultGraphDisplayItem>();
        /// <summary>
        /// グラフの内容．
        /// </summary>
        public List<CutResultGraphDisplayItem> GraphItems => _GraphItems.ToList();
        /// <summary>
        /// 目標工具温度情報
        /// </summary>

        public List<TargetCutterTempInfo> CutterTempInfos { get; set; } = new List<TargetCutterTempInfo>();
        /// <summary>
        /// 最新のHob条件
        /// </summary>
        public List<LatestHobCuttingCondition> HobConditions { get; set; } = new List<LatestHobCuttingCondition>();
        /// <summary>
        /// Hob条件の数式情報.
        /// </summary>
        public List<HobExpressionInfo> HobExpressionInfos { get; set; } = new List<HobExpressionInfo>();
        /// <summary>
        /// 計算結果
        /// </summary>
        internal List<Result> CalcResults { get; set; } = new List<Result>();
        /// <summary>
        /// 荒削りターゲット情報
        /// </summary>
        public List<RoughCutTargetInfo> HobRoughCutTargetInfos { get; set; }
        /// <summary>
        /// 目標工程（。工程名が無かったらNo．
        /// </summary>
        public string TargetProcessStr
        {
            get
            {
                // Without a loaded cut result there is nothing to name, so an empty string is
                // returned instead of throwing.
                if (CurrentCutResult is null)
                {
                    return "";
                }

                var res= CurrentCutResult.MainPgInfo.ProcessStr;
                // The double negation reduces to an emptiness test: when the process name is null
                // or empty, the main program number string is shown in its place.
                if (!res.IsNullOrEmpty().Not())
                {
                    return CurrentCutResult.MainPrgNoStr;
                }return res;

            }
        }
        /// <summary>
        /// 呼んだ画面．
        /// </summary>
        internal CalcCutConditionOnHobForm Form { get; set; }
        /// <summary>
        /// 結果画面．
        /// </summary>
        public ResultCtrl ResultCtrl { get; set; }

        /// <summary>
        /// 呼び出してForm
        /// </summary>
        /// <param name="config"></param>
        internal static void ShowForm(CalcHobConditionOpenConfig config = default)
        {
            var seq = new CalcHobConditionSeq();
            var frm = new CalcCutConditionOnHobForm();
            // A null config (the default) makes GetFirstPage start at machine selection.
            seq.OpenConfig = config;
            seq.Form = frm;
            frm.Seq = seq;
            // The three reference lists are loaded inside the progress call; the empty check below
            // runs only after it returns.
            Skin.Progress(ResStr(1), () =>
            {
                seq.CutterTempInfos = Program.Viewer.Service.GetAllTargetCutterTempInfos();
                seq.HobExpressionInfos = Program.Viewer.Service.GetAllHobExpressionInfos();
                seq.HobRoughCutTargetInfos = Program.Viewer.Service.GetAllRoughCutTargetInfos();
            });
            // Only a warning: the form is still added even when no target temperature infos exist.
            if (seq.CutterTempInfos.Count <= 0)
            {
                MsgBox.Show(ResStr(2));
            }
            Program.Viewer.AddChildForm(frm);
        }

        /// <summary>
        /// 呼び出してForm
        /// </summary>
        /// <param name="config"></param>
        internal static void ShowFormWithConfig(CalcHobConditionOpenConfig config) => ShowForm(config);

        /// <summary>
        /// FirstStepのコントロールを呼び出すメソッド
        /// </summary>
        /// <returns></returns>
        internal KmNavigationPage GetFirstPage()
        {
            // No open config, or one without a process start date, starts at machine selection.
            // Otherwise the cut result is loaded first so the condition page opens with data.
            // CurrentFirstStepCtrl records which page type was chosen.
            if (OpenConfig is null)
            {
                var ctrl = new McSelectCtrlForHob();
                CurrentFirstStepCtrl = ctrl.GetType();
                return ctrl;
            }
            else
            {
                if (OpenConfig.ProcessBeginDate.IsDefault())
                {
                    var ctrl = new McSelectCtrlForHob() as KmNavigationPage;
                    CurrentFirstStepCtrl = ctrl.GetType();
                    return ctrl;
                }
                Skin.Progress(ResStr(3), () =>
                {
                    SetCutResult(OpenConfig.ProcessBeginDate, OpenConfig.McInfo);
                });
                var ctrl2 = new SetConditionCtrl();
                CurrentFirstStepCtrl = ctrl2.GetType();
                return ctrl2;
            }
        }
        /// <summary>
        /// 処理開始日と機械で切削結果を取得する．
        /// </summary>
        /// <param name="processBeginDate"></param>
        /// <param name="mcInfo"></param>
        public void SetCutResult(DateTime processBeginDate, MachineInfo mcInfo)
        {
            // The reader is disposed when the using block ends, after graph items and hob
            // conditions have been built.
            using (var reader = new CutResultFileReader(processBeginDate))
            {
                // 機械の設定内容読み込み
                var res = new CutResult(mcInfo);
                // The state below is assigned only after this read check, so a failed read does
                // not reach the assignments through the normal path.
                if (!reader.ReadAll(res, mcInfo.McId, false))
                {
                    KMVL.Program.ThrowException();
                }
                // Order matters: CreateGraphItems and SearchHobCondition read CurrentCutResult and
                // CurrentMcInfo, so both must be set first.
                CurrentMcInfo = mcInfo;
                CurrentCutResult = res;
                Operations = res.GetOperations();
                CreateGraphItems();
                SearchHobCondition();
            }
        }
        private void SearchHobCondition()
        {
            // The filter is always by the current machine, and also by part code when the main
            // program has one. Sorting on ProcessBeginDate with Acending false puts the newest
            // rows first.
            var template = new HobSearchCondition();
            template.McIdFilterEnabled = true;
            template.SelectedMcIdList = new List<string> { CurrentMcInfo.McId };
            var cond = template;
            if (CurrentCutResult.MainPgInfo.PartCode.IsNullOrEmpty().Not())
            {
                cond.WorkPartsNoFilterEnabled = true;
                cond.SelectedWorkPartsNoList = new List<string> { CurrentCutResult.MainPgInfo.PartCode };
            }
            cond.Acending = false;
            cond.SortColumn = nameof(LatestHobCuttingCondition.ProcessBeginDate);
            //最新のやつもらう．
            var list = Program.Viewer.Service.SearchLatestHobCuttingConditions(cond, int.MaxValue, 0);
            // Where keeps the service's ordering, so later FirstOrDefault lookups in
            // SearchRowCondition pick the newest row with the same process info as the main
            // program.
            HobConditions = list.ResultList.Where(x => IProcessInfoMixin.EqualsInfo(x, CurrentCutResult.MainPgInfo)).ToList();
        }
        /// <summary>
        /// 切削結果からグラフ項目を作成する
        /// </summary>
        private void CreateGraphItems()
        {
            // Rebuilt from scratch on each call, so graph items from an earlier cut result do not
            // linger.
            _GraphItems.Clear();
            var tInfo = CurrentCutResult.TargetPathResult.TrendInfos(CurrentCutResult);
            var list = KMVL.Program.Viewer.ConfigGraphItem();
            foreach (var info in tInfo)
            {
                // Each trend starts with these defaults: auto scale, blue, and the last order
                // position. A saved graph config with the same TrendType then overwrites them
                // through CopyConfigProp.
                var dispItem = new CutResultGraphDisplayItem
                {
                    TrendInfo = info,
                    IsAutoScale = true,
                    Color = Color.Blue,
                    OrderNumber = int.MaxValue
                };
                _GraphItems.Add(dispItem);
                if (dispItem.TrendInfo.TrendType != null)
                {
                    var config = list.FirstOrDefault(x => x.TrendInfo.TrendType.Equals(dispItem.TrendInfo.TrendType));
                    if (config != null)
                    {
                        dispItem.CopyConfigProp(config);
                    }
                }
            }
            // Guarantees at least one visible trend: if no config marked any item visible, the
            // first item is shown. An empty list is left as it is.
            if (_GraphItems.Any())
            {
                if (!_GraphItems.Any(x => x.Visible))
                {
                    _GraphItems.First().Visible = true;
                }
            }
        }
        /// <summary>
        /// Only machines for which IsHobConditionMc holds are offered for selection.
        /// </summary>
        public List<MachineInfo> GetValidMcInfos() => Program.Viewer.DbManager.GetMcList(false, true, false, false).Where(x => x.IsHobConditionMc()).ToList();

        internal List<ProcessStart> SearchProcessStart(ProcessSearchConfig config)
        {
            // Without a machine no search runs; the user is told, and an empty list (never null)
            // is returned.
            if (config.McInfo is null)
            {
                MsgBox.Show(ResStr(4));
                return new List<ProcessStart>();
            }
            // Returns process starts for one machine between the two dates, newest first by
            // StartDate.
            var search = new ProcessStartSearchCondition
            {
                Acending = false,
                SortColumn = "StartDate",
                FromDate = config.StartDate,
                ToDate = config.EndDate,
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string> { config.McInfo.McId }
            };
            var list = Skin.Progress(ResStr(5),
                () => Program.Viewer.Service.SearchDwhProcessStart(search, int.MaxValue, 0));
            return list.ResultList;
        }



        internal LatestHobCuttingCondition SearchRowCondition(PrgSpan span)
        {
            // Never returns null; an empty condition object stands for no match.
            if (HobConditions.Count <= 0)
            {
                return new LatestHobCuttingCondition();
            }

            // Rows for the main program itself have MainPrgName equal to SubPrgName. Spans in a
            // subprogram match on SubPrgName instead. Both cases match the row by PrgRow against
            // the span's BlockNo.
            if (span.PrgName == CurrentCutResult.MainPrgName)
            {
                return HobConditions.FirstOrDefault(x => x.MainPrgName == x.SubPrgName && x.PrgRow == span.BlockNo) ?? new LatestHobCuttingCondition();
            }
            else
            {
                return HobConditions.FirstOrDefault(x => x.SubPrgName == span.PrgName && x.PrgRow == span.BlockNo) ?? new LatestHobCuttingCondition();
            }
        }

        #region 条件読み取りと計算

        /// <summary>条件をチェックする．</summary>
        internal (bool Result, Dictionary<int, List<ConfigValueType>> TypeDic) CheckCondition(List<CalcHobConditionConfig> condList)
        {
            var errList = new List<CalcHobConfigErrs>();
            var dic = new Dictionary<int, List<ConfigValueType>>();
            // Each config's index i gets its own entry in dic, even when it has no errors, so the
            // caller can look up invalid value types by position.
            for (int i = 0; i < condList.Count; i++)
            {
                var cond = condList[i];
                var err = new CalcHobConfigErrs();
                dic.Add(i, new List<ConfigValueType>());
                if (!CheckSpanOperation(cond.TargetSpan))
                {
                    err.ErrList.Add(ResStr(6));
                }

                if (!CheckSpanHasExp(cond.TargetSpan))
                {
                    err.ErrList.Add(ResStr(7));
                }

                // Zero and negative ids both count as unset, which covers the -1 default.
                if (cond.TargetTempInfoNo <= 0)
                {
                    err.ErrList.Add(ResStr(8));
                }

                // A required value left negative, such as the -1 default, fails ValueIsValid, and
                // its type is recorded in dic[i] so it can be marked.
                foreach (var item in ConfigValueTypeMixin.GetRequiredTypes())
                {
                    if (CalcHobConditionConfig.ValueIsValid(ConfigValueTypeMixin.GetValue(cond, item)).Not())
                    {
                        dic[i].Add(item);
                    }
                }
                //ひとつでもNG
                if (dic[i].Any())
                {
                    err.ErrList.Add(ResStr(9));
                }
                errList.Add(err);
            }

            // One dialog lists the errors of all configs together. The type dictionary is returned
            // on failure and on success.
            if (errList.Any(x => x.HasErr))
            {
                new ErrInfoFrm { Errs = errList }.ShowDialogAndDispose();
                return (false, dic);
            }
            return (true, dic);
        }

        /// <summary>細分化したスパンが存在するか</summary>
        private bool CheckSpanOperation(PrgSpan span)
        {
            // The span is split into dates at the cut result's trend interval. It passes if any
            // operation on the target path at those dates is not a pause.
            var list = span.GetDates(CurrentCutResult.TrendInterval);
            return Operations.GetOperationTypes(list, CurrentCutResult.TargetPathNo).Where(x => x.IsPause().Not()).ToList().Any();
        }

        /// <summary>スパンの工具切削経過時間から工具数値を参照できるか</summary>
        private bool CheckSpanHasExp(PrgSpan span)
        {
            return GetHobExp(span) != null;
        }
        internal HobExpressionInfo GetHobExp(PrgSpan span)
        {
            // Returns null when no tool covers the span, or when no expression matches the tool's
            // substrate and material ids. CheckSpanHasExp relies on this null.
            var tool = GetTool(CurrentCutResult, span);
            if (tool == null)
            {
                return null;
            }

            var mateCodes = MaterialCodeToNo(Program.Viewer.DbManager.WorkMaterials, CurrentCutResult.MainPgInfo.Material);
            var findExp = HobExpressionInfos.GetHobExpressionInfo(tool.Substrate, mateCodes);
            if (findExp == null)
            {
                return null;
            }
            return findExp;
        }

        /// <summary>
        /// スパンから使用していた工具を取得する．
        /// </summary>
        /// <param name="result"></param>
        /// <param name="span"></param>
        /// <returns></returns>
        internal static Tool GetTool(CutResult result, PrgSpan span)
        {
            // The tool span covering the cut span gives the tool number. That number is then
            // looked up among the tools of the target path only.
            var toolSpan = result.TargetPathResult.ToolSpans.FindByCutSpan(span);
            if (toolSpan == null)
            {
                return null;
            }
            return result.Tools.GetPathTools(result.TargetPathNo).Find(toolSpan.ToolNo);
        }
        public void CalcResult(List<CalcHobConditionConfig> condList)
        {
            // One result is added per config, in the same order, so CalcResults[i] belongs to
            // condList[i]. A null expression from GetHobExp is passed on unchanged.
            CalcResults.Clear();
            foreach (var config in condList)
            {
                var r = CalcResultFunc.Calc(this, config, GetHobExp(config.TargetSpan));
                CalcResults.Add(r);
            }
        }
        /// <summary>被削材名称のWorkmaterialsのIDを返す</summary>
        /// <returns>材料番号，Hob原簿材料種類(MateId)，被削材番号一覧</returns>
        public List<int> MaterialCodeToNo(List<WorkMaterial> matList, string code)
        {
            var list = matList;
            var mateCode = 0;
            // Falls back to the material with Id 0, or null if there is none, when no MaterialCode
            // matches case-insensitively; the first match wins.
            var matchMat = list.FirstOrDefault(x => x.Id.Equals(0));
            foreach (var item in list)
            {
                if (item.MaterialCode.EqualsIgnoreCase(code))
                {
                    mateCode = item.Id;
                    matchMat = item;
                    break;
                }
            }

            // Example: if code matches Id 5 with ToolsUnitedId 2, and materials 7 and 8 have
            // ToolsUnitedId 5, the list is 5,5,2,7,8. Distinct then turns it into 5,2,7,8. With no
            // match and no Id 0 material the result is just 0.
            var resList = new List<int>() { mateCode };
            if (matchMat != null)
            {
                resList.Add(matchMat.Id);
                resList.Add(matchMat.ToolsUnitedId);
                resList.AddRange(list.Where(x => x.ToolsUnitedId.Equals(matchMat.Id)).Select(x => x.Id));
            }
            resList = resList.Distinct().ToList();

            return resList;
        }

        #endregion 条件読み取りと計算
        /// <summary>
        /// Resに登録している文字列の中からKeyが一致する文字列を取得する．\nは改行\tはTabで一時保存してる．
        /// </summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CalcHobConditionSeq), no);

        internal (bool HasValue, double Value) GetR_Ap(double module)
        {
            // A module with no rough-cut target gives (false, 0), so callers must check HasValue
            // before using the Ap.
            var target = HobRoughCutTargetInfos.SearchTargetApInfo(module);
            return (target != null, target?.RoughTargetAp ?? 0);
        }
    }
}
