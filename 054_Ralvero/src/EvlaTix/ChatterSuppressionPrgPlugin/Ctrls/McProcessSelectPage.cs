/*
 * A wizard step page for choosing a machine and a process start. It inherits the selection UI and
 * hands the search and machine-list lookups to the MainSeq. Moving forward runs SetCutResult for
 * the chosen start and machine under a progress display. It then advances to a SetConditionsPage,
 * unless the sequence's confirmation fails.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.Ctrls;
using GalleVio.AzureDb;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Ctrls
{
    class McProcessSelectPage : McSelectCtrl, IStepPage
    {
        private IContainer components = null;

        private MainSeq Seq { get; }

        public override bool CanUsePrevButton => false;

        public override bool CanUseNextButton => true;

        public override bool IsLargeArea => true;

        protected override Func<ProcessSearchConfig, List<ProcessStart>> SearchProcessStartFunc { get; }
        protected override Func<List<MachineInfo>> GetValidMcInfos { get; }

        /// <summary>
        /// In design mode the constructor returns early, leaving Seq and both lookup delegates
        /// unset.
        /// </summary>
        public McProcessSelectPage(MainSeq seq, bool isFirstPage = false)
        {
            InitializeComponent();

            if (ViewerPluginBase.Program.IsDesignMode)
                return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            this.Visible = false;

            Seq = seq;

            SearchProcessStartFunc = Seq.SearchProcessStart;

            GetValidMcInfos = Seq.GetValidMcInfos;

            pnlMain.BackColor = Gui.BackColor;
        }

        /// <summary>
        /// Calls the base Init with default arguments for both parameters.
        /// </summary>
        private void McProcessSelectPage_Load(object sender, EventArgs e) => Init(default, default);

        private void McProcessSelectPage_VisibleChanged(object sender, EventArgs e)
        {
            if (Visible)
                Draw();
        }

        /// <summary>
        /// Returning null keeps the wizard on this page when ConfirmBeforeSetConditionsPage rejects
        /// the machine. The cut result has already been set by then.
        /// </summary>
        protected override Func<ProcessSearchConfig, Control> GetNextPage => _ =>
        {
            Skin.Progress(ResStr(1), () => Seq.SetCutResult(SelectedProcessStart.StartDate, SearchConfig.McInfo));

            if (!Seq.ConfirmBeforeSetConditionsPage(SearchConfig.McInfo))
                return null;

            return new SetConditionsPage(Seq);
        };

        public void OnNavigating()
        {
            
        }

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("McProcessSelectPage", no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
                components.Dispose();

            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new Container();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Size = new Size(1300, 800);
            // 
            // McProcessSelectPage
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.Name = "ProcessSelectPage";
            this.Size = new Size(1400, 800);
            this.Load += new EventHandler(this.McProcessSelectPage_Load);
            this.VisibleChanged += new EventHandler(this.McProcessSelectPage_VisibleChanged);
            this.ResumeLayout(false);
        }
    }
}
