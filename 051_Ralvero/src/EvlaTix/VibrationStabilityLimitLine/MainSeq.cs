/*
 * Drives the vibration stability limit line screen: it loads machine, tool and material data,
 * opens a MainForm, and moves the form between data list, measurement and limit line states. The
 * constructor takes a working copy of ViewerPlugin.Config, and closing the form copies it back, so
 * edits reach the shared settings only on close. Each Show method sets CurrentSeqState, raises
 * StateChanged with the details the form needs, then calls Form.Draw, so those methods need the
 * form to be open. The static Seq points at the instance that last opened the form.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.VibrationStabilityLimitLine.Forms;
using EvlaTix.ViewerPluginBase;
using JetBrains.Annotations;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.VibrationStabilityLimitLine
{
    /// <summary>
    /// シーケンス制御
    /// </summary>
    public class MainSeq
    {
        /// <summary>
        /// メインのフォーム
        /// </summary>
        private MainForm Form { get; set; }

        /// <summary>
        /// 従事機械一覧
        /// </summary>
        [NotNull]
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        /// <summary>
        /// フルアクセス可能な設備IDリスト
        /// </summary>
        [NotNull]
        public List<string> FullAccessMcIds { get; private set; } = new List<string>();

        /// <summary>
        /// 設備ID=>設備情報dictionary
        /// </summary>
        [NotNull]
        internal Dictionary<string, MachineInfo> McDic { get; set; } = new Dictionary<string, MachineInfo>();

        /// <summary>
        /// 設定
        /// </summary>
        [NotNull]
        internal Config Config { get; } = new Config();

        /// <summary>
        /// 工具情報
        /// </summary>
        [NotNull]
        public ToolInfos ToolInfos { get; set; } = new ToolInfos();

        /// <summary>
        /// 検索した結果
        /// </summary>
        [NotNull]
        public List<VibrationAnalysisData> SearchResult { get; set; } = new List<VibrationAnalysisData>();

        /// <summary>
        /// 比切削力リスト
        /// </summary>
        [NotNull]
        internal List<SpecificCutForceKcInfo> SpecificCutForceList { get; set; } = new List<SpecificCutForceKcInfo>();

        /// <summary>
        /// 被削材リスト
        /// </summary>
        [NotNull, ItemNotNull]
        internal List<WorkMaterial> MaterialList { get; private set; } = new List<WorkMaterial>();

        /// <summary>
        /// ユーザーが選択している使用材料リスト
        /// </summary>
        [NotNull, ItemNotNull]
        internal List<UserUsageMaterial> MaterialUsageList { get; set; } = new List<UserUsageMaterial>();

        /// <summary>
        /// 生成
        /// </summary>
        public MainSeq()
        {
            // Works on a copy so the shared plugin settings stay untouched until the form closes;
            // Validate runs on that copy, not on the shared one.
            Config.CopyFrom(ViewerPlugin.Config);
            Config.Validate();
        }

        /// <summary>
        /// 設備情報一覧取得
        /// </summary>
        /// <returns>設備情報リスト</returns>
        [NotNull, ItemNotNull]
        public static List<MachineInfoKey> GetMachineInfos()
        {
            //結果が取れる機械のみ表示する
            return
                Program.Viewer.GetMachineInfos(false)
                    .Where(x => x.MajorType.IsMc() && x.MajorType.ResultSupport())
                    .ToList()
                    .Cast<MachineInfoKey>()
                    .ToList();
        }

        /// <summary>
        /// アクセス可能な設備リスト
        /// </summary>
        [NotNull, ItemNotNull]
        public List<MachineInfo> AccesableMcs => Mcs.Where(x => FullAccessMcIds.Contains(x.McId)).ToList();

        /// <summary>
        /// 検索対象
        /// </summary>
        [NotNull, ItemNotNull]
        public List<MachineInfo> SelectedMcs => Mcs.Where(x => Config.SearchCondition.SelectedMcIdList.Contains(x.McId)).ToList();

        /// <summary>
        /// 表示
        /// </summary>
        internal void ShowForm()
        {
            // Data is loaded and the form shown only when ActivateMdiChild<MainForm> returns
            // false; otherwise this instance does nothing more and is not kept.
            if (Program.Viewer.IMainForm.ActivateMdiChild<MainForm>().Not())
            {
                Skin.Progress(ResStr(1), () =>
                {
                    var webService = Program.Viewer.Service;

                    // Only Item1, the machine list, is used; FullAccessMcIds is then built from
                    // every machine kept, so AccesableMcs returns the whole Mcs list.
                    var mcs = Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false).Item1;
                    Mcs = mcs.Where(x => x.MajorType.IsMc()).ToList();
                    FullAccessMcIds = Mcs.Select(x => x.McId).ToList();
                    // ToDictionary throws ArgumentException if two machines share an McId.
                    McDic = Mcs.ToDictionary(x => x.McId, x => x);
                    // The refresh runs before the reference is read, so ToolInfos holds what this
                    // call fetched from the server.
                    Program.Viewer.DbManager.ToolInfos.GetFromServer(webService);
                    ToolInfos = Program.Viewer.DbManager.ToolInfos;
                    MaterialList = webService.GetDbWorkMaterials();
                    SpecificCutForceList = webService.GetAllSpecificCutForceKcInfos();
                    MaterialUsageList = Program.Viewer.Service.GetMaterialUsageList();
                });
                // Seq is set only after the data load has finished, and Show then creates the form
                // bound to this instance.
                Seq = this;
                Seq.Show();
            }
        }

        /// <summary>
        /// このフォームのシーケンス制御（シングルトン）
        /// </summary>
        public static MainSeq Seq { get; set; }

        #region GUI連携

        /// <summary>
        /// 表示
        /// </summary>
        private void Show()
        {
            // A second call while the form is open does nothing, so one sequence owns at most one
            // MainForm.
            if (Form != null)
                return;

            // The state is reset before the form is built so a new form always starts on the data
            // list.
            CurrentSeqState = SeqStateType.MeasDataList;
            Form = new MainForm { Seq = this };
            Form.FormClosed += (s, e) =>
            {
                // Closing writes the working settings back to the shared plugin config and clears
                // Form, which lets Show open a new form; Show methods called after this would fail
                // on the null Form.
                ViewerPlugin.Config.CopyFrom(Config);
                Form = null;
            };
            Program.Viewer.AddChildForm(Form);
        }

        /// <summary>
        /// 次の状態へ移る／再描画させる際に起動イベント
        /// </summary>
        internal event EventHandler<StateChangeEventArgs> StateChanged = (c, e) => { };

        /// <summary>
        /// 現在のシーケンス状態
        /// </summary>
        internal SeqStateType CurrentSeqState { get; set; }

        /// <summary>
        /// 検索する
        /// </summary>
        public void Search()
        {
            // SearchResult is replaced whole with the service result for the current search
            // condition; nothing from the old list is kept.
            Skin.Progress(ResStr(2), () =>
            {
                var result = Program.Viewer.Service.SearchVibrationAnalysisData(Config.SearchCondition);

                SearchResult = result;
            });
        }

        /// <summary>
        /// 新規測定のキャンセルボタン押下時
        /// </summary>
        public void MeasCancel()
        {
            // Cancelling a new measurement returns to the list without asking it to reload.
            ShowDataList(false);
        }

        /// <summary>
        /// 現在の状態イベントを起動
        /// </summary>
        /// <param name="e">イベント引数</param>
        private void OnStateChanged(StateChangeEventArgs e) => StateChanged(this, e);

        /// <summary>
        /// 新規測定(計測状態)へ移る
        /// </summary>
        public void ShowNewMeas()
        {
            // ShowNewMeas and ShowMeasResult share the Meas state; IsNewMeas true here, and a
            // filled MeasDataId there, tell the handlers which one is meant.
            CurrentSeqState = SeqStateType.Meas;
            OnStateChanged(new StateChangeEventArgs { Type = CurrentSeqState, IsNewMeas = true });
            Form.Draw();
        }

        /// <summary>
        /// データ一覧(データリスト状態)へ(戻る
        /// </summary>
        /// <param name="needRefresh">一覧再取得するか</param>
        public void ShowDataList(bool needRefresh)
        {
            CurrentSeqState = SeqStateType.MeasDataList;
            // StateChanged starts with an empty handler, so it can be raised without a null check
            // even when nobody has subscribed.
            OnStateChanged(new StateChangeEventArgs { Type = CurrentSeqState, NeedDataRefresh = needRefresh });
            Form.Draw();
        }

        /// <summary>
        /// 安定性判定(安定性判定状態)へ移る
        /// </summary>
        /// <param name="dbId">表示する安定性判定のデータベースID</param>
        /// <param name="mcId">設備ID</param>
        /// <param name="fromMeasSeq">測定から来たか</param>
        public void ShowLimitLine(string dbId, string mcId, bool fromMeasSeq = false)
        {
            CurrentSeqState = SeqStateType.LimitLine;
            // fromMeasSeq defaults to false, so callers that omit it, such as
            // DataListSeq.ShowLimitLine, report that the view was not reached from a measurement.
            OnStateChanged(new StateChangeEventArgs {Type = CurrentSeqState, MeasDataId = dbId, DataMcId = mcId, FromMeasSeq = fromMeasSeq });
            Form.Draw();
        }

        /// <summary>
        /// 測定結果(計測結果状態)へ移る
        /// </summary>
        /// <param name="dataId">表示する振動解析データのデータベースID</param>
        public void ShowMeasResult(string dataId)
        {
            CurrentSeqState = SeqStateType.Meas;
            OnStateChanged(new StateChangeEventArgs { Type = CurrentSeqState, MeasDataId = dataId });
            Form.Draw();
        }

        #endregion GUI連携

        #region リソース文字列

        /// <summary>
        /// リソース文字列取得
        /// </summary>
        /// <param name="no">番号</param>
        /// <returns>文字列</returns>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MainSeq), no);

        #endregion リソース文字列
    }
}
