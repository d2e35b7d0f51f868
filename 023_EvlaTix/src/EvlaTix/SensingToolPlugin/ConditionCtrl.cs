/*
 * Pairs a cut-result graph (top) with a program code view (bottom) for one condition tab. Init
 * stores the shared EditSeq, and the Load handler builds the graph from Seq.CurrentCutResult and
 * binds ctrlPrg to the same result. Selection events from ctrlPrg copy the selected spans into
 * TargetSpans and reuse that list as HighLight, and Draw pushes HighLight into the graph. Clicking
 * the graph selects code by date. The owning page reads TargetSpans when it moves forward and can
 * push stored spans back in through UpdateFromEditItem.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using GalleVio;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Controls;
using Action = System.Action;

namespace EvlaTix.SensingToolPlugin
{
    /// <summary>
    ///  シート設定 条件の有無の入力UI
    /// </summary>
    public partial class ConditionCtrl : UserControl
    {
        /// <summary>
        /// 現在のシーケンス
        /// </summary>
        EditSeq Seq { get; set; }
        /// <summary>
        /// シーケンスのグラフ設定
        /// </summary>
        CutResultSeq CutResultSeq { get; set; }

        /// <summary>
        /// After Init this is the same list object as seq.GraphItems, so graph edits made through
        /// the overwritten reference reach the sequence. SeriesSetting_Click replaces it with a new
        /// list, and seq.GraphItems no longer shares it after that.
        /// </summary>
        List<CutResultGraphDisplayItem> DisplayGraphItems { get; set; } = new List<CutResultGraphDisplayItem>();

        /// <summary>
        /// 現在のハイライト
        /// </summary>
        List<PrgSpan> HighLight { get; set; } = new List<PrgSpan> { };
        /// <summary>
        /// 選択された条件範囲　将来的には複数個になりそう
        /// </summary>
        public List<PrgSpan> TargetSpans { get; private set; } = new List<PrgSpan> { };


        public ConditionCtrl()
        {
            InitializeComponent();

            // In the designer, the method returns before the Gui and font setup, which need the
            // running application.
            if (Program.IsDesignMode)
                return;

            Gui.Init(this);
            ControlMixIn.ChangeFont(this);

            ControlMixIn.RefreshTabIndex(this);

            // Also called again from Init once a sequence is attached.
            InitGui();

            // Replaces the designer's separator colour and width of 3 with the application's dark
            // colour and a width of 10.
            ctrlPrg.SeparatorColor = Gui.DarkBackColor;
            ctrlPrg.SeparatorWidth = 10;
        }

        /// <summary>
        /// シーケンスデータを適用しコントロールを初期化する
        /// </summary>
        /// <param name="seq"></param>
        internal void Init(EditSeq seq)
        {
            this.Seq = seq;

            DisplayGraphItems = seq.GraphItems;

            InitGui();
        }

        /// <summary>
        /// コントロールを初期化する
        /// </summary>
        void InitGui()
        {
            this.ctrlPrg.SetPgDgvFont();
        }

        /// <summary>
        /// 現在のアイテム
        /// </summary>
        SensingToolDetail EditItem
        {
            get { return this.Seq.EditItem; }
        }
        /// <summary>
        /// ハイライトを描画する
        /// </summary>
        public void Draw()
        {

            ctrlPrg.SetPgDgvFont();
            // Clearing first and then copying keeps the graph's own list from growing on repeated
            // draws.
            graph.HighLights.Clear();
            graph.HighLights.AddRange(HighLight);
            graph.DrawHighLight();

        }

        void InitAndDraw()
        {
            //条件選択

            CutResultSeq = this.CreateSeq();
            graph.SetSeriesSettingClick(SeriesSetting_Click);
            // The sequence is built before graph.Init so the graph starts from the current cut
            // result. The display items reference is overwritten afterwards so the graph draws
            // this control's item list.
            graph.Init(CutResultSeq);
            graph.OverwriteDisplayGraphItemsReference(DisplayGraphItems);


            ICutResult res = Seq.CurrentCutResult;
            // Overrides the designer value of false, so multi-selection is on from this point.
            this.ctrlPrg.EnableMultiSelect = true;
            this.ctrlPrg.EnableSkipSelect = false;
            this.ctrlPrg.Init(res, res.TargetPathResult, res.TargetPathNo);
            graph.NotifyChangeToAttachedControls();
            //各コントロール描画
            graph.Draw(true);


            Draw();
        }

        private CutResultSeq CreateSeq()
        {
            ICutResult res = Seq.CurrentCutResult;
            // When LoadResult is null, -1 is used as the tool number, which is the same value the
            // designer gives graph.ToolNo.
            return new CutResultSeq(res, res.TargetPathNo, res.LoadResult?.Config.ToolNo ?? -1, false);
        }

        private void ConditionCtrl_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
                return;
            // When Init has not been called yet, nothing is drawn and no graph handler is
            // attached.
            if (Seq == null)
                return;//Seqが初期化されていない。生成後は初期化されている場合が多い
            Draw();

            graph.DisplayValueTypeChange += ctrl_Changed;
            InitAndDraw();
            //Drawしないとショートカットキーが使えない
            this.BeginInvoke(new Action(() =>
            {
                // The queued redraw runs after the Load handler returns.
                graph.Draw(true);
            }));

        }

        protected void SeriesSetting_Click(object sender, EventArgs e)
        {
            // The dialog works on clones, so a cancelled dialog leaves DisplayGraphItems
            // untouched.
            CutGraphConfigForm dlg = new CutGraphConfigForm();

            //あらかじめセットする
            dlg.Items.Initialize(this.DisplayGraphItems.Select(x => x.Clone()));

            //シーケンス照合用
            dlg.Seq = this.CutResultSeq;


            if (dlg.ShowDialogAndDispose(Parent).IsNotOk())
                return;

            Skin.Progress(ResStr(1), () =>
            {
                // The edited items are cloned again into a new list, so the dialog's objects are
                // not kept after it is disposed.
                this.DisplayGraphItems = dlg.Items.Select(x => x.Clone()).ToList();
                Skin.Log(this.Method(nameof(SeriesSetting_Click)), "", () =>
                {
                    //描画
                    graph.OverwriteDisplayGraphItemsReference(this.DisplayGraphItems);
                    graph.Draw(true);
                });
            });
        }

        /// <summary>
        /// 変更
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        void ctrl_Changed(object sender, EventArgs e)
        {
            Draw();
        }

        private void graph_GraphClick(object sender, DateTimeEventArg e)
        {
            // The clicked time on the graph is used to select the matching position in the code
            // view.
            ctrlPrg.Select(e.Date);
        }


        private void ctrlPrg_HighLightChange(object sender, EventArgs e)
        {
            //ハンドルされるイベント
            //・ctrlPrg関連の人たち
            this.SetSpan(ctrlPrg.SelectedSpans);
            // Passing TargetSpans makes HighLight the same list, so the graph shows exactly the
            // stored condition.
            HighLightChange(this.TargetSpans);


        }
        private void ctrlPrg_SelectionChange(object sender, EventArgs e)
        {    //ハンドルされるイベント
             //・ctrlPrg関連の人たち

            this.SetCtrlSpans();
            HighLightChange(this.TargetSpans);

        }

        /// <summary>
        /// ハイライトを変更して描画する
        /// </summary>
        /// <param name="range"></param>
        void HighLightChange(List<PrgSpan> range)
        {
            this.HighLight = range;

            Draw();
        }

        /// <summary>
        /// 条件をセットする
        /// </summary>
        /// <param name="span"></param>
        void SetSpan(List<PrgSpan> span)
        {
            // A copy is stored, so later changes to the caller's list do not alter the condition.
            TargetSpans = span.ToList();
        }

        /// <summary>
        /// ctrlPrgから条件をセットする
        /// </summary>
        private void SetCtrlSpans()
        {
            SetSpan(ctrlPrg.SelectedSpans);
        }



        /// <summary>
        /// EditItemの状態から絞り込んだパスを更新する
        /// </summary>
        public void UpdateFromEditItem(ProgramDetail editPrgDet)
        {
            // When the stored detail has no spans, the current selection in the view is kept.
            if (editPrgDet.SelectedSpans.Any().Not())
                return;

            ctrlPrg.SetSelectedSpans(editPrgDet.SelectedSpans);
            this.ctrlPrg.Draw();
            // TargetSpans is set here directly, not through a selection event, so HighLight stays
            // as it was.
            SetSpan(editPrgDet.SelectedSpans);
        }

        static string ResStr(int no)
        {
            // Looks up localized text by this control's key and the given number.
            return ViewerPlugin.ResStr.Get("ConditionCtrl", no);
        }


    }

}
