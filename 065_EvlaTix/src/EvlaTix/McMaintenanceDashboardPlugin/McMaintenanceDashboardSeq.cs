/*
 * Drives one maintenance dashboard window and holds the state that window reads. The constructor
 * creates the form and hands it this instance. ShowForm loads the reachable machines, makes a
 * working copy of the plugin's shared Config, picks default machines if none are selected, and
 * then opens the form. SearchAccidents first refreshes SearchCondition from Config, then fetches
 * Accidents, and only then builds DashboardData. When the form closes, the working Config is
 * written back to the shared one.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.McMaintenanceDashboardPlugin.Ctrls;
using EvlaTix.McMaintenanceDashboardPlugin.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McMaintenanceDashboardPlugin
{
    /// <summary>
    /// McMaintenanceDashBoardForm 起動後の Seq 処理
    /// </summary>
    public class McMaintenanceDashboardSeq
    {
        #region Private プロパティ

        /// <summary>
        /// Created once in the constructor, so each Seq owns exactly one form.
        /// </summary>
        McMaintenanceDashboardForm Form { get; }

        #endregion

        #region Public プロパティ

        /// <summary>
        /// Config
        /// </summary>
        public Config Config { get; } = new Config();

        /// <summary>
        /// SearchCondition
        /// </summary>
        public McAccidentSearchCondition SearchCondition { get; } = new McAccidentSearchCondition();

        /// <summary>
        /// Mcs
        /// </summary>
        public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

        /// <summary>
        /// SelectedMcs
        /// </summary>
        public List<MachineInfo> SelectedMcs
        {
            get
            {
                // Builds a new list on each call and keeps the order of Mcs. Ids with no matching
                // machine are dropped: for Mcs A,B,C and selected ids C,X the result is [C].
                return Mcs.Where(x => SearchCondition.SelectedMcIdList.Contains(x.McId)).ToList();
            }
        }

        /// <summary>
        /// FullAccessMcIds
        /// </summary>
        public List<string> FullAccessMcIds { get; private set; } = new List<string>();

        /// <summary>
        /// 検出された不具合
        /// </summary>
        public Dictionary<string,List<McAccident>> Accidents { get; private set; } = new Dictionary<string, List<McAccident>>();

        /// <summary>
        /// ダッシュボードデータ
        /// </summary>
        public DashboardData DashboardData { get; private set; } = new DashboardData();

        /// <summary>
        /// グラフの表示状態
        /// </summary>
        public Dictionary<DashboardGraphType,bool> GraphVisibles { get { return Config.GraphVisibles; } }

        #endregion

        #region Public コンストラクタ

        public McMaintenanceDashboardSeq()
        {
            // At this point Mcs, Accidents and DashboardData are still empty, because ShowForm has
            // not yet loaded them.
            Form = new McMaintenanceDashboardForm(this);
        }

        #endregion Public コンストラクタ

        #region Public メソッド

        /// <summary>
        /// ダッシュボードフォーム表示
        /// </summary>
        public void ShowForm()
        {
            //アクセス可能な機械情報を取得する
            (Mcs, FullAccessMcIds) = Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true,false);

            // Edits made while the form is open stay in this copy until the form closes.
            Config.CopyFrom(ViewerPlugin.Config);

            Config.Validate();

            //選択機械がない場合は自社のフルアクセス可能な機械が選択状態になるようにする
            if (!Config.SearchCondition.SelectedMcIdList.Any())
                Config.SearchCondition.SelectedMcIdList = Mcs.Where(x => x.IsMyCompany && FullAccessMcIds.Contains(x.McId)).ToList(x=>x.McId);

            // This copy runs after the default selection, so it also picks up defaulted ids. With
            // an empty selection and own-company full-access machines M1 and M2, SearchCondition
            // starts with M1 and M2.
            SearchCondition.CopyFrom(Config.SearchCondition);

            //ViewからのIFは、モデル側で用意する
            Form.FormClosed += Form_FormClosed;

            // The close handler is attached before the form is added, so closing it always writes
            // the settings back.
            Program.Viewer.AddChildForm(Form);
        }

        /// <summary>
        /// ダッシュボードフォームの終了時イベント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Form_FormClosed(object sender, FormClosedEventArgs e)
        {
            // Detaching the handler stops a later close from copying Config back a second time.
            Form.FormClosed -= Form_FormClosed;

            // This lets the next dashboard opened from the plugin start from the settings left
            // here.
            ViewerPlugin.Config.CopyFrom(Config);
        }

        /// <summary>
        /// 不具合情報の検索
        /// </summary>
        public void SearchAccidents()
        {
            //検索条件更新
            SearchCondition.CopyFrom(Config.SearchCondition);

            // Replaces the whole dictionary instead of merging results into the old one.
            Accidents = ResStr(1).Progress(() => Program.Viewer.Service.SearchDwhMcAccidents(SearchCondition));

            // Create receives this Seq, so it must run after Accidents has been replaced above.
            DashboardData = ResStr(2).Progress(() => DashboardData.Create(this));
        }

        /// <summary>
        /// 表示グラフの選択
        /// </summary>
        /// <param name="owner"></param>
        /// <returns></returns>
        public bool SelectVisibleGraph(IWin32Window owner, List<DashboardGraphType> visibleGraphs)
        {
            // Requested graphs are marked visible in Config before the dialog opens, and they stay
            // marked even if the dialog is cancelled.
            visibleGraphs.ForEach(x => GraphVisibles[x] = true);

            var form = new KmListSelectForm<DashboardGraphType>
            {
                Values = DashboardGraphTypeMixIn.GetAll(),
                ValueNameSelector = x => x.GetName(),
                MultiSelect = true,
                Message = ResStr(3)
            };

            form.SetSelectedValues(GraphVisibles.Where(x => x.Value).ToList(x => x.Key));

            // On cancel the method returns false and leaves every flag except the forced ones
            // unchanged.
            if (form.ShowDialogAndDispose().IsNotOk())
                return false;

            var selecteds = form.GetSelectedValues();

            // Every graph type is written, so deselected types become false and types missing from
            // the dictionary are added.
            foreach (var grahType in DashboardGraphTypeMixIn.GetAll())
                GraphVisibles[grahType] = selecteds.Contains(grahType);

            return true;
        }

        /// <summary>
        /// Looks up a string by this class's name and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McMaintenanceDashboardSeq), no);

        #endregion
    }
}
