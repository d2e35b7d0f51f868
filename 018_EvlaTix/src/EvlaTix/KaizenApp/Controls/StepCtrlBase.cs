/*
 * Base WinForms step view that subclasses extend for each case, built around a KaizenStepSeq in
 * Seq whose Config the control reads. Subclasses override the virtual hooks for drawing, move-on
 * checks, column visibility, image and Excel output, and tool export; the base versions do nothing
 * or return defaults. A context menu with a single item raises ToolExport with whatever
 * CurrentToolExportArgs holds at click time. Excel output lets Seq write the file, then passes the
 * returned path to AddExcelAction. Seq must be assigned before Config or AlarmGraphEnabled is
 * read.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KaizenApp.ShareConfig;
using EvlaTix.KMVL;
using EvlaTix.KMVL.KaizenApps;
using Steema.TeeChart.Styles;

namespace EvlaTix.KaizenApp.Controls
{
    /// <summary>
    /// 各ケース（ステップ）のコントロール（View）共通部分
    /// </summary>
    class StepCtrlBase : ConfigCtlBase, IKaizenStepCtrl
    {
        /// <summary>
        /// Owns the context menu created in InitializeComponent and is disposed in Dispose, which
        /// releases the menu with it.
        /// </summary>
        private IContainer components;
        private ContextMenuStrip menu;
        private ToolStripMenuItem tsmToolExport;

        private static string ResStr(int no)
        {
            // Looks up a localized string by this class's section name and a numeric index.
            return ViewerPlugin.ResStr.Get("StepCtrlBase", no);
        }

        public StepCtrlBase()
        {
            InitializeComponent();

            // Must run after InitializeComponent, because tsmToolExport is null until then; it
            // replaces the designer's placeholder text.
            tsmToolExport.Text = ResStr(1);
        }


        /// <summary>
        /// (ケース共通)
        /// 最終ステップコントロール
        /// </summary>
        public event EventHandler ToNextView = delegate { };
        /// <summary>
        /// ToNextView starts with an empty delegate, so raising it needs no null check even with no
        /// subscribers.
        /// </summary>
        protected virtual void OnToNextView() => ToNextView(this, EventArgs.Empty);

        /// <summary>
        /// 工具出力(コンテキストメニュー内)
        /// </summary>
        public event EventHandler<ToolExportArgs> ToolExport = delegate { };
        protected virtual void OnToolExport(ToolExportArgs e) => ToolExport(this, e);

        /// <summary>
        /// Passed as-is on menu click; if a subclass never sets it, ToolExport handlers receive
        /// null.
        /// </summary>
        protected ToolExportArgs CurrentToolExportArgs { get; set; }
        private void tsmToolExport_Click(object sender, EventArgs e)
        {
            this.OnToolExport(this.CurrentToolExportArgs);
        }


        /// <summary>
        /// (ケース共通)
        /// アラーム表示用のグラフかどうか
        /// </summary>
        protected bool AlarmGraphEnabled => Seq.Config.SelectedGraphType.Equals(GraphDataType.AlarmD200);


        public KaizenStepConfig Config
        {
            get
            {
                // Reads through Seq with no guard, so it throws NullReferenceException while Seq
                // is unassigned.
                return this.Seq.Config;
            }
        }

        public KaizenStepSeq Seq { get; set; }


        public virtual void MoveNextFuncForCondition() { }
        /// <summary>
        /// These getter-only auto properties have no initializer, so they are false or null unless
        /// a subclass overrides them, which leaves the base output methods inert.
        /// </summary>
        public virtual bool CanOutputImage { get; }
        public virtual bool CanOutputExcel { get; }
        public virtual DataGridViewEx OutputExcelDgv { get; }
        internal virtual Action<string> AddExcelAction { get; }


        public virtual void Draw(bool refreshGraphData = false) { }

        public virtual bool ColumnVisibleChangeEnabled { get; } = false;

        /// <summary>
        /// By default the step always allows moving on and reports an empty error message.
        /// </summary>
        public virtual (bool moveNext, string errorMessage) MoveNextVerification()
        {
            return (true, "");
        }


        /// <summary>
        /// 表示カラム設定
        /// </summary>
        /// <param name="clmNameVisibleClm">表示カラム名</param>
        /// <param name="drawSkip">Draw()処理を実施しない</param>
        public virtual void SetDgvVisible(List<string> clmNameVisibleClm, bool drawSkip = false)
        {

        }
        /// <summary>
        /// 全カラム(表示カラムと非表示カラム)を取得
        /// </summary>
        /// <returns>
        /// list(Item1)   Key(ローカライズ名（現在非表示なので取得できない）)
        ///               Value(カラム名)
        /// list(Item2)   表示カラム True,非表示カラム False
        /// </returns>
        public virtual KeyValueList<KeyValuePair<string, string>, bool> GetDgvVisible()
        {
            // By default there are no columns to report, so an empty list is returned.
            return new KeyValueList<KeyValuePair<string, string>, bool>();
        }


        /// <summary>ダイアログ(メニュー)表示</summary>
        /// <param name="showPt">表示位置</param>
        protected void OpenMenu(Point showPt)
        {
            // Shows the context menu at the given X and Y coordinates.
            menu.Show(showPt.X, showPt.Y);
        }

        /// <summary>
        /// DataGridViewHBarChartCell用セット処理
        /// </summary>
        /// <param name="cell">セルインスタンス</param>
        protected void SetDgvHBarChartValue(DataGridViewHBarChartCell cell, Color graphColor, double value, double maxValue, string format = "0.0")
        {
            cell.BarStyle = BarStyles.Rectangle;
            cell.ChartColor = graphColor;
            cell.Value = value;
            // Value and ChartValue receive the same number; Style.Format applies the format
            // string, "0.0" unless one is passed.
            cell.ChartValue = value;

            cell.ChartRightMargin = 10;
            cell.Style.Format = format;
            cell.XAxisMax = maxValue;
        }


        protected void SetColumnStyle(DataGridView dgv)
        {
            dgv.ColumnHeadersHeight = 30;
        }


        public virtual void OutputImage()
        {
            // Beyond this check the base implementation writes nothing; subclasses supply the
            // actual output.
            if (!this.CanOutputImage)
            {
                return;
            }
        }

        public virtual void OutputExcel()
        {
            if (this.CanOutputExcel.Not())
            {
                return;
            }

            // Seq writes the grid to a file and returns its path; the null-conditional call skips
            // reporting when AddExcelAction is not overridden.
            string filePath = Seq.OutputExcel(this.OutputExcelDgv);
            AddExcelAction?.Invoke(filePath);
        }

        public virtual void SetStepCtrlConfig(StepCtrlConfig stepCtrlConfig) { }

        public virtual StepCtrlConfig GetStepCtrlConfig() { return new StepCtrlConfig(); }

        protected static ListSortDirection ToListSortDirection(SortOrder sortOrder)
        {
            // Any value other than Ascending, including SortOrder.None, maps to Descending.
            if (sortOrder == SortOrder.Ascending)
            {
                return ListSortDirection.Ascending;
            }
            else
            {
                return ListSortDirection.Descending;
            }
        }

        public virtual bool CanExportTool { get; }

        public virtual void ExportTool()
        {
            // As with OutputImage, the base version only performs the guard.
            if (this.CanExportTool.Not())
            {
                return;
            }
        }

        public virtual bool CanConsiderKaizenFromButton { get; }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new Container();
            this.menu = new ContextMenuStrip(this.components);
            this.tsmToolExport = new ToolStripMenuItem();
            this.menu.SuspendLayout();
            this.SuspendLayout();
            // 
            // menu
            // 
            this.menu.Items.AddRange(new ToolStripItem[] {
            this.tsmToolExport});
            this.menu.Name = "menu";
            this.menu.Size = new Size(181, 48);
            // 
            // tsmToolExport
            // 
            this.tsmToolExport.Name = "tsmToolExport";
            this.tsmToolExport.Size = new Size(180, 22);
            this.tsmToolExport.Text = "||工具出力||";
            this.tsmToolExport.Click += new EventHandler(this.tsmToolExport_Click);
            // 
            // StepCtrlBase
            // 
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Name = "StepCtrlBase";
            this.menu.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }

    /// <summary>
    /// Payload of ToolExport, carrying the selected tool numbers and a McId string.
    /// </summary>
    class ToolExportArgs : EventArgs
    {
        public List<int> ToolNos { get; set; }
        public String McId { get; set; }
    }
}
