/*
 * A user control that shows a cutting-result graph above a program code view, with a
 * condition-value panel to the right, for the hob condition sequence given through the constructor
 * or Init. On Load it builds a CutResultSeq from Seq.CurrentCutResult, feeds it to the graph and
 * the program view, and pushes Config into the controls through the editor. Graph clicks select a
 * program position, and selection or highlight changes store the span into Config, look up the
 * matching row condition and refresh the editor, whose ConfigToCtl and CtlToConfig handlers pass
 * the work to ctrlConfigValue.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Work;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib.ShareConfigs;
using Ralvero.Common;
using GalleVio.SqlServerModel;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Mc;
using GalleVio.Enums;

namespace EvlaTix.CalcCutConditionOnHob.Controls
{
    public partial class ConditionCtrl : UserControl
    {
        /// <summary>
        /// The same instance is handed to ctrlConfigValue in Init, so the span and temperature
        /// choices written here are what that panel reads and writes.
        /// </summary>
        internal CalcHobConditionConfig Config { get; }
            = new CalcHobConditionConfig();

        /// <summary>
        /// The graph keeps a reference to this list, so whenever the property is replaced the new
        /// list has to be passed again with OverwriteDisplayGraphItemsReference.
        /// </summary>
        public List<CutResultGraphDisplayItem> DisplayGraphItems { get; set; }
            = new List<CutResultGraphDisplayItem>();

        public PrgSpan TargetSpan { get; private set; } = new PrgSpan();

        public ConditionCtrl()
        {
            InitializeComponent();
            // In the designer the runtime setup is skipped, leaving only the designer layout.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // 区切りバーの色設定
            this.ctrlPrg.SeparatorColor = Gui.DarkBackColor;
            this.ctrlPrg.SeparatorWidth = 10; // 区切りバーの大きさ。ヘッドキー等のタブ色と近しい色とすれば、ヘッドキーとプログラム行区間区切りの区別ができなくなる
        }

        public ConditionCtrl(CalcHobConditionSeq seq)
            : this()
        {
            // Only Seq is set here; ctrlConfigValue stays uninitialised until Init is called.
            this.Seq = seq;
        }


        public CalcHobConditionSeq Seq { get; set; }
        public CutResultSeq CutResultSeq { get; private set; }

        /// <summary>
        /// Call before the control loads: Load does nothing while Seq is null.
        /// </summary>
        public void Init(CalcHobConditionSeq seq)
        {
            this.Seq = seq;
            this.DisplayGraphItems = seq.GraphItems; // 引き渡された設定値で上書き
            this.ctrlConfigValue.Init(this.Seq, this.Config);
        }

        public void Draw()
        {
            this.ctrlPrg.SetPgDgvFont();
            // Replaces any earlier highlight with the current one, which is null until the program
            // view has raised a selection or highlight change.
            this.graph.HighLights.Clear();
            this.graph.HighLights.Add(this.HighLight);
            this.graph.DrawHighLight();
        }

        #region イベント

        public void Ctrl_Change(object sender, EventArgs e)
        {
            this.editor.Update();
        }

        #endregion

        #region 実装

        private PrgSpan HighLight { get; set; }

        public void UpdateControlStateForced(bool doCtrlToConfig = true)
        {
            this.editor.Update(doCtrlToConfig);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // When no cutter temperature entry is chosen yet (number zero or less), the first
            // entry of the sequence becomes the target; with no entries the value stays as it is.
            if (Config.TargetTempInfoNo <= 0 && Seq.CutterTempInfos.Any())
            {
                Config.TargetTempInfoNo = Seq.CutterTempInfos.First().No;
            }

            ctrlConfigValue.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            ctrlConfigValue.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// The order matters: CutResultSeq must exist before graph.Init, and Config is validated
        /// before Update(false) writes it into the controls without reading them back first.
        /// </summary>
        private void InitAndDraw()
        {
            this.CutResultSeq = this.CreateSeq();
            this.graph.SetSeriesSettingClick(this.SeriesSetting_Click);
            this.graph.Init(this.CutResultSeq);
            this.graph.OverwriteDisplayGraphItemsReference(this.DisplayGraphItems);

            // プログラム
            var tp = this.Seq.CurrentCutResult;
            this.ctrlPrg.EnableMultiSelect = false;
            this.ctrlPrg.EnableSkipSelect = false;
            this.ctrlPrg.Init(tp, tp.TargetPathResult, tp.TargetPathNo);

            Program.AddLog(nameof(ConditionCtrl), nameof(Init), false);

            // グラフ
            this.graph.NotifyChangeToAttachedControls();
            this.graph.Draw(false);

            // コンフィグコントロール
            this.Config.Validate();

            this.editor.Update(false);
        }

        private CutResultSeq CreateSeq()
        {
            var cr = this.Seq.CurrentCutResult;
            // A load result that is null gives tool number -1.
            return new CutResultSeq(cr, cr.TargetPathNo, cr.LoadResult?.Config.ToolNo ?? -1, false);
        }

        protected void SeriesSetting_Click(object sender, EventArgs e)
        {
            var dlg = new CutGraphConfigForm();
            // The dialog edits clones, so cancelling leaves the current items unchanged.
            dlg.Items.Initialize(this.DisplayGraphItems.Select(x => x.Clone()));
            dlg.Seq = this.CutResultSeq;
            if (dlg.ShowDialogAndDispose(this.Parent).IsNotOk())
            {
                return;
            }

            Skin.Progress(ResStr(1), () =>
            {
                // The new list replaces the old one, so the graph reference is renewed inside the
                // logged draw below.
                this.DisplayGraphItems = dlg.Items.Select(x => x.Clone()).ToList();
                Skin.Log("CutGraph", "GraphDraw", log =>
                {
                    // 切削経路で測定値の場合、プログラム図形で切削条件の有る部分を強調表示する表示するため、グラフ側にもDisplayGraphItemsの参照を渡す
                    this.graph.OverwriteDisplayGraphItemsReference(this.DisplayGraphItems);
                    this.graph.Draw(true);
                    log.AddLog("UpdateCustomAxis");
                });
            });
        }

        #endregion


        private void ConditionCtrl_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode)
            {
                return;
            }

            // Without a sequence there is nothing to draw and the control stays empty.
            if (this.Seq == null)
            {
                return;
            }

            this.ConfigCtrlInit();

            // A change of the graph's displayed value type refreshes the editor.
            this.graph.DisplayValueTypeChange += this.Ctrl_Change;

            this.InitAndDraw();
            
            this.ChangeFont();
        }

        /// <summary>
        /// 生成された設定ファイルコントロールの初期化
        /// </summary>
        private void ConfigCtrlInit()
        {
            this.editor.Update(false);
        }

        /// <summary>
        /// Cutgraphのシリーズをクリックした場合に、実行される。
        /// </summary>
        private void graph_GraphClick(object sender, DateTimeEventArg e)
        {
            // The clicked point's time selects the matching position in the program view.
            this.ctrlPrg.Select(e.Date);
        }

        private void ctrlPrg_HighLightChange(object sender, EventArgs e)
        {
            this.SetSpan(this.ctrlPrg.SelectedSpan);
            this.HighLightChange(this.TargetSpan);
        }

        private void ctrlPrg_SelectionChange(object sender, EventArgs e)
        {
            SetCtrlSpans();
            this.HighLightChange(this.TargetSpan);
        }

        /// <summary>
        /// Config.TargetSpan always follows the view's SelectedSpan, but TargetSpan only changes
        /// when at least one span is selected, so with an empty selection the highlight keeps the
        /// previous span.
        /// </summary>
        public void SetCtrlSpans()
        {
            this.Config.TargetSpan = this.ctrlPrg.SelectedSpan;
            
            if (this.ctrlPrg.SelectedSpans.Count <= 0)
            {
                return;
            }
            this.SetSpan(this.ctrlPrg.SelectedSpan);
        }


        private void HighLightChange(PrgSpan range)
        {
            this.HighLight = range;
            // The row condition shown in the panel is looked up for the span, then written into
            // the controls without reading them back.
            this.ctrlConfigValue.RowCondition = this.Seq.SearchRowCondition(range);
            this.editor.Update(false);
        }

        private void SetSpan(PrgSpan span)
        {
            this.TargetSpan = span;
            this.Config.TargetSpan = this.TargetSpan;
        }

        /// <summary>
        /// 設定ファイル作成のコンフィグ処理
        /// </summary>
        /// <returns>判定結果</returns>
        public bool ConfigCheck()
        {
            // 非表示のみの場合はValidate対象外とする
            if (!this.Visible
                || this.ActiveControl == null)
            {
                // A hidden control, or one with no focused child, passes without checks.
                return true;
            }

            try
            {
                // Selection events from the program view are muted while focus moves, and the
                // finally block turns them back on even after an early return.
                this.ctrlPrg.SelectionChangedDisable = true;

                var ctrl = this.ActiveControl;

                // Validate前提として、次要素に移動させフォーカスを外す
                if (!((ctrl is ComboBox) || (ctrl is TextBox)))
                {
                    return true;
                }

                // Moving focus raises validation on the edited box; if a Validating handler
                // cancels, focus stays and the method returns false.
                this.SelectNextControl(ctrl, true, false, true, true);

                var nextCtrl = this.ActiveControl;
                return (ctrl != nextCtrl);
            }
            finally
            {
                this.ctrlPrg.SelectionChangedDisable = false;
            }
        }

        internal void SetRequiredErrColor(List<ConfigValueType> errTypeList)
        {
            this.ctrlConfigValue.SetRequiredErrColor(errTypeList);
        }

        private void ctrlConfigValue_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            // The panel decides whether control values are read back into Config before the
            // refresh.
            this.editor.Update(e.DoCtlToConfig);
        }

        private static string ResStr(int no)
        {
            // Strings are looked up by this control's name and the given number.
            return ViewerPlugin.ResStr.Get("ConditionCtrl", no);
        }
    }
}
