/*
 * Shows one card for each production plan in Andon.SelectedMc that has an item for today, and
 * redraws the cards every second. The constructor attaches a ControlList of ProductionPlanView
 * cards to the auto-scrolling pnlMain. DrawInner, overridden from the base view together with
 * RefreshInterval, selects and sorts today's items and resizes the list to match. It then passes
 * each card its plan and item, all inside doubleBufferPanel.Execute.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.AzureDb;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;

namespace EvlaTix.AndonPlugin.Controls {

    internal class ProductionPlanListView: AndonViewBase {
        private ControlList<ProductionPlanView> Views {get;}
        public ProductionPlanListView() {
            InitializeComponent();
            // In the designer the runtime setup is skipped, so Views stays null there.
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            Views = new ControlList<ProductionPlanView>(pnlMain);
            // Each card the list creates is docked to the top with 4-pixel padding, so the cards
            // stack down pnlMain.
            Views.CtlInitMathod = x => {
                x.Dock= DockStyle.Top;
                x.Padding = new Padding(4);
            };
        }

        #region AndonViewBase

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public override string Name => ResStr(1);

        protected override TimeSpan RefreshInterval => 1.Sec();

        protected override async Task DrawInner()
            => doubleBufferPanel.Execute(() => {
                var mc = Andon.SelectedMc;
                var today = DateTime.Now.Date;
                // Only plans with a non-null item for today are kept; they are ordered by that
                // item's Progress, with double.MaxValue passed to ToValue as its fallback.
                var ents = mc.Plans.Items
                    .Where(x => x[today]!=null)
                    .OrderBy(x => x[today].Progress.ToValue(double.MaxValue))
                    .ToList();
                Views.Resize(ents.Count);
                // Entries map to cards in mirrored order: with three plans, ents[0] goes to
                // Views[2] and ents[2] goes to Views[0].
                foreach (var i in ents.Indexes()) Views[Views.Count-i-1].Draw(ents[i], ents[i][today]);
            });

        #endregion

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProductionPlanListView), no);

        #region context

        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }


        #endregion

        #region designer

        private IContainer components = null;
        private DoubleBufferPanel doubleBufferPanel;
        private Panel pnlMain;

        private void InitializeComponent() {
            this.doubleBufferPanel = new DoubleBufferPanel();
            this.pnlMain = new Panel();
            this.doubleBufferPanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // doubleBufferPanel
            // 
            this.doubleBufferPanel.CanChangeChildControlVisible = false;
            this.doubleBufferPanel.Controls.Add(this.pnlMain);
            this.doubleBufferPanel.Dock = DockStyle.Fill;
            this.doubleBufferPanel.Fixed = false;
            this.doubleBufferPanel.Location = new Point(0, 0);
            this.doubleBufferPanel.Name = "doubleBufferPanel";
            this.doubleBufferPanel.Size = new Size(875, 402);
            this.doubleBufferPanel.TabIndex = 0;
            // 
            // pnlMain
            // 
            this.pnlMain.AutoScroll = true;
            this.pnlMain.Dock = DockStyle.Fill;
            this.pnlMain.Location = new Point(0, 0);
            this.pnlMain.Name = "pnlMain";
            this.pnlMain.Size = new Size(875, 402);
            this.pnlMain.TabIndex = 1;
            // 
            // ProductionPlanListView
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.Controls.Add(this.doubleBufferPanel);
            this.Size = new Size(875, 402);
            this.doubleBufferPanel.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion

    }
}
