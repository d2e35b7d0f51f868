/*
 * A production-plan maintenance screen: equipment and a date range are picked in the search panel,
 * and buttons run refresh, add, delete, save, cancel, Excel import/export and invoice or barcode
 * output against one shared ProductionPlanSeq. The constructor hands that Seq to the grid and both
 * graph views and registers copy steps between Seq.Config and the search controls on an
 * EditorFlow, which the editor's ConfigToCtl and CtlToConfig events run. Long actions go through
 * ExecAsync, guarded by IsBusy. Draw recomputes button states and redraws the grid and graphs.
 * Load restores zoom, second-graph visibility and graph heights that FormClosing saves.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.ProductionPlans;
using System;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Action = System.Action;

namespace EvlaTix.ProductionPlanPlugin
{
    /// <summary>
    /// 生産計画メンテナンス フォーム
    /// </summary>
    internal partial class ProductionPlanForm : MdiChildFormBase
    {
        #region プロパティ・フィールド

        /// <summary>
        /// SEQ
        /// </summary>
        private ProductionPlanSeq Seq { get; }

        /// <summary>
        /// エディタフロー
        /// </summary>
        private EditorFlow<ProductionPlanForm> Flow { get; }

        /// <summary>
        /// 印刷SEQ
        /// </summary>
        private Prints.PrintSeqBase PrintSeq { get; set; }

        /// <summary>
        /// 処理中
        /// </summary>
        public bool IsBusy { get; set; }

        #endregion プロパティ・フィールド

        #region コンストラクタ

        /// <summary>
        ///  <＃ 生成子・ファイナライザ ＃>
        /// </summary>
        [Obsolete("Use another constructor!!!")]
        public ProductionPlanForm() : this(null) { }

        /// <summary>
        /// <＃ コンストラクタ ＃>
        /// </summary>
        public ProductionPlanForm(ProductionPlanSeq seq)
        {
            // This runs before the design-mode return, so the designer still gets the controls; in
            // the designer the rest is skipped, Seq stays null and Draw returns at once.
            InitializeComponent();

            if (Program.IsDesignMode) return;    // デザイナ時は処理しない

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // リソース文字列を設定
            dateRangeCtrl.Text = ResStr(1);
            mcSelectCtrl.Text = ResStr(2);
            btnRefresh.Text = ResStr(3);
            btnExcelImport.Text = ResStr(4);
            btnBarcodeOutput.Text = ResStr(5);
            btnInvoiceOutput.Text = ResStr(6);
            btnCancel.Text = ResStr(7);
            btnSave.Text = ResStr(8);
            btnPlanDelete.Text = ResStr(9);
            btnPlanAdd.Text = ResStr(10);
            btnExcelExport.Text = ResStr(11);
            print1dMenu.Text = ResStr(12);
            outputImage1dMenu.Text = ResStr(13);
            ConfigTitle = ResStr(14);
            Text = ResStr(15);
            lblIsReadOnly.Text = ResStr(17);
            printQrMenu.Text = ResStr(18);
            outputImageQrMenu.Text = ResStr(19);
            chbxSecondGraphVisible.Text = ResStr(20);
            lblZoom.Text = ResStr(21);

            // Seq must be assigned before the calls below, because Config reads Seq.Config and the
            // grid, graphs and flow steps all work on this instance.
            Seq = seq;
            grid.Init(Seq);

            // Each pair copies one setting both ways between Config and a search control. The
            // lambdas read Config when the editor fires, not when they are registered here.
            Flow = new EditorFlow<ProductionPlanForm>(this);
            Flow.AddConfigToCtl(() => mcSelectCtrl.McInfo = ProductionPlanSearchConfigMixIn.GetMc(Config, Seq));
            Flow.AddCtlToConfig(() => ProductionPlanSearchConfigMixIn.SetMc(Config, mcSelectCtrl.McInfo));
            Flow.AddConfigToCtl(() => dateRangeCtrl.SetValue(Config.DateMin, Config.DateMax));
            Flow.AddCtlToConfig(() => { Config.DateMin = dateRangeCtrl.Min; Config.DateMax = dateRangeCtrl.Max; });

            // This is passed as a function, so the control reads Seq.Mcs whenever it asks instead
            // of taking a list now.
            mcSelectCtrl.GetMcInfosFunc = () => Seq.Mcs;

            graphView.Init(Seq);
            graphView2.Init(Seq);
        }

        /// <summary>
        /// メニューIDを取得(派生クラスでオーバーライド).
        /// </summary>
        /// <remarks>
        /// メニュー設定に記述するIDとなる.
        /// </remarks>
        public override string MenuId
        {
            get { return ViewerPlugin.MenuId; }
        }

        #endregion コンストラクタ

        /// <summary>
        /// 生産計画における設定値
        /// </summary>
        private ProductionPlanSearchConfig Config => Seq.Config;

        /// <summary>
        /// グリッドのズームの倍率値の取得
        /// </summary>
        private float GridZoomScaleValue => FloatMixIn.RoundOff(trkBarChangeZoomScale.Value.ToFloat() / 100, 2);

        #region イベントハドラ

        /// <summary>
        /// 「更新」ボタンの「Click」イベント ハンドラ
        /// </summary>
        /// <param name="sender">送信元オブジェクト</param>
        /// <param name="e">イベント引数</param>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            // StartEditing is handed to ExecAsync, which itself draws before and after the action;
            // this Draw runs once ExecAsync returns.
            ExecAsync(Seq.StartEditing);
            Draw();
        }

        /// <summary>
        /// コントロール変更
        /// </summary>
        private void ctl_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            // This overload serves the search controls, whose event carries
            // ConfigCtlChangeEventArgs; the grid raises a plain EventHandler and gets the overload
            // below. Both push control values through the editor and then redraw.
            editor.Update();
            Draw();
        }

        /// <summary>
        /// コントロール変更
        /// </summary>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            editor.Update();
            Draw();
        }

        /// <summary>
        /// The editor's three events are forwarded: ConfigToCtl and CtlToConfig run the steps
        /// registered in the constructor, and Validate goes to Seq.Validate.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Seq.Validate();
        }

        #endregion イベントハドラ

        /// <summary>
        /// 描画
        /// </summary>
        public void Draw()
        {
            // Seq is null when the parameterless constructor was used, since it passes null, and
            // in the designer.
            if (Seq == null) return;

            // Draw is also called inside the action given to Skin.Async, so control updates go
            // through InvokeIfRequired.
            this.InvokeIfRequired(() =>
            {
                SetChildControlsEnabled(IsBusy.Not());
                // Export and both output buttons need only valid plans; add, delete, save and
                // cancel also need the plan to be writable.
                btnExcelExport.Enabled = Seq.Plans.Valid;
                btnPlanAdd.Enabled = Seq.Plans.Valid && Seq.PlanIsReadOnly.Not();
                btnPlanDelete.Enabled = Seq.Plans.Valid && Seq.PlanIsReadOnly.Not();
                btnSave.Enabled = Seq.Plans.Valid && Seq.PlanIsReadOnly.Not();
                btnCancel.Enabled = Seq.Plans.Valid && Seq.PlanIsReadOnly.Not();
                btnInvoiceOutput.Enabled = Seq.Plans.Valid;
                btnBarcodeOutput.Enabled = Seq.Plans.Valid;

                lblIsReadOnly.Visible = Seq.PlanIsReadOnly;

                editor.Update(false);

                // The track bar runs 10 to 150, and the scale is Value / 100 rounded to two
                // places; for example, 50 gives 0.5 and the label "50%".
                grid.ZoomScale = GridZoomScaleValue;
                lblZoomPercentage.Text = string.Format("{0}%", GridZoomScaleValue * 100);

                grid.Draw();
                graphView.Draw();
                graphView2.Draw();

            });
        }

        /// <summary>
        /// 非同期実行する
        /// </summary>
        public void ExecAsync(Action act)
        {
            if (IsBusy)
                Program.ThrowException(Exceptions.Busy(), "");
            // IsBusy is set here, before the task starts, so that no second click starts another
            // run; drawing with it set disables the child controls for the run. The finally block
            // clears it and redraws even if act throws, so the screen is not left locked.
            IsBusy = true;
            // ExceptionMsg wraps the whole try, so an exception from act reaches it only after
            // finally has cleared IsBusy and redrawn.
            Skin.Async(() => Skin.ExceptionMsg(() =>
            {
                try
                {
                    Draw();
                    act();
                }
                finally
                {
                    IsBusy = false;
                    Draw();
                }
            }));
        }

        private void ProductionPlanForm_Load(object sender, EventArgs e)
        {
            if (Program.IsDesignMode) return;   // デザイナ時は処理しない

            // Both graph views share one handler, so splitter and visibility state is updated
            // whichever graph raises DrawChange.
            graphView.DrawChange += GraphView_DrawChange;
            graphView2.DrawChange += GraphView_DrawChange;

            // These keys match the ones written in FormClosing; with nothing saved, zoom starts at
            // 100 and the checkbox keeps its designer value.
            trkBarChangeZoomScale.Value = ViewerPlugin.Config.AppValues.Get(this, "Value", 100);
            chbxSecondGraphVisible.Checked = ViewerPlugin.Config.AppValues.Get(this, "Checked", chbxSecondGraphVisible.Checked);

            #region 前回表示の高さを復元

            var graphHeightRatio1 = ViewerPlugin.Config.AppValues.Get(this, "GraphViewHeightRatio1", 0.3);
            var graphHeightRatio2 = ViewerPlugin.Config.AppValues.Get(this, "GraphViewHeightRatio2", 0.3);

            // Saved ratios are fractions of Parent.Height, so the form must have a parent at Load.
            // For example, with Parent.Height 1000 and 0.3 each, both graphs are 300.
            var height1 = (Parent.Height * graphHeightRatio1).ToInt();
            var height2 = (Parent.Height * graphHeightRatio2).ToInt();

            var totalHeight = height1 + height2;
            var mainControlsHeight = Parent.Height - pnlTool.Height - 4;
            // With Parent.Height 1000 and pnlTool 34, the available space is 962 and 99% of it is
            // 952. Ratios 0.6 and 0.5 give 600 + 500 + 20 of splitters = 1120, which is 168 too
            // many.
            var totalSplitterHeight = totalHeight + (splitter1.Height + splitter2.Height) - ((mainControlsHeight * 0.99).ToInt());    // ほんの少しだけ内部に収める
            if (totalSplitterHeight > 0)
            {
                // 比率を保って縮小
                height1 -= ((totalSplitterHeight * height1) / totalHeight);
                // The overflow is split by each graph's share with integer division: 168*600/1100
                // = 91 and 168*500/1100 = 76, giving 509 and 424.
                height2 -= ((totalSplitterHeight * height2) / totalHeight);
            }

            graphView.Height = height1;
            graphView2.Height = height2;
            #endregion

            Draw();
        }

        private void btnExcelImport_Click(object sender, EventArgs e)
        {
            // Import and export are called directly rather than through ExecAsync, so IsBusy stays
            // false while they run.
            Seq.ImportExcel(this);
            Draw();
        }

        private void btnExcelExport_Click(object sender, EventArgs e)
        {
            Seq.ExportExcel(this);
            Draw();
        }

        private void btnPlanAdd_Click(object sender, EventArgs e)
        {
            // Add, delete, save and cancel follow the same pattern as refresh: the Seq method runs
            // through ExecAsync and a Draw follows.
            ExecAsync(Seq.AddPlan);
            Draw();
        }

        private void btnPlanDelete_Click(object sender, EventArgs e)
        {
            ExecAsync(Seq.DeletePlan);
            Draw();
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            ExecAsync(Seq.UpdatePlans);
            Draw();
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            ExecAsync(Seq.CancelPlans);
            Draw();
        }

        private void btnInvoiceOutput_Click(object sender, EventArgs e)
        {
            // Both output buttons open the same outputMenu, so PrintSeq records which output the
            // menu items act on. The items use PrintSeq without a null check and rely on one of
            // these buttons having set it.
            PrintSeq = new Prints.InvoicePrintSeq(Seq);

            new KmContextMenu(outputMenu).ShowLower(btnInvoiceOutput);
        }

        private void btnBarcodeOutput_Click(object sender, EventArgs e)
        {
            PrintSeq = new Prints.BarcodePrintSeq(Seq);

            new KmContextMenu(outputMenu).ShowLower(btnBarcodeOutput);
        }

        private void outputImageMenu_Click(object sender, EventArgs e)
        {
            // PrintSeq is reused by all four items, so each one sets its barcode type before
            // printing or writing.
            PrintSeq.BarcodeType = Prints.BarcodeType.Code128;
            PrintSeq.WriteImageFile(this);
        }

        private void printMenu_Click(object sender, EventArgs e)
        {
            PrintSeq.BarcodeType = Prints.BarcodeType.Code128;
            PrintSeq.Preview(this);
        }

        private static string ResStr(int no)
        {
            // Strings are keyed by this class's name plus the number, so renaming the class
            // changes the lookup.
            return ViewerPlugin.ResStr.Get(nameof(ProductionPlanForm), no);
        }

        private void printQrMenu_Click(object sender, EventArgs e)
        {
            PrintSeq.BarcodeType = Prints.BarcodeType.Qr;
            PrintSeq.Preview(this);
        }

        private void outputImageQrMenu_Click(object sender, EventArgs e)
        {
            PrintSeq.BarcodeType = Prints.BarcodeType.Qr;
            PrintSeq.WriteImageFile(this);
        }

        /// <summary>
        /// フォーム閉じる前の処理
        /// </summary>
        private void ProductionPlanForm_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Closing is cancelled while an ExecAsync action is still running.
            if (IsBusy) 
            {
                e.Cancel = true;
                Program.ThrowException(Exceptions.Busy(), "");
            }

            ViewerPlugin.Config.AppValues.Set(this, "Value", trkBarChangeZoomScale.Value);
            ViewerPlugin.Config.AppValues.Set(this, "Checked", chbxSecondGraphVisible.Checked);

            // Heights are stored as fractions of Parent.Height, the same base Load multiplies by;
            // a 300-pixel graph in a 1000-pixel parent is saved as 0.3. Negative values are raised
            // to 0.
            double graphViewRatio1 = Math.Max(0, graphView.Height.ToDbl() / Parent.Height.ToDbl());
            double graphViewRatio2 = Math.Max(0, graphView2.Height.ToDbl() / Parent.Height.ToDbl());

            ViewerPlugin.Config.AppValues.Set(this, "GraphViewHeightRatio1", graphViewRatio1);
            ViewerPlugin.Config.AppValues.Set(this, "GraphViewHeightRatio2", graphViewRatio2);
        }

        private void trkBarChangeZoomScale_ValueChanged(object sender, EventArgs e)
        {
            // Draw reads the track bar value again and applies it to both the grid and the
            // percentage label.
            Draw();
        }

        /// <summary>
        /// グラフビュー描画の変更
        /// </summary>
        private void GraphView_DrawChange(object sender, EventArgs e)
        {
            // The first graph is always shown. Each splitter is hidden when its graph reports a
            // separate window, and the second graph and its splitter also follow the checkbox.
            graphView.SetVisible(true);

            splitter1.Visible = graphView.IsSeparatedWindow.Not();
            graphView2.SetVisible(chbxSecondGraphVisible.Checked);
            splitter2.Visible = graphView2.IsSeparatedWindow.Not() && chbxSecondGraphVisible.Checked;
        }

        private void chbxSecondGraphVisible_CheckedChanged(object sender, EventArgs e)
        {
            // The checkbox only triggers a redraw; the graph and splitter visibility itself is set
            // in GraphView_DrawChange.
            Draw();
        }
    }
}
