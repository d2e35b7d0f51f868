/*
 * MDI child window that walks the user through the pages of a CommonSeq inside a navigation frame.
 * The constructor fills the step bar from the sequence's page types and opens the first page.
 * Pages get the sequence through the Navigating event. A 200 ms timer and the Load event both call
 * Draw, which keeps the step bar and the project info panel in step with the current page. When
 * the user closes the form while a page is editing, a confirmation is asked. The cancel button
 * returns to the menu once the form has really closed.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.ObjectAiLearnPlugin.Pages;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.ObjectAiLearnPlugin
{
    internal class LearningForm : MdiChildFormBase,INameAndValuesGetMethod
    {
        [Obsolete("Use another constructor!!!")]
        public LearningForm() : this(null) { }
        public LearningForm(CommonSeq seq) {
            InitializeComponent();
            // Returns before anything touches Seq, which may be null when the designer uses the
            // parameterless constructor.
            if (Program.IsDesignMode) return;

            EvlaTix.KMLib.Controls.Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            ControlMixIn.RefreshTabIndex(this);

            checkablePanel1.Text = ResStr(2);
            btnCancel.Text = ResStr(3);

            Text = ResStr(4);
            Seq = seq;
            // There is one step label per page type, in sequence order; the five pages of
            // ManageProjectSeq give MaxNo 5.
            var nameBase = Seq.UsingPages.ToList(x => Seq.GetPageName(x));
            hStepLabels.Names = nameBase;
            hStepLabels.MaxNo = nameBase.Count;
            var first = (Seq.UsingPages.FirstOrDefault().CreateInstance() as PageBase);
            navigationFrame.Navigate(first);
        }

        private CommonSeq Seq { get; }

        
        public override string MenuId => ViewerPlugin.MenuId;

        public void Draw() {
            var page = navigationFrame.CurrentPage as PageBase;
            stepLabelsHost.Visible = page.CanUseStep;
            hStepLabels.No = page.StepNo;
            lblInfo.Text = GetInfoStr();
        }
        /// <summary>
        /// Each pair becomes the key, a newline and the value indented by three spaces, and the
        /// pairs are joined by newlines, so ("A","B") gives "A\n   B".
        /// </summary>
        private string GetInfoStr() {
            return InfoStrings.CreateProject(Seq.Project)
                .Select(x => x.Key + "\n   " + x.Value)
                .JoinStr("\n");
        }
        private void LearningForm_Load(object sender, EventArgs e) { Draw(); }

        private void tmrRefresh_Tick(object sender, EventArgs e){Draw();}

        private void navigationFrame_Navigating(object sender, NavigationFrame.NavigatingEventArgs e){
            (e.Page as PageBase)?.OnNavigating(Seq);
        }

        public KeyValueList<string, string> GetNameAndValues(){
            return Seq.GetNameAndValues();
        }

        private void btnCancel_Click(object sender, EventArgs e) {
            Close();
            // FormClosing may cancel the close, so the menu is shown only if the form actually
            // closed.
            if (IsClosed.Not()) return;
            MenuForm.ShowMenu();
        }

        private void LearningForm_FormClosing(object sender, System.Windows.Forms.FormClosingEventArgs e)
        {
            if (e.CloseReason != System.Windows.Forms.CloseReason.UserClosing) return;
            // A PageBase that is not editing closes without asking; a null or non-PageBase page
            // compares unequal to false, so it still gets the prompt.
            if ((navigationFrame.CurrentPage as PageBase)?.IsEditing == false) return;

            e.Cancel =
                MsgBox.Show(ResStr(1), Program.Name, MsgBoxButtons.OkCancel).IsNotOk();
        }
        private static string ResStr(int no) { return ViewerPlugin.ResStr.Get("LearningForm", no); }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(LearningForm));
            this.navigationFrame = new NavigationFrame();
            this.checkablePanel1 = new CheckablePanel();
            this.lblInfo = new System.Windows.Forms.Label();
            this.btnCancel = new KmButton();
            this.stepLabelsHost = new ElementHostEx();
            this.hStepLabels = new HStepLabels2();
            this.tmrRefresh = new System.Windows.Forms.Timer(this.components);
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.checkablePanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 716);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnCancel);
            this.pnlTool.Size = new System.Drawing.Size(1213, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.navigationFrame);
            this.pnlMain.Controls.Add(this.stepLabelsHost);
            this.pnlMain.Size = new System.Drawing.Size(953, 716);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 754);
            this.pnlBottom.Size = new System.Drawing.Size(1213, 0);
            // 
            // navigationFrame
            // 
            this.navigationFrame.Dock = System.Windows.Forms.DockStyle.Fill;
            this.navigationFrame.Location = new System.Drawing.Point(0, 34);
            this.navigationFrame.Margin = new System.Windows.Forms.Padding(0);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Padding = new System.Windows.Forms.Padding(0, 8, 0, 8);
            this.navigationFrame.Size = new System.Drawing.Size(953, 682);
            this.navigationFrame.TabIndex = 13;
            this.navigationFrame.Navigating += new System.EventHandler<NavigationFrame.NavigatingEventArgs>(this.navigationFrame_Navigating);
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.lblInfo);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(6, 6);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(238, 47);
            this.checkablePanel1.TabIndex = 60;
            this.checkablePanel1.Text = "||情報||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // lblInfo
            // 
            this.lblInfo.AutoSize = true;
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInfo.Location = new System.Drawing.Point(10, 32);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(31, 15);
            this.lblInfo.TabIndex = 15;
            this.lblInfo.Text = "***";
            this.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // btnCancel
            // 
            this.btnCancel.AutoSize = true;
            this.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCancel.Location = new System.Drawing.Point(2, 2);
            this.btnCancel.MinimumSize = new System.Drawing.Size(120, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(120, 30);
            this.btnCancel.Style = ButtonStyle.Normal;
            this.btnCancel.TabIndex = 12;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // stepLabelsHost
            // 
            this.stepLabelsHost.Dock = System.Windows.Forms.DockStyle.Top;
            this.stepLabelsHost.Location = new System.Drawing.Point(0, 0);
            this.stepLabelsHost.Name = "stepLabelsHost";
            this.stepLabelsHost.Size = new System.Drawing.Size(953, 34);
            this.stepLabelsHost.TabIndex = 14;
            this.stepLabelsHost.Text = "elementHost1";
            this.stepLabelsHost.Child = this.hStepLabels;
            // 
            // tmrRefresh
            // 
            this.tmrRefresh.Enabled = true;
            this.tmrRefresh.Interval = 200;
            this.tmrRefresh.Tick += new System.EventHandler(this.tmrRefresh_Tick);
            // 
            // LearningForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1213, 754);
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "LearningForm";
            this.Text = "||物体検出AI作成||";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.LearningForm_FormClosing);
            this.Load += new System.EventHandler(this.LearningForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.ResumeLayout(false);
        }

        private System.ComponentModel.IContainer components;
        private NavigationFrame navigationFrame;
        private CheckablePanel checkablePanel1;
        private System.Windows.Forms.Label lblInfo;
        private KmButton btnCancel;
        private ElementHostEx stepLabelsHost;
        private HStepLabels2 hStepLabels;
        private System.Windows.Forms.Timer tmrRefresh;
    }
}
