/*
 * A WinForms wizard page that shows one tool's fields and lets the user edit them, either for the
 * current tool or for a proposal's tool. The Flow property binds each control to a property of
 * Tool and adds steps that set field visibility, enabled state and panel colours. The header
 * panels are coloured from two checks: whether each value differs from Current, and whether it is
 * valid. The select buttons hand the choice to Seq and then call OnCtlChange(false); the text,
 * numeric and bool controls call OnCtlChange through ctl_CtlChange. GoForward validates, applies
 * Tool through Seq.ApplyToolToMc and then moves on to PrgRowPage.
 */
using System;
using System.Windows.Forms;
using System.Linq.Expressions;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.ToolConsultings;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using GalleVio;
using Ralvero.Common.UI;
using System.Drawing;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMVL.GoogleSearch;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    class ToolPage : PageBase
    {
        ToolConsultingCurrentInfo Current { get; }
        ToolConsultingProposalInfo Proposal { get; }
        /// <summary>
        /// Proposal mode is decided only by whether a proposal was passed to the constructor, so
        /// passing null gives the current-tool page.
        /// </summary>
        bool IsProposal => Proposal != null;

        public ToolPage(ToolConsultingCurrentInfo current, ToolConsultingProposalInfo proposal = null)
        {
            InitializeComponent();

            // In design mode this returns early, so the header texts keep their designer values
            // and Current and Proposal stay null.
            if (Program.IsDesignMode) return;

            // Each header and bool caption is replaced by a resource string found by page name and
            // index; see ResStr.
            pnlAngleHeadEnabled.Header.Text = ResStr(3);
            blnAngleHeadEnabled.FalseText = ResStr(4);
            blnAngleHeadEnabled.TrueText = ResStr(5);

            pnlHeadType.Header.Text = ResStr(6);
            pnlEdgeR.Header.Text = ResStr(7);
            pnlProcessType.Header.Text = ResStr(8);
            pnlSubstrate.Header.Text = ResStr(9);
            pnlModelNo1.Header.Text = ResStr(10);
            pnlChipMaker.Header.Text = ResStr(11);
            pnlLength.Header.Text = ResStr(12);
            pnlDia.Header.Text = ResStr(13);
            pnlCutterCount.Header.Text = ResStr(14);
            pnlSubcategory.Header.Text = ResStr(15);
            pnlCategory.Header.Text = ResStr(16);
            pnlName.Header.Text = ResStr(17);
            pnlNo.Header.Text = ResStr(18);

            Current = current;
            Proposal = proposal;
        }

        public override bool CanUseStep => true;
        public override bool CanUseSubStep => true;
        public override int SubStepNo => 2;
        public override bool InfoLabelVisible => true;
        public override ToolConsultingCurrentInfo CurrentInfo => Current;
        public override bool StartPageButtonVisible { get { return false; } }

        /// <summary>
        /// Every binding, validity check and select call uses this object: the proposal's tool in
        /// proposal mode, otherwise the current tool. Current is still used as the baseline that
        /// the diff checks compare against.
        /// </summary>
        ToolConsultingToolInfo Tool => IsProposal ? Proposal.Tool : Current.Tool;
        /// <summary>
        /// When Seq.Info.Requested is true, the tool number button and the name box are disabled
        /// whatever the other editable flags say.
        /// </summary>
        bool DetailChangeOnly => Seq.Info.Requested;

        public override void GoForward()
        {
            // Validation runs before the tool is applied, so Seq.ApplyToolToMc is only reached
            // once ValidateAll has returned.
            ValidateAll();
            Seq.ApplyToolToMc(Tool);

            // The next page always gets Current, even in proposal mode.
            NavigationFrame.Navigate(new PrgRowPage(Current));
        }

        protected override void ValidateAllInner()
        {
            // The controls are refreshed first, then the tool is validated against the category
            // record that Seq.ToolInfos finds for Tool.Category.
            OnCtlChange();
            Tool.ValidateAll(Seq.ToolInfos.FindCategory(Tool.Category));
        }

        private void ctl_CtlChange(object sender, EventArgs e)
        {
            OnCtlChange();
        }

        protected override EditorFlow<ToolConsultingInfo> Flow
        {
            get
            {
                // A new flow is built every time this getter is read, and it wraps the shared
                // Info.
                var flow = new EditorFlow<ToolConsultingInfo>(Info);
                flow.Add(_ =>
                {
                    lblMsg.Text = IsProposal ? "" : ResStr(1);
                });

                flow.Add(_ =>
                {
                    pnlNo.Visible = !IsProposal;
                });
                flow.Add(_ =>
                {
                    // A tool number equal to ToolHelper.InvalidNo is shown as empty button text.
                    SetSelectButton(btnNo, Tool.No == ToolHelper.InvalidNo ? "" : Tool.No.ToString(), true);
                });

                flow.Add(_ =>
                {
                    pnlName.Visible = !IsProposal;
                });
                flow.Add(txtName, x => Tool.Name); //Enabled無し

                flow.Add(_ =>
                {
                    // A category or subcategory button can be pressed in proposal mode, or when
                    // the tool marks that field as editable.
                    SetSelectButton(btnCategory, Seq.ToolInfos.FindCategory(Tool.Category).GetName(), IsProposal || Tool.CategoryEditable);
                });
                flow.Add(_ =>
                {
                    SetSelectButton(btnSubcategory, Seq.ToolInfos.FindSubcategory(Tool.Subcategory).GetName(), IsProposal || Tool.SubcategoryEditable);
                });

                flow.Add(numCutterCount, x => Tool.CutterCount, _ => ToolConsultingToolInfo.CutterCountRange);
                flow.Add(numDia, x => Tool.Dia, _ => ToolConsultingToolInfo.DiaRange);
                flow.Add(numLength, x => Tool.Length, _ => ToolConsultingToolInfo.LengthRange);

                flow.Add(_ =>
                {
                    SetSelectButton(btnChipMaker, Seq.ToolInfos.FindManufacture(Tool.ChipMaker).GetName(), IsProposal || Tool.ChipMakerEditable);
                });
                flow.Add(txtModelNo1, x => Tool.ModelNo1);
                flow.Add(_ =>
                {
                    SetSelectButton(btnSubstrate, Seq.ToolInfos.FindSubstrate(Tool.Substrate).GetName(), IsProposal || Tool.SubstrateEditable);
                });
                flow.Add(_ =>
                {
                    SetSelectButton(btnProcessType, Tool.ProcessType.Name(), IsProposal || Tool.ProcessTypeEditable);
                });
                flow.Add(numEdgeR, x => Tool.EdgeR, _ => ToolConsultingToolInfo.DiaRange);
                flow.Add(_ =>
                {
                    SetSelectButton(btnHeadType, Tool.HeadType.Name(), IsProposal || Tool.HeadTypeEditable);
                });
                flow.Add(blnAngleHeadEnabled, x => Tool.AngleHeadEnabled);

                flow.Add(_ =>
                {
                    // The enabled states follow the same rule: proposal mode enables every field,
                    // otherwise the tool's own Editable flag decides. The number and name fields
                    // are the exceptions, because DetailChangeOnly also disables them.
                    btnNo.Enabled = !DetailChangeOnly;
                    txtName.Enabled = !DetailChangeOnly && (IsProposal || Tool.NameEditable);
                    numCutterCount.Enabled = IsProposal || Tool.CutterCountEditable;
                    numDia.Enabled = IsProposal || Tool.DiaEditable;
                    numLength.Enabled = IsProposal || Tool.LengthEditable;
                    txtModelNo1.Enabled = IsProposal || Tool.ModelNo1Editable;
                    numEdgeR.Enabled = IsProposal || Tool.EdgeREditable;
                    blnAngleHeadEnabled.Enabled = IsProposal || Tool.AngleHeadEnabledEditable;

                    // The web search button is shown only for countries the helper allows, and it
                    // is enabled only while the model number is valid.
                    btnToolWebSearch.Enabled = Tool.ValidModelNo1;
                    btnToolWebSearch.Visible = GoogleSearchHelper.IsWebSearchableCountry();
                });

                flow.Add(e =>
                {
                    // The number panel is passed false for its diff flag, so it never shows a
                    // changed colour and shows only validity.
                    SetColor(pnlNo, false, Tool.ValidNo);
                    SetColor(pnlName, Tool.IsDiffName(Current), Tool.ValidName);
                    SetColor(pnlCategory, Tool.IsDiffCategory(Current), Tool.ValidCategory);
                    SetColor(pnlSubcategory, Tool.IsDiffSubcategory(Current), Tool.ValidSubcategory);
                    SetColor(pnlCutterCount, Tool.IsDiffCutterCount(Current), Tool.ValidCutterCount);
                    SetColor(pnlDia, Tool.IsDiffDia(Current), Tool.ValidDia);
                    SetColor(pnlLength, Tool.IsDiffLength(Current), Tool.ValidLength);
                    SetColor(pnlChipMaker, Tool.IsDiffChipMaker(Current), Tool.ValidChipMaker);
                    SetColor(pnlModelNo1, Tool.IsDiffModelNo1(Current), Tool.ValidModelNo1);
                    SetColor(pnlSubstrate, Tool.IsDiffSubstrate(Current), Tool.ValidSubstrate);
                    SetColor(pnlProcessType, Tool.IsDiffProcessType(Current), Tool.ValidProcessType);

                    var c = Seq.ToolInfos.FindCategory(Tool.Category);
                    // Edge R is also valid when the category does not require it. For example,
                    // with ValidEdgeR false and a found category whose IsRequireEdgeR is false,
                    // the field is valid. If no category is found, only ValidEdgeR counts.
                    var validEdgeR = Tool.ValidEdgeR || (c == null ? false : !c.IsRequireEdgeR);

                    SetColor(pnlEdgeR, Tool.IsDiffEdgeR(Current), validEdgeR);
                    SetColor(pnlHeadType, Tool.IsDiffHeadType(Current), Tool.ValidHeadType);
                    // The angle-head field is always treated as valid, so its colour shows only
                    // whether it differs from Current.
                    SetColor(pnlAngleHeadEnabled, Tool.IsDiffAngleHeadEnabled(Current), true);
                });

                return flow;
            }
        }

        private void btnNo_Click(object sender, EventArgs e)
        {
            // The choice itself is made by Seq, with this page passed in. The refresh afterwards
            // updates the button text, enabled states and colours.
            Seq.SelectTool(this, Tool);
            OnCtlChange(false);
        }

        private void btnCategory_Click(object sender, EventArgs e)
        {
            Seq.SelectToolCategory(this, Tool);
            OnCtlChange(false);
        }

        private void btnSubcategory_Click(object sender, EventArgs e)
        {
            Seq.SelectToolSubcategory(this, Tool);
            OnCtlChange(false);
        }

        private void btnChipMaker_Click(object sender, EventArgs e)
        {
            Seq.SelectToolChipMaker(this, Tool);
            OnCtlChange(false);
        }

        private void btnSubstrate_Click(object sender, EventArgs e)
        {
            Seq.SelectToolSubstrate(this, Tool);
            OnCtlChange(false);
        }

        private void btnProcessType_Click(object sender, EventArgs e)
        {
            Seq.SelectToolProcessType(this, Tool);
            OnCtlChange(false);
        }

        private void btnHeadType_Click(object sender, EventArgs e)
        {
            Seq.SelectToolHeadType(this, Tool);
            OnCtlChange(false);
        }

        private void btnToolWebSearch_Click(object sender, EventArgs e)
        {
            // The search keywords come from the model number and the chip maker's name, found
            // through Seq.ToolInfos.
            var keywordList = GoogleSearchHelper.CreateKeywordsForToolPdf(Tool.ModelNo1, Seq.ToolInfos.FindManufacture(Tool.ChipMaker).GetName());
            // A null keyword list ends the click without opening anything.
            if (keywordList == null) return;

            Program.Viewer.ShowWebWithFindFirstUrlByGoogleSearch(keywordList, ResStr(2));
        }

        private static string ResStr(int no)
        {
            // The lookup key is the class name, so renaming ToolPage changes which resource
            // strings are read.
            return ViewerPlugin.ResStr.Get(nameof(ToolPage), no);
        }

        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            // The component container is created only when the designer needs one, so it is
            // disposed only when it is non-null.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Component Designer generated code

        /// <summary>
        /// The text and numeric boxes call ctl_CtlChange on Validated, so their edits show only
        /// after focus leaves. The bool box calls it on ValueChanged. The rows dock to the top in
        /// reverse of their Controls.Add order: the Locations place panel5 at 0, lblMsg at 20,
        /// pnlNo at 80, and so on down to pnlAngleHeadEnabled at 600.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolPage));
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.pnlAngleHeadEnabled = new Ralvero.Common.UI.LinerPanel();
            this.blnAngleHeadEnabled = new Ralvero.Common.UI.BoolBox();
            this.pnlHeadType = new Ralvero.Common.UI.LinerPanel();
            this.btnHeadType = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlEdgeR = new Ralvero.Common.UI.LinerPanel();
            this.numEdgeR = new Ralvero.Common.UI.NumericBox();
            this.pnlProcessType = new Ralvero.Common.UI.LinerPanel();
            this.btnProcessType = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlSubstrate = new Ralvero.Common.UI.LinerPanel();
            this.btnSubstrate = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlModelNo1 = new Ralvero.Common.UI.LinerPanel();
            this.btnToolWebSearch = new EvlaTix.KMLib.Controls.KmButton();
            this.txtModelNo1 = new System.Windows.Forms.TextBox();
            this.pnlChipMaker = new Ralvero.Common.UI.LinerPanel();
            this.btnChipMaker = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlLength = new Ralvero.Common.UI.LinerPanel();
            this.numLength = new Ralvero.Common.UI.NumericBox();
            this.pnlDia = new Ralvero.Common.UI.LinerPanel();
            this.numDia = new Ralvero.Common.UI.NumericBox();
            this.pnlCutterCount = new Ralvero.Common.UI.LinerPanel();
            this.numCutterCount = new Ralvero.Common.UI.NumericBox();
            this.pnlSubcategory = new Ralvero.Common.UI.LinerPanel();
            this.btnSubcategory = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlCategory = new Ralvero.Common.UI.LinerPanel();
            this.btnCategory = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlName = new Ralvero.Common.UI.LinerPanel();
            this.txtName = new System.Windows.Forms.TextBox();
            this.pnlNo = new Ralvero.Common.UI.LinerPanel();
            this.btnNo = new EvlaTix.KMLib.Controls.KmButton();
            this.lblMsg = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlAngleHeadEnabled.SuspendLayout();
            this.pnlHeadType.SuspendLayout();
            this.pnlEdgeR.SuspendLayout();
            this.pnlProcessType.SuspendLayout();
            this.pnlSubstrate.SuspendLayout();
            this.pnlModelNo1.SuspendLayout();
            this.pnlChipMaker.SuspendLayout();
            this.pnlLength.SuspendLayout();
            this.pnlDia.SuspendLayout();
            this.pnlCutterCount.SuspendLayout();
            this.pnlSubcategory.SuspendLayout();
            this.pnlCategory.SuspendLayout();
            this.pnlName.SuspendLayout();
            this.pnlNo.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.TabIndex = 1;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel2.SetHorizontalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.linerPanel1.Location = new System.Drawing.Point(194, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(716, 999);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            this.linerPanel2.SetVerticalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.pnlAngleHeadEnabled);
            this.panel1.Controls.Add(this.pnlHeadType);
            this.panel1.Controls.Add(this.pnlEdgeR);
            this.panel1.Controls.Add(this.pnlProcessType);
            this.panel1.Controls.Add(this.pnlSubstrate);
            this.panel1.Controls.Add(this.pnlModelNo1);
            this.panel1.Controls.Add(this.pnlChipMaker);
            this.panel1.Controls.Add(this.pnlLength);
            this.panel1.Controls.Add(this.pnlDia);
            this.panel1.Controls.Add(this.pnlCutterCount);
            this.panel1.Controls.Add(this.pnlSubcategory);
            this.panel1.Controls.Add(this.pnlCategory);
            this.panel1.Controls.Add(this.pnlName);
            this.panel1.Controls.Add(this.pnlNo);
            this.panel1.Controls.Add(this.lblMsg);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(8, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(700, 999);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlAngleHeadEnabled
            // 
            this.pnlAngleHeadEnabled.Controls.Add(this.blnAngleHeadEnabled);
            this.pnlAngleHeadEnabled.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlAngleHeadEnabled.Header.FontSize = 10F;
            this.pnlAngleHeadEnabled.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlAngleHeadEnabled.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlAngleHeadEnabled.Header.Text = "||アングルヘッド有無||";
            this.pnlAngleHeadEnabled.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlAngleHeadEnabled.Header.Visible = true;
            this.pnlAngleHeadEnabled.Header.Width = 150;
            this.pnlAngleHeadEnabled.Location = new System.Drawing.Point(0, 600);
            this.pnlAngleHeadEnabled.Name = "pnlAngleHeadEnabled";
            this.pnlAngleHeadEnabled.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlAngleHeadEnabled.Size = new System.Drawing.Size(700, 40);
            this.pnlAngleHeadEnabled.TabIndex = 35;
            this.pnlAngleHeadEnabled.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlAngleHeadEnabled.UnderlineVisible = false;
            // 
            // blnAngleHeadEnabled
            // 
            this.blnAngleHeadEnabled.FalseText = "||無し||";
            this.pnlAngleHeadEnabled.SetHorizontalDock(this.blnAngleHeadEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.blnAngleHeadEnabled.IsVertical = false;
            this.blnAngleHeadEnabled.Location = new System.Drawing.Point(150, 0);
            this.blnAngleHeadEnabled.Name = "blnAngleHeadEnabled";
            this.blnAngleHeadEnabled.ReversArrange = false;
            this.blnAngleHeadEnabled.Size = new System.Drawing.Size(550, 39);
            this.blnAngleHeadEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.RadioButton;
            this.blnAngleHeadEnabled.TabIndex = 1;
            this.blnAngleHeadEnabled.TrueText = "||有り||";
            this.blnAngleHeadEnabled.Value = true;
            this.pnlAngleHeadEnabled.SetVerticalDock(this.blnAngleHeadEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.blnAngleHeadEnabled.ValueChanged += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlHeadType
            // 
            this.pnlHeadType.Controls.Add(this.btnHeadType);
            this.pnlHeadType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlHeadType.Header.FontSize = 10F;
            this.pnlHeadType.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlHeadType.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlHeadType.Header.Text = "||ソリッド/チップ交換式/先端交換式||";
            this.pnlHeadType.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlHeadType.Header.Visible = true;
            this.pnlHeadType.Header.Width = 150;
            this.pnlHeadType.Location = new System.Drawing.Point(0, 560);
            this.pnlHeadType.Name = "pnlHeadType";
            this.pnlHeadType.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlHeadType.Size = new System.Drawing.Size(700, 40);
            this.pnlHeadType.TabIndex = 34;
            this.pnlHeadType.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlHeadType.UnderlineVisible = false;
            // 
            // btnHeadType
            // 
            this.btnHeadType.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnHeadType.BackgroundImage")));
            this.btnHeadType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnHeadType.BackgroundSize = 0;
            this.btnHeadType.DisabledImage = null;
            this.btnHeadType.EnabledImage = null;
            this.btnHeadType.FillColor = System.Drawing.Color.Transparent;
            this.btnHeadType.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlHeadType.SetHorizontalDock(this.btnHeadType, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnHeadType.Location = new System.Drawing.Point(150, 1);
            this.btnHeadType.Name = "btnHeadType";
            this.btnHeadType.Size = new System.Drawing.Size(550, 36);
            this.btnHeadType.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnHeadType.TabIndex = 11;
            this.btnHeadType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnHeadType.UseVisualStyleBackColor = true;
            this.pnlHeadType.SetVerticalDock(this.btnHeadType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnHeadType.Click += new System.EventHandler(this.btnHeadType_Click);
            // 
            // pnlEdgeR
            // 
            this.pnlEdgeR.Controls.Add(this.numEdgeR);
            this.pnlEdgeR.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlEdgeR.Header.FontSize = 10F;
            this.pnlEdgeR.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlEdgeR.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlEdgeR.Header.Text = "||刃先ノーズR[mm]||";
            this.pnlEdgeR.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlEdgeR.Header.Visible = true;
            this.pnlEdgeR.Header.Width = 150;
            this.pnlEdgeR.Location = new System.Drawing.Point(0, 520);
            this.pnlEdgeR.Name = "pnlEdgeR";
            this.pnlEdgeR.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlEdgeR.Size = new System.Drawing.Size(700, 40);
            this.pnlEdgeR.TabIndex = 33;
            this.pnlEdgeR.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlEdgeR.UnderlineVisible = false;
            // 
            // numEdgeR
            // 
            this.pnlEdgeR.SetHorizontalDock(this.numEdgeR, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.numEdgeR.Location = new System.Drawing.Point(150, 8);
            this.numEdgeR.Name = "numEdgeR";
            this.numEdgeR.Size = new System.Drawing.Size(550, 23);
            this.numEdgeR.TabIndex = 14;
            this.numEdgeR.Text = "0";
            this.numEdgeR.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlEdgeR.SetVerticalDock(this.numEdgeR, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numEdgeR.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlProcessType
            // 
            this.pnlProcessType.Controls.Add(this.btnProcessType);
            this.pnlProcessType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlProcessType.Header.FontSize = 10F;
            this.pnlProcessType.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlProcessType.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlProcessType.Header.Text = "||仕上/中仕上/荒||";
            this.pnlProcessType.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlProcessType.Header.Visible = true;
            this.pnlProcessType.Header.Width = 150;
            this.pnlProcessType.Location = new System.Drawing.Point(0, 480);
            this.pnlProcessType.Name = "pnlProcessType";
            this.pnlProcessType.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlProcessType.Size = new System.Drawing.Size(700, 40);
            this.pnlProcessType.TabIndex = 32;
            this.pnlProcessType.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProcessType.UnderlineVisible = false;
            // 
            // btnProcessType
            // 
            this.btnProcessType.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnProcessType.BackgroundImage")));
            this.btnProcessType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnProcessType.BackgroundSize = 0;
            this.btnProcessType.DisabledImage = null;
            this.btnProcessType.EnabledImage = null;
            this.btnProcessType.FillColor = System.Drawing.Color.Transparent;
            this.btnProcessType.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlProcessType.SetHorizontalDock(this.btnProcessType, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnProcessType.Location = new System.Drawing.Point(150, 1);
            this.btnProcessType.Name = "btnProcessType";
            this.btnProcessType.Size = new System.Drawing.Size(550, 36);
            this.btnProcessType.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnProcessType.TabIndex = 10;
            this.btnProcessType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnProcessType.UseVisualStyleBackColor = true;
            this.pnlProcessType.SetVerticalDock(this.btnProcessType, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnProcessType.Click += new System.EventHandler(this.btnProcessType_Click);
            // 
            // pnlSubstrate
            // 
            this.pnlSubstrate.Controls.Add(this.btnSubstrate);
            this.pnlSubstrate.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSubstrate.Header.FontSize = 10F;
            this.pnlSubstrate.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSubstrate.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSubstrate.Header.Text = "||工具材質||";
            this.pnlSubstrate.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSubstrate.Header.Visible = true;
            this.pnlSubstrate.Header.Width = 150;
            this.pnlSubstrate.Location = new System.Drawing.Point(0, 440);
            this.pnlSubstrate.Name = "pnlSubstrate";
            this.pnlSubstrate.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlSubstrate.Size = new System.Drawing.Size(700, 40);
            this.pnlSubstrate.TabIndex = 30;
            this.pnlSubstrate.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSubstrate.UnderlineVisible = false;
            // 
            // btnSubstrate
            // 
            this.btnSubstrate.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSubstrate.BackgroundImage")));
            this.btnSubstrate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSubstrate.BackgroundSize = 0;
            this.btnSubstrate.DisabledImage = null;
            this.btnSubstrate.EnabledImage = null;
            this.btnSubstrate.FillColor = System.Drawing.Color.Transparent;
            this.btnSubstrate.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlSubstrate.SetHorizontalDock(this.btnSubstrate, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnSubstrate.Location = new System.Drawing.Point(150, 1);
            this.btnSubstrate.Name = "btnSubstrate";
            this.btnSubstrate.Size = new System.Drawing.Size(550, 36);
            this.btnSubstrate.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSubstrate.TabIndex = 9;
            this.btnSubstrate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSubstrate.UseVisualStyleBackColor = true;
            this.pnlSubstrate.SetVerticalDock(this.btnSubstrate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSubstrate.Click += new System.EventHandler(this.btnSubstrate_Click);
            // 
            // pnlModelNo1
            // 
            this.pnlModelNo1.Controls.Add(this.btnToolWebSearch);
            this.pnlModelNo1.Controls.Add(this.txtModelNo1);
            this.pnlModelNo1.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlModelNo1.Header.FontSize = 10F;
            this.pnlModelNo1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlModelNo1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlModelNo1.Header.Text = "||工具型番(チップ型番)||";
            this.pnlModelNo1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlModelNo1.Header.Visible = true;
            this.pnlModelNo1.Header.Width = 150;
            this.pnlModelNo1.Location = new System.Drawing.Point(0, 400);
            this.pnlModelNo1.Name = "pnlModelNo1";
            this.pnlModelNo1.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlModelNo1.Size = new System.Drawing.Size(700, 40);
            this.pnlModelNo1.TabIndex = 26;
            this.pnlModelNo1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlModelNo1.UnderlineVisible = false;
            // 
            // btnToolWebSearch
            // 
            this.btnToolWebSearch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToolWebSearch.BackgroundImage")));
            this.btnToolWebSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToolWebSearch.BackgroundSize = 0;
            this.btnToolWebSearch.DisabledImage = null;
            this.btnToolWebSearch.EnabledImage = null;
            this.btnToolWebSearch.FillColor = System.Drawing.Color.Transparent;
            this.btnToolWebSearch.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlModelNo1.SetHorizontalDock(this.btnToolWebSearch, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnToolWebSearch.Image = ((System.Drawing.Image)(resources.GetObject("btnToolWebSearch.Image")));
            this.btnToolWebSearch.Location = new System.Drawing.Point(650, 3);
            this.btnToolWebSearch.Name = "btnToolWebSearch";
            this.btnToolWebSearch.Size = new System.Drawing.Size(50, 32);
            this.btnToolWebSearch.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnToolWebSearch.TabIndex = 1;
            this.btnToolWebSearch.UseVisualStyleBackColor = true;
            this.pnlModelNo1.SetVerticalDock(this.btnToolWebSearch, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnToolWebSearch.Click += new System.EventHandler(this.btnToolWebSearch_Click);
            // 
            // txtModelNo1
            // 
            this.pnlModelNo1.SetHorizontalDock(this.txtModelNo1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtModelNo1.Location = new System.Drawing.Point(150, 8);
            this.txtModelNo1.Name = "txtModelNo1";
            this.txtModelNo1.Size = new System.Drawing.Size(500, 23);
            this.txtModelNo1.TabIndex = 9;
            this.pnlModelNo1.SetVerticalDock(this.txtModelNo1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtModelNo1.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlChipMaker
            // 
            this.pnlChipMaker.Controls.Add(this.btnChipMaker);
            this.pnlChipMaker.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlChipMaker.Header.FontSize = 10F;
            this.pnlChipMaker.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlChipMaker.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlChipMaker.Header.Text = "||工具メーカ名（チップメーカ）||";
            this.pnlChipMaker.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlChipMaker.Header.Visible = true;
            this.pnlChipMaker.Header.Width = 150;
            this.pnlChipMaker.Location = new System.Drawing.Point(0, 360);
            this.pnlChipMaker.Name = "pnlChipMaker";
            this.pnlChipMaker.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlChipMaker.Size = new System.Drawing.Size(700, 40);
            this.pnlChipMaker.TabIndex = 25;
            this.pnlChipMaker.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlChipMaker.UnderlineVisible = false;
            // 
            // btnChipMaker
            // 
            this.btnChipMaker.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnChipMaker.BackgroundImage")));
            this.btnChipMaker.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnChipMaker.BackgroundSize = 0;
            this.btnChipMaker.DisabledImage = null;
            this.btnChipMaker.EnabledImage = null;
            this.btnChipMaker.FillColor = System.Drawing.Color.Transparent;
            this.btnChipMaker.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlChipMaker.SetHorizontalDock(this.btnChipMaker, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnChipMaker.Location = new System.Drawing.Point(150, 1);
            this.btnChipMaker.Name = "btnChipMaker";
            this.btnChipMaker.Size = new System.Drawing.Size(550, 36);
            this.btnChipMaker.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnChipMaker.TabIndex = 8;
            this.btnChipMaker.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnChipMaker.UseVisualStyleBackColor = true;
            this.pnlChipMaker.SetVerticalDock(this.btnChipMaker, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnChipMaker.Click += new System.EventHandler(this.btnChipMaker_Click);
            // 
            // pnlLength
            // 
            this.pnlLength.Controls.Add(this.numLength);
            this.pnlLength.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLength.Header.FontSize = 10F;
            this.pnlLength.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlLength.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlLength.Header.Text = "||工具長(セット長)[mm]||";
            this.pnlLength.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlLength.Header.Visible = true;
            this.pnlLength.Header.Width = 150;
            this.pnlLength.Location = new System.Drawing.Point(0, 320);
            this.pnlLength.Name = "pnlLength";
            this.pnlLength.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlLength.Size = new System.Drawing.Size(700, 40);
            this.pnlLength.TabIndex = 29;
            this.pnlLength.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlLength.UnderlineVisible = false;
            // 
            // numLength
            // 
            this.pnlLength.SetHorizontalDock(this.numLength, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.numLength.Location = new System.Drawing.Point(150, 8);
            this.numLength.Name = "numLength";
            this.numLength.Size = new System.Drawing.Size(550, 23);
            this.numLength.TabIndex = 14;
            this.numLength.Text = "0";
            this.numLength.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlLength.SetVerticalDock(this.numLength, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numLength.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlDia
            // 
            this.pnlDia.Controls.Add(this.numDia);
            this.pnlDia.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDia.Header.FontSize = 10F;
            this.pnlDia.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlDia.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlDia.Header.Text = "||工具直径[mm]||";
            this.pnlDia.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlDia.Header.Visible = true;
            this.pnlDia.Header.Width = 150;
            this.pnlDia.Location = new System.Drawing.Point(0, 280);
            this.pnlDia.Name = "pnlDia";
            this.pnlDia.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlDia.Size = new System.Drawing.Size(700, 40);
            this.pnlDia.TabIndex = 28;
            this.pnlDia.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlDia.UnderlineVisible = false;
            // 
            // numDia
            // 
            this.pnlDia.SetHorizontalDock(this.numDia, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.numDia.Location = new System.Drawing.Point(150, 8);
            this.numDia.Name = "numDia";
            this.numDia.Size = new System.Drawing.Size(550, 23);
            this.numDia.TabIndex = 13;
            this.numDia.Text = "0";
            this.numDia.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlDia.SetVerticalDock(this.numDia, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numDia.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlCutterCount
            // 
            this.pnlCutterCount.Controls.Add(this.numCutterCount);
            this.pnlCutterCount.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCutterCount.Header.FontSize = 10F;
            this.pnlCutterCount.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCutterCount.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCutterCount.Header.Text = "||刃数||";
            this.pnlCutterCount.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCutterCount.Header.Visible = true;
            this.pnlCutterCount.Header.Width = 150;
            this.pnlCutterCount.Location = new System.Drawing.Point(0, 240);
            this.pnlCutterCount.Name = "pnlCutterCount";
            this.pnlCutterCount.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlCutterCount.Size = new System.Drawing.Size(700, 40);
            this.pnlCutterCount.TabIndex = 27;
            this.pnlCutterCount.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCutterCount.UnderlineVisible = false;
            // 
            // numCutterCount
            // 
            this.pnlCutterCount.SetHorizontalDock(this.numCutterCount, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.numCutterCount.Location = new System.Drawing.Point(150, 8);
            this.numCutterCount.Name = "numCutterCount";
            this.numCutterCount.Size = new System.Drawing.Size(550, 23);
            this.numCutterCount.TabIndex = 12;
            this.numCutterCount.Text = "0";
            this.numCutterCount.Value = new decimal(new int[] {
            0,
            0,
            0,
            0});
            this.pnlCutterCount.SetVerticalDock(this.numCutterCount, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.numCutterCount.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlSubcategory
            // 
            this.pnlSubcategory.Controls.Add(this.btnSubcategory);
            this.pnlSubcategory.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlSubcategory.Header.FontSize = 10F;
            this.pnlSubcategory.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlSubcategory.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlSubcategory.Header.Text = "||工具カテゴリ小分類||";
            this.pnlSubcategory.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlSubcategory.Header.Visible = true;
            this.pnlSubcategory.Header.Width = 150;
            this.pnlSubcategory.Location = new System.Drawing.Point(0, 200);
            this.pnlSubcategory.Name = "pnlSubcategory";
            this.pnlSubcategory.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlSubcategory.Size = new System.Drawing.Size(700, 40);
            this.pnlSubcategory.TabIndex = 24;
            this.pnlSubcategory.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlSubcategory.UnderlineVisible = false;
            // 
            // btnSubcategory
            // 
            this.btnSubcategory.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSubcategory.BackgroundImage")));
            this.btnSubcategory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSubcategory.BackgroundSize = 0;
            this.btnSubcategory.DisabledImage = null;
            this.btnSubcategory.EnabledImage = null;
            this.btnSubcategory.FillColor = System.Drawing.Color.Transparent;
            this.btnSubcategory.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlSubcategory.SetHorizontalDock(this.btnSubcategory, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnSubcategory.Location = new System.Drawing.Point(150, 1);
            this.btnSubcategory.Name = "btnSubcategory";
            this.btnSubcategory.Size = new System.Drawing.Size(550, 36);
            this.btnSubcategory.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSubcategory.TabIndex = 7;
            this.btnSubcategory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnSubcategory.UseVisualStyleBackColor = true;
            this.pnlSubcategory.SetVerticalDock(this.btnSubcategory, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSubcategory.Click += new System.EventHandler(this.btnSubcategory_Click);
            // 
            // pnlCategory
            // 
            this.pnlCategory.Controls.Add(this.btnCategory);
            this.pnlCategory.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlCategory.Header.FontSize = 10F;
            this.pnlCategory.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlCategory.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlCategory.Header.Text = "||工具カテゴリ大分類||";
            this.pnlCategory.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlCategory.Header.Visible = true;
            this.pnlCategory.Header.Width = 150;
            this.pnlCategory.Location = new System.Drawing.Point(0, 160);
            this.pnlCategory.Name = "pnlCategory";
            this.pnlCategory.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlCategory.Size = new System.Drawing.Size(700, 40);
            this.pnlCategory.TabIndex = 31;
            this.pnlCategory.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlCategory.UnderlineVisible = false;
            // 
            // btnCategory
            // 
            this.btnCategory.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCategory.BackgroundImage")));
            this.btnCategory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCategory.BackgroundSize = 0;
            this.btnCategory.DisabledImage = null;
            this.btnCategory.EnabledImage = null;
            this.btnCategory.FillColor = System.Drawing.Color.Transparent;
            this.btnCategory.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlCategory.SetHorizontalDock(this.btnCategory, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnCategory.Location = new System.Drawing.Point(150, 1);
            this.btnCategory.Name = "btnCategory";
            this.btnCategory.Size = new System.Drawing.Size(550, 36);
            this.btnCategory.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCategory.TabIndex = 7;
            this.btnCategory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCategory.UseVisualStyleBackColor = true;
            this.pnlCategory.SetVerticalDock(this.btnCategory, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnCategory.Click += new System.EventHandler(this.btnCategory_Click);
            // 
            // pnlName
            // 
            this.pnlName.Controls.Add(this.txtName);
            this.pnlName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlName.Header.FontSize = 10F;
            this.pnlName.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlName.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlName.Header.Text = "||工具名称||";
            this.pnlName.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlName.Header.Visible = true;
            this.pnlName.Header.Width = 150;
            this.pnlName.Location = new System.Drawing.Point(0, 120);
            this.pnlName.Name = "pnlName";
            this.pnlName.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlName.Size = new System.Drawing.Size(700, 40);
            this.pnlName.TabIndex = 23;
            this.pnlName.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlName.UnderlineVisible = false;
            // 
            // txtName
            // 
            this.pnlName.SetHorizontalDock(this.txtName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtName.Location = new System.Drawing.Point(150, 8);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(550, 23);
            this.txtName.TabIndex = 8;
            this.pnlName.SetVerticalDock(this.txtName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtName.Validated += new System.EventHandler(this.ctl_CtlChange);
            // 
            // pnlNo
            // 
            this.pnlNo.Controls.Add(this.btnNo);
            this.pnlNo.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlNo.Header.FontSize = 10F;
            this.pnlNo.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlNo.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlNo.Header.Text = "||工具番号||";
            this.pnlNo.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlNo.Header.Visible = true;
            this.pnlNo.Header.Width = 150;
            this.pnlNo.Location = new System.Drawing.Point(0, 80);
            this.pnlNo.Name = "pnlNo";
            this.pnlNo.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.pnlNo.Size = new System.Drawing.Size(700, 40);
            this.pnlNo.TabIndex = 22;
            this.pnlNo.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlNo.UnderlineVisible = false;
            // 
            // btnNo
            // 
            this.btnNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNo.BackgroundImage")));
            this.btnNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNo.BackgroundSize = 0;
            this.btnNo.DisabledImage = null;
            this.btnNo.EnabledImage = null;
            this.btnNo.FillColor = System.Drawing.Color.Transparent;
            this.btnNo.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlNo.SetHorizontalDock(this.btnNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.btnNo.Location = new System.Drawing.Point(150, 1);
            this.btnNo.Name = "btnNo";
            this.btnNo.Size = new System.Drawing.Size(550, 36);
            this.btnNo.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNo.TabIndex = 1;
            this.btnNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNo.UseVisualStyleBackColor = true;
            this.pnlNo.SetVerticalDock(this.btnNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnNo.Click += new System.EventHandler(this.btnNo_Click);
            // 
            // lblMsg
            // 
            this.lblMsg.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblMsg.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblMsg.Location = new System.Drawing.Point(0, 20);
            this.lblMsg.Name = "lblMsg";
            this.lblMsg.Size = new System.Drawing.Size(700, 60);
            this.lblMsg.TabIndex = 6;
            this.lblMsg.Text = "***";
            this.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(700, 20);
            this.panel5.TabIndex = 5;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.linerPanel1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 10F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 0;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel2.Size = new System.Drawing.Size(1100, 1000);
            this.linerPanel2.TabIndex = 36;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // ToolPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ToolPage";
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.pnlAngleHeadEnabled.ResumeLayout(false);
            this.pnlAngleHeadEnabled.PerformLayout();
            this.pnlHeadType.ResumeLayout(false);
            this.pnlHeadType.PerformLayout();
            this.pnlEdgeR.ResumeLayout(false);
            this.pnlEdgeR.PerformLayout();
            this.pnlProcessType.ResumeLayout(false);
            this.pnlProcessType.PerformLayout();
            this.pnlSubstrate.ResumeLayout(false);
            this.pnlSubstrate.PerformLayout();
            this.pnlModelNo1.ResumeLayout(false);
            this.pnlModelNo1.PerformLayout();
            this.pnlChipMaker.ResumeLayout(false);
            this.pnlChipMaker.PerformLayout();
            this.pnlLength.ResumeLayout(false);
            this.pnlLength.PerformLayout();
            this.pnlDia.ResumeLayout(false);
            this.pnlDia.PerformLayout();
            this.pnlCutterCount.ResumeLayout(false);
            this.pnlCutterCount.PerformLayout();
            this.pnlSubcategory.ResumeLayout(false);
            this.pnlSubcategory.PerformLayout();
            this.pnlCategory.ResumeLayout(false);
            this.pnlCategory.PerformLayout();
            this.pnlName.ResumeLayout(false);
            this.pnlName.PerformLayout();
            this.pnlNo.ResumeLayout(false);
            this.pnlNo.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);
        }

        #endregion

        /// <summary>
        /// Each pnl field is a header row holding one editing control. pnlModelNo1 is the
        /// exception: it holds both txtModelNo1 and btnToolWebSearch.
        /// </summary>
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Label lblMsg;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel pnlAngleHeadEnabled;
        private Ralvero.Common.UI.BoolBox blnAngleHeadEnabled;
        private Ralvero.Common.UI.LinerPanel pnlHeadType;
        private EvlaTix.KMLib.Controls.KmButton btnHeadType;
        private Ralvero.Common.UI.LinerPanel pnlEdgeR;
        private Ralvero.Common.UI.LinerPanel pnlProcessType;
        private EvlaTix.KMLib.Controls.KmButton btnProcessType;
        private Ralvero.Common.UI.LinerPanel pnlSubstrate;
        private EvlaTix.KMLib.Controls.KmButton btnSubstrate;
        private Ralvero.Common.UI.LinerPanel pnlModelNo1;
        private System.Windows.Forms.TextBox txtModelNo1;
        private Ralvero.Common.UI.LinerPanel pnlChipMaker;
        private EvlaTix.KMLib.Controls.KmButton btnChipMaker;
        private Ralvero.Common.UI.LinerPanel pnlLength;
        private Ralvero.Common.UI.LinerPanel pnlDia;
        private Ralvero.Common.UI.LinerPanel pnlCutterCount;
        private Ralvero.Common.UI.LinerPanel pnlSubcategory;
        private EvlaTix.KMLib.Controls.KmButton btnSubcategory;
        private Ralvero.Common.UI.LinerPanel pnlCategory;
        private EvlaTix.KMLib.Controls.KmButton btnCategory;
        private Ralvero.Common.UI.LinerPanel pnlName;
        private System.Windows.Forms.TextBox txtName;
        private Ralvero.Common.UI.LinerPanel pnlNo;
        private EvlaTix.KMLib.Controls.KmButton btnNo;
        private Ralvero.Common.UI.NumericBox numEdgeR;
        private Ralvero.Common.UI.NumericBox numLength;
        private Ralvero.Common.UI.NumericBox numDia;
        private Ralvero.Common.UI.NumericBox numCutterCount;
        private EvlaTix.KMLib.Controls.KmButton btnToolWebSearch;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
    }
}
