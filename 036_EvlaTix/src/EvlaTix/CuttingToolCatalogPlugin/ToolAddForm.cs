/*
 * Dialog for entering one new cutting tool and sending it to the server through a ToolAddSeq. An
 * Editor drives three handlers: CtlToConfig copies control contents into the sequence's current
 * ToolData, Validate repairs that data, and ConfigToCtl shows it again. The tool's own fields pass
 * through an EditorFlow, while machine, path and key fields are handled by hand. Nearly every
 * input control calls editor.Update(true) when it changes or loses focus, so the form stays in
 * step with the data. The Add button re-reads the controls, checks the tool, asks for confirmation
 * and uploads it.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using ToolBase = EvlaTix.KMLib.ToolRelated.ToolBase;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
namespace EvlaTix.CuttingToolCatalogPlugin
{
    internal class ToolAddForm : KmDialogBase
    {
        private IContainer components;
        private KmButton btnAddTool;
        private Panel panel1;
        private KmButton btnCancel;
        private Editor editor;
        private Panel panel2;
        private LinerPanel lpnlMc;
        private Panel panel4;
        private Panel panel3;
        private LinerPanel lpnlPath;
        private ComboBox cbxPath;
        private LinerPanel lplPartsNo;
        private Panel panel8;
        private LinerPanel lpnlProcessName;
        private Panel panel9;
        private LinerPanel lpnlToolNo;
        private Panel panel10;
        private LinerPanel lpnlToolName;
        private TextBox tbxToolName;
        private Panel panel14;
        private LinerPanel lpnlSubcategory;
        private ComboBox cbxSubcategory;
        private Panel panel13;
        private LinerPanel lpnlCategory;
        private ComboBox cbxCategory;
        private Panel panel15;
        private LinerPanel lpnlCutterCount;
        private Panel panel16;
        private LinerPanel lpnlDiameter;
        private Panel panel17;
        private LinerPanel lpnlToolLength;
        private Panel panel18;
        private LinerPanel lpnlToolChipMaker;
        private ComboBox cbxToolChipMaker;
        private Panel panel19;
        private LinerPanel lpnlModelNo;
        private TextBox tbxModelNo;
        private Panel panel20;
        private LinerPanel lpnlSubstrate;
        private ComboBox cbxSubstrate;
        private Panel panel21;
        private LinerPanel lpnlProcessType;
        private ComboBox cbxProcessType;
        private Panel panel22;
        private LinerPanel lpnlEdgeR;
        private LinerPanel lpnlAngleHeadEnabled;
        private Panel panel23;
        private LinerPanel lpnlToolHeadType;
        private ComboBox cbxToolHeadType;
        private Panel panel24;
        private LinerPanel lpnlToolKeyKind;
        private BoolBox bbxToolKeyKind;
        private TextBox tbxProcessName;
        private TextBox tbxPartsNo;
        private Panel panel5;
        private Panel panel7;
        private KmButton btnSelectMcInfo;
        private BoolBox bbxAngleHeadEnabled;
        private TextBox txtMcInfo;
        private NumericBox nbxToolNo;
        private NumericBox nbxCutterCount;
        private NumericBox nbxDiameter;
        private NumericBox nbxToolLength;
        private NumericBox nbxEdgeR;

        /// <summary>
        /// Supplies the data being edited, the lookup tables for the combo boxes and the check,
        /// select and upload actions; set only by the public constructor.
        /// </summary>
        private ToolAddSeq Seq { get; }

        /// <summary>
        /// Read through Seq on each access rather than cached, so it always follows
        /// Seq.CurrentData.
        /// </summary>
        private ToolData Data
        {
            get
            {
                return Seq.CurrentData;
            }
        }

        /// <summary>
        /// Built once in InitFlow and bound to the Tool object that Data held at that moment.
        /// </summary>
        private EditorFlow<ToolBase> Flow { get; set; }

        /// <summary>
        /// Chains to the private constructor first, so the controls exist and are labelled before
        /// Seq is set; InitFlow must run after Seq is assigned because it reads Data.Tool.
        /// </summary>
        public ToolAddForm(ToolAddSeq seq) : this()
        {
            Seq = seq;
            InitFlow();
        }

        private ToolAddForm()
        {
            InitializeComponent();
            Gui.Init(this);
            this.ChangeFont();
            // In the designer there is no resource lookup, so the placeholder texts from
            // InitializeComponent are left in place.
            if (Program.IsDesignMode)
            {
                return;
            }
            btnCancel.Text = ResStr(12);
            btnAddTool.Text = ResStr(13);
            lpnlAngleHeadEnabled.Header.Text = ResStr(14);
            bbxAngleHeadEnabled.FalseText = ResStr(15);
            bbxAngleHeadEnabled.TrueText = ResStr(16);
            lpnlToolHeadType.Header.Text = ResStr(17);
            lpnlEdgeR.Header.Text = ResStr(18);
            lpnlProcessType.Header.Text = ResStr(19);
            lpnlSubstrate.Header.Text = ResStr(20);
            lpnlModelNo.Header.Text = ResStr(21);
            lpnlToolChipMaker.Header.Text = ResStr(22);
            lpnlToolLength.Header.Text = ResStr(23);
            lpnlDiameter.Header.Text = ResStr(24);
            lpnlCutterCount.Header.Text = ResStr(25);
            lpnlSubcategory.Header.Text = ResStr(26);
            lpnlCategory.Header.Text = ResStr(27);
            lpnlToolName.Header.Text = ResStr(28);
            lpnlToolNo.Header.Text = ResStr(29);
            lpnlProcessName.Header.Text = ResStr(30);
            lplPartsNo.Header.Text = ResStr(31);
            lpnlToolKeyKind.Header.Text = ResStr(32);
            bbxToolKeyKind.FalseText = ResStr(33);
            bbxToolKeyKind.TrueText = ResStr(34);
            lpnlPath.Header.Text = ResStr(35);
            btnSelectMcInfo.Text = ResStr(36);
            lpnlMc.Header.Text = ResStr(37);
            Text = ResStr(38);
        }

        /// <summary>
        /// Each Add pairs a control with a ToolBase member, plus a range getter for numeric boxes.
        /// Combo boxes use a select delegate and a read delegate whose argument is the value
        /// returned when nothing is selected: -1 for id lists, ProcessType.None and
        /// ToolHeadType.Solid for the enums. EdgeR is bounded by the same DiaRange as the diameter.
        /// </summary>
        public void InitFlow()
        {
            Flow = new EditorFlow<ToolBase>(Data.Tool);
            Flow.Add(nbxToolNo, (ToolBase x) => x.No, () => Tool.NoRange);
            Flow.Add(tbxToolName, (ToolBase x) => x.Name);
            Flow.Add<int>(delegate (int x)
            {
                cbxCategory.SelectItem(x);
            }, () => cbxCategory.SelectedItem(-1), (ToolBase x) => x.ToolCategory);
            Flow.Add<int>(delegate (int x)
            {
                cbxSubcategory.SelectItem(x);
            }, () => cbxSubcategory.SelectedItem(-1), (ToolBase x) => x.ToolSubcategory);
            Flow.Add(nbxCutterCount, (ToolBase x) => x.CutterCount, () => Tool.CutterCountRange);
            Flow.Add(nbxDiameter, (ToolBase x) => x.Dia, () => Tool.DiaRange);
            Flow.Add(nbxToolLength, (ToolBase x) => x.Length, () => Tool.LengthRange);
            Flow.Add<int>(delegate (int x)
            {
                cbxToolChipMaker.SelectItem(x);
            }, () => cbxToolChipMaker.SelectedItem(-1), (ToolBase x) => x.Tool_ChipMaker);
            Flow.Add(tbxModelNo, (ToolBase x) => x.ModelNo1);
            Flow.Add<int>(delegate (int x)
            {
                cbxSubstrate.SelectItem(x);
            }, () => cbxSubstrate.SelectedItem(-1), (ToolBase x) => x.Substrate);
            Flow.Add<ProcessType>(delegate (ProcessType x)
            {
                cbxProcessType.SelectItem(x);
            }, () => cbxProcessType.SelectedItem(ProcessType.None), (ToolBase x) => x.ProcessType);
            Flow.Add(nbxEdgeR, (ToolBase x) => x.EdgeR, () => Tool.DiaRange);
            Flow.Add<ToolHeadType>(delegate (ToolHeadType x)
            {
                cbxToolHeadType.SelectItem(x);
            }, () => cbxToolHeadType.SelectedItem(ToolHeadType.Solid), (ToolBase x) => x.ToolHeadType);
            Flow.Add(bbxAngleHeadEnabled, (ToolBase x) => x.AngleHeadEnabled);
        }

        /// <summary>
        /// Fills the fixed lists from Seq.Info; each item holds an id and shows a name.
        /// Manufacturers are keyed by Id, the other tables by No. Subcategories are filled later in
        /// ConfigToCtl because they depend on the chosen category.
        /// </summary>
        private void ToolAddForm_Load(object sender, EventArgs e)
        {
            cbxCategory.Items.Set((from x in Seq.Info.ToolCategories
            select x.No).ToList(), GetToolInfoName<ToolCategory>);
            cbxToolChipMaker.Items.Set((from x in Seq.Info.ToolManufacture
            select x.Id).ToList(), GetToolInfoName<ToolManufacture>);
            cbxSubstrate.Items.Set((from x in Seq.Info.ToolSubstrates
            select x.No).ToList(), GetToolInfoName<ToolSubstrate>);
            cbxProcessType.Items.Set(ProcessTypeMixin.GetAll(true), (ProcessType x) => x.Name());
            cbxToolHeadType.Items.Set(ToolHeadTypeMixin.GetAll(true), (ToolHeadType x) => x.Name());
            editor.Update(false);
        }

        /// <summary>
        /// Looks up the entry of type T with that number and returns its display name; used as the
        /// text formatter for the id-based combo boxes.
        /// </summary>
        private string GetToolInfoName<T>(int no) where T : IToolInfo
        {
            return Seq.Info.Find<T>(no).GetName();
        }

        /// <summary>
        /// Falls back to ResStr(1) when no machine is set. Path numbers are shown one-based: a path
        /// list of 0 and 1 appears as "1" and "2". The path box is enabled only when there are at
        /// least two paths. A common tool disables and locks the parts number and process name
        /// boxes.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            txtMcInfo.Text = ((MachineInfoKey)Data.McInfo)?.ToDisplayString(", ") ?? ResStr(1);
            txtMcInfo.ForeColor = Gui.TextColor;
            cbxPath.Items.Set(Data.McPathList, (int x) => (x + 1).ToString());
            cbxPath.SelectItem(Data.PathNo);
            cbxPath.Enabled = Data.McPathList.Count > 1;
            bbxToolKeyKind.Value = Data.IsCommonTool;
            tbxPartsNo.Text = Data.ToolKey.PartsNo;
            tbxProcessName.Text = Data.ToolKey.ProcessName;
            tbxPartsNo.Enabled = Data.IsCommonTool.Not();
            tbxProcessName.Enabled = Data.IsCommonTool.Not();
            tbxPartsNo.ReadOnly = Data.IsCommonTool;
            tbxProcessName.ReadOnly = Data.IsCommonTool;
            // Only subcategories whose parent is the current category are offered.
            // Flow.ConfigToCtl runs after this, so the stored subcategory can be selected in the
            // refreshed list.
            IEnumerable<ToolSubcategory> source = from x in Seq.Info.ToolSubcategories
            where x.ParentCategoryNo == Data.Tool.ToolCategory
            select x;
            cbxSubcategory.Items.Set((from x in source
            select x.No).ToList(), GetToolInfoName<ToolSubcategory>);
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// A common tool gets a key from CreateCommonKey and the parts and process boxes are
        /// ignored. Otherwise the key is built from those two boxes, with an empty first part and a
        /// default DateTime.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Data.PathNo = cbxPath.SelectedItem<int>();
            Data.IsCommonTool = bbxToolKeyKind.Value;
            if (Data.IsCommonTool)
            {
                Data.ToolKey = ToolsKey.CreateCommonKey();
            }
            else
            {
                Data.ToolKey = new ToolsKey("", tbxProcessName.Text, tbxPartsNo.Text, default(DateTime));
            }
            Flow.CtlToConfig();
        }

        /// <summary>
        /// If the stored subcategory is not found or belongs to another category, it is reset to
        /// -1. For example, category 3 with subcategory 7 whose parent is 2 becomes -1. A path
        /// number missing from McPathList becomes the first listed path, or 0 if the list is empty.
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            Data.Tool.Validate();
            ToolSubcategory toolSubcategory = Seq.Info.FindSubcategory(Data.Tool.ToolSubcategory);
            if ((toolSubcategory?.ParentCategoryNo ?? -1) != Data.Tool.ToolCategory)
            {
                Data.Tool.ToolSubcategory = -1;
            }
            if (Data.McPathList.Any(Data.PathNo).Not())
            {
                Data.PathNo = Data.McPathList.FirstOrDefault(0);
            }
        }

        /// <summary>
        /// Shared by the Validated and ValueChanged events of most input controls.
        /// </summary>
        private void OnValidatedInputControl(object sender, EventArgs e)
        {
            editor.Update(true);
        }

        /// <summary>
        /// The model number is passed through StrToMcValidStr. If that changes the text, a message
        /// is shown, editor.Update(false) is called and Update(true) is skipped, so the altered
        /// text is not read in.
        /// </summary>
        private void tbxModelNo_Validated(object sender, EventArgs e)
        {
            string validStr = ToolBase.StrToMcValidStr(tbxModelNo.Text, "");
            if (tbxModelNo.Text != validStr)
            {
                MsgBox.ShowTopMost(ResStr(2));
                editor.Update(false);
                return;
            }
            editor.Update(true);
        }

        /// <summary>
        /// Update(true) runs first so the latest control contents reach Data before CheckValidTool.
        /// Each returned message is formatted with ResStr(4) and the results are joined with
        /// newlines into ResStr(3).
        /// </summary>
        private void btnAddTool_Click(object sender, EventArgs e)
        {
            editor.Update(true);
            ValueTuple<bool, List<string>> valueTuple = Seq.CheckValidTool();
            bool item = valueTuple.Item1;
            List<string> item2 = valueTuple.Item2;
            if (item.Not())
            {
                MsgBox.Show(string.Format(ResStr(3), item2.Select((string x) => string.Format(ResStr(4), x)).JoinStr("\n")));
                return;
            }
            if (MsgBox.ShowTopMost(ResStr(5), ResStr(6), MsgBoxButtons.Ok | MsgBoxButtons.Cancel).IsNotOk())
            {
                return;
            }
            try
            {
                // The upload runs under a progress display. A false result leaves the dialog open
                // without a message; an exception is recorded with Program.SetErr and its message
                // is shown.
                if (Skin.Progress(ResStr(7), () => Seq.AddToolToServer()).Not())
                {
                    return;
                }
                MsgBox.Show(string.Format(ResStr(8), Array.Empty<object>()));
                Close();
            }
            catch (Exception ex)
            {
                Program.SetErr(ex);
                MsgBox.Show(string.Format(ResStr(9), ex.Message));
            }
        }

        /// <summary>
        /// Closes at once when nothing has been edited. Otherwise it asks first, and answering No
        /// keeps the dialog open.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            if (Seq.CheckExistsEditedInfo() && MsgBox.ShowTopMost(ResStr(10), ResStr(11), MsgBoxButtons.Yes | MsgBoxButtons.No) == MsgBoxButtons.No)
            {
                return;
            }
            Close();
        }

        /// <summary>
        /// When a machine is chosen, Update(true) refreshes the path list and machine text that
        /// depend on it.
        /// </summary>
        private void btnSelectMcInfo_Click(object sender, EventArgs e)
        {
            if (Seq.SelectMc(this).Not())
            {
                return;
            }
            editor.Update(true);
        }

        /// <summary>
        /// Wired to SelectionChangeCommitted of every combo box, not only the category. A new
        /// category re-filters the subcategory list in ConfigToCtl and clears a mismatched
        /// subcategory in Validate.
        /// </summary>
        private void cbxCategory_SelectionChangeCommitted(object sender, EventArgs e)
        {
            editor.Update(true);
        }

        /// <summary>
        /// Looks up localized text number no in the "ToolAddForm" resource group.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ToolAddForm", no);
        }

        /// <summary>
        /// Disposes the component container when disposing is true, then lets the base dialog
        /// release its own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// pnlMenu and pnlMain belong to the base dialog. Rows docked to the top are added to
        /// panel2 in reverse order, so lpnlMc, added last, sits at y = 0, and one-pixel panels act
        /// as separators. The "||...||" texts are placeholders that the constructor replaces with
        /// ResStr values outside design mode.
        /// </summary>
        private void InitializeComponent()
        {
            components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(ToolAddForm));
            btnCancel = new KmButton();
            panel1 = new Panel();
            btnAddTool = new KmButton();
            editor = new Editor(components);
            panel2 = new Panel();
            lpnlAngleHeadEnabled = new LinerPanel();
            bbxAngleHeadEnabled = new BoolBox();
            panel23 = new Panel();
            lpnlToolHeadType = new LinerPanel();
            cbxToolHeadType = new ComboBox();
            panel22 = new Panel();
            lpnlEdgeR = new LinerPanel();
            nbxEdgeR = new NumericBox();
            panel21 = new Panel();
            lpnlProcessType = new LinerPanel();
            cbxProcessType = new ComboBox();
            panel20 = new Panel();
            lpnlSubstrate = new LinerPanel();
            cbxSubstrate = new ComboBox();
            panel19 = new Panel();
            lpnlModelNo = new LinerPanel();
            tbxModelNo = new TextBox();
            panel18 = new Panel();
            lpnlToolChipMaker = new LinerPanel();
            cbxToolChipMaker = new ComboBox();
            panel17 = new Panel();
            lpnlToolLength = new LinerPanel();
            nbxToolLength = new NumericBox();
            panel16 = new Panel();
            lpnlDiameter = new LinerPanel();
            nbxDiameter = new NumericBox();
            panel15 = new Panel();
            lpnlCutterCount = new LinerPanel();
            nbxCutterCount = new NumericBox();
            panel14 = new Panel();
            lpnlSubcategory = new LinerPanel();
            cbxSubcategory = new ComboBox();
            panel13 = new Panel();
            lpnlCategory = new LinerPanel();
            cbxCategory = new ComboBox();
            panel10 = new Panel();
            lpnlToolName = new LinerPanel();
            tbxToolName = new TextBox();
            panel9 = new Panel();
            lpnlToolNo = new LinerPanel();
            nbxToolNo = new NumericBox();
            panel8 = new Panel();
            lpnlProcessName = new LinerPanel();
            tbxProcessName = new TextBox();
            panel5 = new Panel();
            lplPartsNo = new LinerPanel();
            tbxPartsNo = new TextBox();
            panel24 = new Panel();
            lpnlToolKeyKind = new LinerPanel();
            bbxToolKeyKind = new BoolBox();
            panel3 = new Panel();
            lpnlPath = new LinerPanel();
            cbxPath = new ComboBox();
            panel4 = new Panel();
            panel7 = new Panel();
            btnSelectMcInfo = new KmButton();
            lpnlMc = new LinerPanel();
            txtMcInfo = new TextBox();
            pnlMenu.SuspendLayout();
            pnlMain.SuspendLayout();
            panel2.SuspendLayout();
            lpnlAngleHeadEnabled.SuspendLayout();
            lpnlToolHeadType.SuspendLayout();
            lpnlEdgeR.SuspendLayout();
            lpnlProcessType.SuspendLayout();
            lpnlSubstrate.SuspendLayout();
            lpnlModelNo.SuspendLayout();
            lpnlToolChipMaker.SuspendLayout();
            lpnlToolLength.SuspendLayout();
            lpnlDiameter.SuspendLayout();
            lpnlCutterCount.SuspendLayout();
            lpnlSubcategory.SuspendLayout();
            lpnlCategory.SuspendLayout();
            lpnlToolName.SuspendLayout();
            lpnlToolNo.SuspendLayout();
            lpnlProcessName.SuspendLayout();
            lplPartsNo.SuspendLayout();
            lpnlToolKeyKind.SuspendLayout();
            lpnlPath.SuspendLayout();
            panel7.SuspendLayout();
            lpnlMc.SuspendLayout();
            SuspendLayout();
            pnlMenu.Controls.Add(btnAddTool);
            pnlMenu.Controls.Add(panel1);
            pnlMenu.Controls.Add(btnCancel);
            pnlMenu.Location = new Point(0, 671);
            pnlMenu.Size = new Size(494, 40);
            pnlMain.AutoScroll = true;
            pnlMain.AutoSize = true;
            pnlMain.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            pnlMain.Controls.Add(panel2);
            pnlMain.Dock = DockStyle.Top;
            pnlMain.Padding = new Padding(10, 10, 8, 10);
            pnlMain.Size = new Size(494, 663);
            btnCancel.BackgroundImage = (Image)resources.GetObject("btnCancel.BackgroundImage");
            btnCancel.BackgroundImageLayout = ImageLayout.Stretch;
            btnCancel.BackgroundSize = 0;
            btnCancel.DisabledImage = null;
            btnCancel.Dock = DockStyle.Right;
            btnCancel.EnabledImage = null;
            btnCancel.FillColor = Color.Transparent;
            btnCancel.FillColor2 = Color.Transparent;
            btnCancel.Location = new Point(392, 2);
            btnCancel.Name = "btnCancel";
            btnCancel.Size = new Size(100, 36);
            btnCancel.Style = ButtonStyle.Normal;
            btnCancel.TabIndex = 1;
            btnCancel.Text = "||キャンセル||";
            btnCancel.UseVisualStyleBackColor = true;
            btnCancel.Click += btnCancel_Click;
            panel1.Dock = DockStyle.Right;
            panel1.Location = new Point(386, 2);
            panel1.Name = "panel1";
            panel1.Size = new Size(6, 36);
            panel1.TabIndex = 2;
            btnAddTool.BackgroundImage = (Image)resources.GetObject("btnAddTool.BackgroundImage");
            btnAddTool.BackgroundImageLayout = ImageLayout.Stretch;
            btnAddTool.BackgroundSize = 0;
            btnAddTool.DisabledImage = null;
            btnAddTool.Dock = DockStyle.Right;
            btnAddTool.EnabledImage = null;
            btnAddTool.FillColor = Color.Transparent;
            btnAddTool.FillColor2 = Color.Transparent;
            btnAddTool.Location = new Point(286, 2);
            btnAddTool.Name = "btnAddTool";
            btnAddTool.Size = new Size(100, 36);
            btnAddTool.Style = ButtonStyle.Normal;
            btnAddTool.TabIndex = 3;
            btnAddTool.Text = "||追加||";
            btnAddTool.UseVisualStyleBackColor = true;
            btnAddTool.Click += btnAddTool_Click;
            editor.ConfigToCtl += editor_ConfigToCtl;
            editor.CtlToConfig += editor_CtlToConfig;
            editor.Validate += editor_Validate;
            panel2.AutoSize = true;
            panel2.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            panel2.Controls.Add(lpnlAngleHeadEnabled);
            panel2.Controls.Add(panel23);
            panel2.Controls.Add(lpnlToolHeadType);
            panel2.Controls.Add(panel22);
            panel2.Controls.Add(lpnlEdgeR);
            panel2.Controls.Add(panel21);
            panel2.Controls.Add(lpnlProcessType);
            panel2.Controls.Add(panel20);
            panel2.Controls.Add(lpnlSubstrate);
            panel2.Controls.Add(panel19);
            panel2.Controls.Add(lpnlModelNo);
            panel2.Controls.Add(panel18);
            panel2.Controls.Add(lpnlToolChipMaker);
            panel2.Controls.Add(panel17);
            panel2.Controls.Add(lpnlToolLength);
            panel2.Controls.Add(panel16);
            panel2.Controls.Add(lpnlDiameter);
            panel2.Controls.Add(panel15);
            panel2.Controls.Add(lpnlCutterCount);
            panel2.Controls.Add(panel14);
            panel2.Controls.Add(lpnlSubcategory);
            panel2.Controls.Add(panel13);
            panel2.Controls.Add(lpnlCategory);
            panel2.Controls.Add(panel10);
            panel2.Controls.Add(lpnlToolName);
            panel2.Controls.Add(panel9);
            panel2.Controls.Add(lpnlToolNo);
            panel2.Controls.Add(panel8);
            panel2.Controls.Add(lpnlProcessName);
            panel2.Controls.Add(panel5);
            panel2.Controls.Add(lplPartsNo);
            panel2.Controls.Add(panel24);
            panel2.Controls.Add(lpnlToolKeyKind);
            panel2.Controls.Add(panel3);
            panel2.Controls.Add(lpnlPath);
            panel2.Controls.Add(panel4);
            panel2.Controls.Add(panel7);
            panel2.Controls.Add(lpnlMc);
            panel2.Dock = DockStyle.Top;
            panel2.Location = new Point(10, 10);
            panel2.Name = "panel2";
            panel2.Size = new Size(476, 643);
            panel2.TabIndex = 0;
            lpnlAngleHeadEnabled.Controls.Add(bbxAngleHeadEnabled);
            lpnlAngleHeadEnabled.Dock = DockStyle.Top;
            lpnlAngleHeadEnabled.Header.FontSize = 0f;
            lpnlAngleHeadEnabled.Header.ForeColor = SystemColors.ControlText;
            lpnlAngleHeadEnabled.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlAngleHeadEnabled.Header.Text = "||アングルヘッド有無||";
            lpnlAngleHeadEnabled.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlAngleHeadEnabled.Header.Visible = true;
            lpnlAngleHeadEnabled.Header.Width = 150;
            lpnlAngleHeadEnabled.Location = new Point(0, 612);
            lpnlAngleHeadEnabled.Name = "lpnlAngleHeadEnabled";
            lpnlAngleHeadEnabled.Size = new Size(476, 31);
            lpnlAngleHeadEnabled.TabIndex = 38;
            lpnlAngleHeadEnabled.UnderlineColor = SystemColors.ControlDark;
            lpnlAngleHeadEnabled.UnderlineVisible = false;
            bbxAngleHeadEnabled.FalseText = "||無し||";
            lpnlAngleHeadEnabled.SetHorizontalDock(bbxAngleHeadEnabled, LinerPanelHorizontalDock.Fill);
            bbxAngleHeadEnabled.IsVertical = false;
            bbxAngleHeadEnabled.Location = new Point(150, 0);
            bbxAngleHeadEnabled.Name = "bbxAngleHeadEnabled";
            bbxAngleHeadEnabled.ReversArrange = false;
            bbxAngleHeadEnabled.Size = new Size(326, 31);
            bbxAngleHeadEnabled.Style = BoolBoxStyle.Normal;
            bbxAngleHeadEnabled.TabIndex = 6;
            bbxAngleHeadEnabled.TrueText = "||有り||";
            bbxAngleHeadEnabled.Value = true;
            lpnlAngleHeadEnabled.SetVerticalDock(bbxAngleHeadEnabled, LinerPanelVerticalDock.Fill);
            bbxAngleHeadEnabled.ValueChanged += OnValidatedInputControl;
            bbxAngleHeadEnabled.Validated += OnValidatedInputControl;
            panel23.Dock = DockStyle.Top;
            panel23.Location = new Point(0, 611);
            panel23.Name = "panel23";
            panel23.Size = new Size(476, 1);
            panel23.TabIndex = 37;
            lpnlToolHeadType.Controls.Add(cbxToolHeadType);
            lpnlToolHeadType.Dock = DockStyle.Top;
            lpnlToolHeadType.Header.FontSize = 10f;
            lpnlToolHeadType.Header.ForeColor = SystemColors.ControlText;
            lpnlToolHeadType.Header.Padding = new Padding(0, 0, 4, 0);
            lpnlToolHeadType.Header.Text = "||ソリッド/チップ交換式/先端交換式||";
            lpnlToolHeadType.Header.TextAlign = ContentAlignment.MiddleCenter;
            lpnlToolHeadType.Header.Visible = true;
            lpnlToolHeadType.Header.Width = 150;
            lpnlToolHeadType.Location = new Point(0, 576);
            lpnlToolHeadType.Name = "lpnlToolHeadType";
            lpnlToolHeadType.Size = new Size(476, 35);
            lpnlToolHeadType.TabIndex = 36;
            lpnlToolHeadType.UnderlineColor = SystemColors.ControlDark;
            lpnlToolHeadType.UnderlineVisible = false;
            cbxToolHeadType.DropDownStyle = ComboBoxStyle.DropDownList;
            cbxToolHeadType.FormattingEnabled = true;
            lpnlToolHeadType.SetHorizontalDock(cbxToolHeadType, LinerPanelHorizontalDock.Fill);
            cbxToolHeadType.Location = new Point(150, 5);
            cbxToolHeadType.Name = "cbxToolHeadType";
            cbxToolHeadType.Size = new Size(326, 24);
            cbxToolHeadType.TabIndex = 1;
            lpnlToolHeadType.SetVerticalDock(cbxToolHeadType, LinerPanelVerticalDock.Center);
            cbxToolHeadType.SelectionChangeCommitted += cbxCategory_SelectionChangeCommitted;
            cbxToolHeadType.Validated += OnValidatedInputControl;
            panel22.Dock = DockStyle.Top;
            panel22.Location = new Point(0, 575);
            panel22.Name = "panel22";
            panel22.Size = new Size(476, 1);
            panel22.TabIndex = 35;
            lpnlEdgeR.Controls.Add(nbxEdgeR);
            lpnlEdgeR.Dock = DockStyle.Top;
            lpnlEdgeR.Header.FontSize = 0f;
            lpnlEdgeR.Header.ForeColor = SystemColors.ControlText;
            lpnlEdgeR.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlEdgeR.Header.Text = "||刃先ノーズR||";
            lpnlEdgeR.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlEdgeR.Header.Visible = true;
            lpnlEdgeR.Header.Width = 150;
            lpnlEdgeR.Location = new Point(0, 544);
            lpnlEdgeR.Name = "lpnlEdgeR";
            lpnlEdgeR.Size = new Size(476, 31);
            lpnlEdgeR.TabIndex = 34;
            lpnlEdgeR.UnderlineColor = SystemColors.ControlDark;
            lpnlEdgeR.UnderlineVisible = false;
            nbxEdgeR.CanInputText = false;
            lpnlEdgeR.SetHorizontalDock(nbxEdgeR, LinerPanelHorizontalDock.Fill);
            nbxEdgeR.Location = new Point(150, 4);
            nbxEdgeR.Name = "nbxEdgeR";
            nbxEdgeR.RangeLabel = null;
            nbxEdgeR.Size = new Size(326, 23);
            nbxEdgeR.TabIndex = 6;
            nbxEdgeR.Text = "0";
            nbxEdgeR.Value = 0m;
            lpnlEdgeR.SetVerticalDock(nbxEdgeR, LinerPanelVerticalDock.Center);
            nbxEdgeR.Validated += OnValidatedInputControl;
            panel21.Dock = DockStyle.Top;
            panel21.Location = new Point(0, 543);
            panel21.Name = "panel21";
            panel21.Size = new Size(476, 1);
            panel21.TabIndex = 33;
            lpnlProcessType.Controls.Add(cbxProcessType);
            lpnlProcessType.Dock = DockStyle.Top;
            lpnlProcessType.Header.FontSize = 10f;
            lpnlProcessType.Header.ForeColor = SystemColors.ControlText;
            lpnlProcessType.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlProcessType.Header.Text = "||仕上/中仕上/荒||";
            lpnlProcessType.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlProcessType.Header.Visible = true;
            lpnlProcessType.Header.Width = 150;
            lpnlProcessType.Location = new Point(0, 508);
            lpnlProcessType.Name = "lpnlProcessType";
            lpnlProcessType.Size = new Size(476, 35);
            lpnlProcessType.TabIndex = 32;
            lpnlProcessType.UnderlineColor = SystemColors.ControlDark;
            lpnlProcessType.UnderlineVisible = false;
            cbxProcessType.DropDownStyle = ComboBoxStyle.DropDownList;
            cbxProcessType.FormattingEnabled = true;
            lpnlProcessType.SetHorizontalDock(cbxProcessType, LinerPanelHorizontalDock.Fill);
            cbxProcessType.Location = new Point(150, 5);
            cbxProcessType.Name = "cbxProcessType";
            cbxProcessType.Size = new Size(326, 24);
            cbxProcessType.TabIndex = 1;
            lpnlProcessType.SetVerticalDock(cbxProcessType, LinerPanelVerticalDock.Center);
            cbxProcessType.SelectionChangeCommitted += cbxCategory_SelectionChangeCommitted;
            cbxProcessType.Validated += OnValidatedInputControl;
            panel20.Dock = DockStyle.Top;
            panel20.Location = new Point(0, 507);
            panel20.Name = "panel20";
            panel20.Size = new Size(476, 1);
            panel20.TabIndex = 31;
            lpnlSubstrate.Controls.Add(cbxSubstrate);
            lpnlSubstrate.Dock = DockStyle.Top;
            lpnlSubstrate.Header.FontSize = 0f;
            lpnlSubstrate.Header.ForeColor = SystemColors.ControlText;
            lpnlSubstrate.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlSubstrate.Header.Text = "||工具材質||";
            lpnlSubstrate.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlSubstrate.Header.Visible = true;
            lpnlSubstrate.Header.Width = 150;
            lpnlSubstrate.Location = new Point(0, 476);
            lpnlSubstrate.Name = "lpnlSubstrate";
            lpnlSubstrate.Size = new Size(476, 31);
            lpnlSubstrate.TabIndex = 30;
            lpnlSubstrate.UnderlineColor = SystemColors.ControlDark;
            lpnlSubstrate.UnderlineVisible = false;
            cbxSubstrate.DropDownStyle = ComboBoxStyle.DropDownList;
            cbxSubstrate.FormattingEnabled = true;
            lpnlSubstrate.SetHorizontalDock(cbxSubstrate, LinerPanelHorizontalDock.Fill);
            cbxSubstrate.Location = new Point(150, 3);
            cbxSubstrate.Name = "cbxSubstrate";
            cbxSubstrate.Size = new Size(326, 24);
            cbxSubstrate.TabIndex = 1;
            lpnlSubstrate.SetVerticalDock(cbxSubstrate, LinerPanelVerticalDock.Center);
            cbxSubstrate.SelectionChangeCommitted += cbxCategory_SelectionChangeCommitted;
            cbxSubstrate.Validated += OnValidatedInputControl;
            panel19.Dock = DockStyle.Top;
            panel19.Location = new Point(0, 475);
            panel19.Name = "panel19";
            panel19.Size = new Size(476, 1);
            panel19.TabIndex = 29;
            lpnlModelNo.Controls.Add(tbxModelNo);
            lpnlModelNo.Dock = DockStyle.Top;
            lpnlModelNo.Header.FontSize = 0f;
            lpnlModelNo.Header.ForeColor = SystemColors.ControlText;
            lpnlModelNo.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlModelNo.Header.Text = "||工具型番||";
            lpnlModelNo.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlModelNo.Header.Visible = true;
            lpnlModelNo.Header.Width = 150;
            lpnlModelNo.Location = new Point(0, 444);
            lpnlModelNo.Name = "lpnlModelNo";
            lpnlModelNo.Size = new Size(476, 31);
            lpnlModelNo.TabIndex = 28;
            lpnlModelNo.UnderlineColor = SystemColors.ControlDark;
            lpnlModelNo.UnderlineVisible = false;
            lpnlModelNo.SetHorizontalDock(tbxModelNo, LinerPanelHorizontalDock.Fill);
            tbxModelNo.Location = new Point(150, 4);
            tbxModelNo.Name = "tbxModelNo";
            tbxModelNo.Size = new Size(326, 23);
            tbxModelNo.TabIndex = 4;
            lpnlModelNo.SetVerticalDock(tbxModelNo, LinerPanelVerticalDock.Center);
            tbxModelNo.Validated += tbxModelNo_Validated;
            panel18.Dock = DockStyle.Top;
            panel18.Location = new Point(0, 443);
            panel18.Name = "panel18";
            panel18.Size = new Size(476, 1);
            panel18.TabIndex = 27;
            lpnlToolChipMaker.Controls.Add(cbxToolChipMaker);
            lpnlToolChipMaker.Dock = DockStyle.Top;
            lpnlToolChipMaker.Header.FontSize = 0f;
            lpnlToolChipMaker.Header.ForeColor = SystemColors.ControlText;
            lpnlToolChipMaker.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlToolChipMaker.Header.Text = "||工具メーカ名||";
            lpnlToolChipMaker.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlToolChipMaker.Header.Visible = true;
            lpnlToolChipMaker.Header.Width = 150;
            lpnlToolChipMaker.Location = new Point(0, 412);
            lpnlToolChipMaker.Name = "lpnlToolChipMaker";
            lpnlToolChipMaker.Size = new Size(476, 31);
            lpnlToolChipMaker.TabIndex = 26;
            lpnlToolChipMaker.UnderlineColor = SystemColors.ControlDark;
            lpnlToolChipMaker.UnderlineVisible = false;
            cbxToolChipMaker.DropDownStyle = ComboBoxStyle.DropDownList;
            cbxToolChipMaker.FormattingEnabled = true;
            lpnlToolChipMaker.SetHorizontalDock(cbxToolChipMaker, LinerPanelHorizontalDock.Fill);
            cbxToolChipMaker.Location = new Point(150, 3);
            cbxToolChipMaker.Name = "cbxToolChipMaker";
            cbxToolChipMaker.Size = new Size(326, 24);
            cbxToolChipMaker.TabIndex = 1;
            lpnlToolChipMaker.SetVerticalDock(cbxToolChipMaker, LinerPanelVerticalDock.Center);
            cbxToolChipMaker.SelectionChangeCommitted += cbxCategory_SelectionChangeCommitted;
            cbxToolChipMaker.Validated += OnValidatedInputControl;
            panel17.Dock = DockStyle.Top;
            panel17.Location = new Point(0, 411);
            panel17.Name = "panel17";
            panel17.Size = new Size(476, 1);
            panel17.TabIndex = 25;
            lpnlToolLength.Controls.Add(nbxToolLength);
            lpnlToolLength.Dock = DockStyle.Top;
            lpnlToolLength.Header.FontSize = 0f;
            lpnlToolLength.Header.ForeColor = SystemColors.ControlText;
            lpnlToolLength.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlToolLength.Header.Text = "||工具長||";
            lpnlToolLength.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlToolLength.Header.Visible = true;
            lpnlToolLength.Header.Width = 150;
            lpnlToolLength.Location = new Point(0, 380);
            lpnlToolLength.Name = "lpnlToolLength";
            lpnlToolLength.Size = new Size(476, 31);
            lpnlToolLength.TabIndex = 24;
            lpnlToolLength.UnderlineColor = SystemColors.ControlDark;
            lpnlToolLength.UnderlineVisible = false;
            nbxToolLength.CanInputText = false;
            lpnlToolLength.SetHorizontalDock(nbxToolLength, LinerPanelHorizontalDock.Fill);
            nbxToolLength.Location = new Point(150, 4);
            nbxToolLength.Name = "nbxToolLength";
            nbxToolLength.RangeLabel = null;
            nbxToolLength.Size = new Size(326, 23);
            nbxToolLength.TabIndex = 6;
            nbxToolLength.Text = "0";
            nbxToolLength.Value = 0m;
            lpnlToolLength.SetVerticalDock(nbxToolLength, LinerPanelVerticalDock.Center);
            nbxToolLength.Validated += OnValidatedInputControl;
            panel16.Dock = DockStyle.Top;
            panel16.Location = new Point(0, 379);
            panel16.Name = "panel16";
            panel16.Size = new Size(476, 1);
            panel16.TabIndex = 23;
            lpnlDiameter.Controls.Add(nbxDiameter);
            lpnlDiameter.Dock = DockStyle.Top;
            lpnlDiameter.Header.FontSize = 0f;
            lpnlDiameter.Header.ForeColor = SystemColors.ControlText;
            lpnlDiameter.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlDiameter.Header.Text = "||工具径||";
            lpnlDiameter.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlDiameter.Header.Visible = true;
            lpnlDiameter.Header.Width = 150;
            lpnlDiameter.Location = new Point(0, 348);
            lpnlDiameter.Name = "lpnlDiameter";
            lpnlDiameter.Size = new Size(476, 31);
            lpnlDiameter.TabIndex = 22;
            lpnlDiameter.UnderlineColor = SystemColors.ControlDark;
            lpnlDiameter.UnderlineVisible = false;
            nbxDiameter.CanInputText = false;
            lpnlDiameter.SetHorizontalDock(nbxDiameter, LinerPanelHorizontalDock.Fill);
            nbxDiameter.Location = new Point(150, 4);
            nbxDiameter.Name = "nbxDiameter";
            nbxDiameter.RangeLabel = null;
            nbxDiameter.Size = new Size(326, 23);
            nbxDiameter.TabIndex = 6;
            nbxDiameter.Text = "0";
            nbxDiameter.Value = 0m;
            lpnlDiameter.SetVerticalDock(nbxDiameter, LinerPanelVerticalDock.Center);
            nbxDiameter.Validated += OnValidatedInputControl;
            panel15.Dock = DockStyle.Top;
            panel15.Location = new Point(0, 347);
            panel15.Name = "panel15";
            panel15.Size = new Size(476, 1);
            panel15.TabIndex = 21;
            lpnlCutterCount.Controls.Add(nbxCutterCount);
            lpnlCutterCount.Dock = DockStyle.Top;
            lpnlCutterCount.Header.FontSize = 0f;
            lpnlCutterCount.Header.ForeColor = SystemColors.ControlText;
            lpnlCutterCount.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlCutterCount.Header.Text = "||刃数||";
            lpnlCutterCount.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlCutterCount.Header.Visible = true;
            lpnlCutterCount.Header.Width = 150;
            lpnlCutterCount.Location = new Point(0, 316);
            lpnlCutterCount.Name = "lpnlCutterCount";
            lpnlCutterCount.Size = new Size(476, 31);
            lpnlCutterCount.TabIndex = 20;
            lpnlCutterCount.UnderlineColor = SystemColors.ControlDark;
            lpnlCutterCount.UnderlineVisible = false;
            nbxCutterCount.CanInputText = false;
            lpnlCutterCount.SetHorizontalDock(nbxCutterCount, LinerPanelHorizontalDock.Fill);
            nbxCutterCount.Location = new Point(150, 4);
            nbxCutterCount.Name = "nbxCutterCount";
            nbxCutterCount.RangeLabel = null;
            nbxCutterCount.Size = new Size(326, 23);
            nbxCutterCount.TabIndex = 6;
            nbxCutterCount.Text = "0";
            nbxCutterCount.Value = 0m;
            lpnlCutterCount.SetVerticalDock(nbxCutterCount, LinerPanelVerticalDock.Center);
            nbxCutterCount.Validated += OnValidatedInputControl;
            panel14.Dock = DockStyle.Top;
            panel14.Location = new Point(0, 315);
            panel14.Name = "panel14";
            panel14.Size = new Size(476, 1);
            panel14.TabIndex = 19;
            lpnlSubcategory.Controls.Add(cbxSubcategory);
            lpnlSubcategory.Dock = DockStyle.Top;
            lpnlSubcategory.Header.FontSize = 0f;
            lpnlSubcategory.Header.ForeColor = SystemColors.ControlText;
            lpnlSubcategory.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlSubcategory.Header.Text = "||工具カテゴリ小分類||";
            lpnlSubcategory.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlSubcategory.Header.Visible = true;
            lpnlSubcategory.Header.Width = 150;
            lpnlSubcategory.Location = new Point(0, 284);
            lpnlSubcategory.Name = "lpnlSubcategory";
            lpnlSubcategory.Size = new Size(476, 31);
            lpnlSubcategory.TabIndex = 18;
            lpnlSubcategory.UnderlineColor = SystemColors.ControlDark;
            lpnlSubcategory.UnderlineVisible = false;
            cbxSubcategory.DropDownStyle = ComboBoxStyle.DropDownList;
            cbxSubcategory.FormattingEnabled = true;
            lpnlSubcategory.SetHorizontalDock(cbxSubcategory, LinerPanelHorizontalDock.Fill);
            cbxSubcategory.Location = new Point(150, 3);
            cbxSubcategory.Name = "cbxSubcategory";
            cbxSubcategory.Size = new Size(326, 24);
            cbxSubcategory.TabIndex = 1;
            lpnlSubcategory.SetVerticalDock(cbxSubcategory, LinerPanelVerticalDock.Center);
            cbxSubcategory.SelectionChangeCommitted += cbxCategory_SelectionChangeCommitted;
            cbxSubcategory.Validated += OnValidatedInputControl;
            panel13.Dock = DockStyle.Top;
            panel13.Location = new Point(0, 283);
            panel13.Name = "panel13";
            panel13.Size = new Size(476, 1);
            panel13.TabIndex = 17;
            lpnlCategory.Controls.Add(cbxCategory);
            lpnlCategory.Dock = DockStyle.Top;
            lpnlCategory.Header.FontSize = 0f;
            lpnlCategory.Header.ForeColor = SystemColors.ControlText;
            lpnlCategory.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlCategory.Header.Text = "||工具カテゴリ大分類||";
            lpnlCategory.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlCategory.Header.Visible = true;
            lpnlCategory.Header.Width = 150;
            lpnlCategory.Location = new Point(0, 252);
            lpnlCategory.Name = "lpnlCategory";
            lpnlCategory.Size = new Size(476, 31);
            lpnlCategory.TabIndex = 16;
            lpnlCategory.UnderlineColor = SystemColors.ControlDark;
            lpnlCategory.UnderlineVisible = false;
            cbxCategory.DropDownStyle = ComboBoxStyle.DropDownList;
            cbxCategory.FormattingEnabled = true;
            lpnlCategory.SetHorizontalDock(cbxCategory, LinerPanelHorizontalDock.Fill);
            cbxCategory.Location = new Point(150, 3);
            cbxCategory.Name = "cbxCategory";
            cbxCategory.Size = new Size(326, 24);
            cbxCategory.TabIndex = 1;
            lpnlCategory.SetVerticalDock(cbxCategory, LinerPanelVerticalDock.Center);
            cbxCategory.SelectionChangeCommitted += cbxCategory_SelectionChangeCommitted;
            cbxCategory.Validated += OnValidatedInputControl;
            panel10.Dock = DockStyle.Top;
            panel10.Location = new Point(0, 251);
            panel10.Name = "panel10";
            panel10.Size = new Size(476, 1);
            panel10.TabIndex = 15;
            lpnlToolName.Controls.Add(tbxToolName);
            lpnlToolName.Dock = DockStyle.Top;
            lpnlToolName.Header.FontSize = 0f;
            lpnlToolName.Header.ForeColor = SystemColors.ControlText;
            lpnlToolName.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlToolName.Header.Text = "||工具名称||";
            lpnlToolName.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlToolName.Header.Visible = true;
            lpnlToolName.Header.Width = 150;
            lpnlToolName.Location = new Point(0, 220);
            lpnlToolName.Name = "lpnlToolName";
            lpnlToolName.Size = new Size(476, 31);
            lpnlToolName.TabIndex = 14;
            lpnlToolName.UnderlineColor = SystemColors.ControlDark;
            lpnlToolName.UnderlineVisible = false;
            lpnlToolName.SetHorizontalDock(tbxToolName, LinerPanelHorizontalDock.Fill);
            tbxToolName.Location = new Point(150, 4);
            tbxToolName.Name = "tbxToolName";
            tbxToolName.Size = new Size(326, 23);
            tbxToolName.TabIndex = 4;
            lpnlToolName.SetVerticalDock(tbxToolName, LinerPanelVerticalDock.Center);
            tbxToolName.Validated += OnValidatedInputControl;
            panel9.Dock = DockStyle.Top;
            panel9.Location = new Point(0, 219);
            panel9.Name = "panel9";
            panel9.Size = new Size(476, 1);
            panel9.TabIndex = 13;
            lpnlToolNo.Controls.Add(nbxToolNo);
            lpnlToolNo.Dock = DockStyle.Top;
            lpnlToolNo.Header.FontSize = 0f;
            lpnlToolNo.Header.ForeColor = SystemColors.ControlText;
            lpnlToolNo.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlToolNo.Header.Text = "||工具番号||";
            lpnlToolNo.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlToolNo.Header.Visible = true;
            lpnlToolNo.Header.Width = 150;
            lpnlToolNo.Location = new Point(0, 188);
            lpnlToolNo.Name = "lpnlToolNo";
            lpnlToolNo.Size = new Size(476, 31);
            lpnlToolNo.TabIndex = 12;
            lpnlToolNo.UnderlineColor = SystemColors.ControlDark;
            lpnlToolNo.UnderlineVisible = false;
            nbxToolNo.CanInputText = false;
            lpnlToolNo.SetHorizontalDock(nbxToolNo, LinerPanelHorizontalDock.Fill);
            nbxToolNo.Location = new Point(150, 4);
            nbxToolNo.Name = "nbxToolNo";
            nbxToolNo.RangeLabel = null;
            nbxToolNo.Size = new Size(326, 23);
            nbxToolNo.TabIndex = 6;
            nbxToolNo.Text = "0";
            nbxToolNo.Value = 0m;
            lpnlToolNo.SetVerticalDock(nbxToolNo, LinerPanelVerticalDock.Center);
            nbxToolNo.Validated += OnValidatedInputControl;
            panel8.Dock = DockStyle.Top;
            panel8.Location = new Point(0, 187);
            panel8.Name = "panel8";
            panel8.Size = new Size(476, 1);
            panel8.TabIndex = 11;
            lpnlProcessName.Controls.Add(tbxProcessName);
            lpnlProcessName.Dock = DockStyle.Top;
            lpnlProcessName.Header.FontSize = 0f;
            lpnlProcessName.Header.ForeColor = SystemColors.ControlText;
            lpnlProcessName.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlProcessName.Header.Text = "||工程名||";
            lpnlProcessName.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlProcessName.Header.Visible = true;
            lpnlProcessName.Header.Width = 150;
            lpnlProcessName.Location = new Point(0, 156);
            lpnlProcessName.Name = "lpnlProcessName";
            lpnlProcessName.Size = new Size(476, 31);
            lpnlProcessName.TabIndex = 10;
            lpnlProcessName.UnderlineColor = SystemColors.ControlDark;
            lpnlProcessName.UnderlineVisible = false;
            lpnlProcessName.SetHorizontalDock(tbxProcessName, LinerPanelHorizontalDock.Fill);
            tbxProcessName.Location = new Point(150, 4);
            tbxProcessName.Name = "tbxProcessName";
            tbxProcessName.Size = new Size(326, 23);
            tbxProcessName.TabIndex = 5;
            lpnlProcessName.SetVerticalDock(tbxProcessName, LinerPanelVerticalDock.Center);
            tbxProcessName.Validated += OnValidatedInputControl;
            panel5.Dock = DockStyle.Top;
            panel5.Location = new Point(0, 155);
            panel5.Name = "panel5";
            panel5.Size = new Size(476, 1);
            panel5.TabIndex = 5;
            lplPartsNo.Controls.Add(tbxPartsNo);
            lplPartsNo.Dock = DockStyle.Top;
            lplPartsNo.Header.FontSize = 0f;
            lplPartsNo.Header.ForeColor = SystemColors.ControlText;
            lplPartsNo.Header.Padding = new Padding(2, 0, 4, 0);
            lplPartsNo.Header.Text = "||品番||";
            lplPartsNo.Header.TextAlign = ContentAlignment.MiddleLeft;
            lplPartsNo.Header.Visible = true;
            lplPartsNo.Header.Width = 150;
            lplPartsNo.Location = new Point(0, 124);
            lplPartsNo.Name = "lplPartsNo";
            lplPartsNo.Size = new Size(476, 31);
            lplPartsNo.TabIndex = 4;
            lplPartsNo.UnderlineColor = SystemColors.ControlDark;
            lplPartsNo.UnderlineVisible = false;
            lplPartsNo.SetHorizontalDock(tbxPartsNo, LinerPanelHorizontalDock.Fill);
            tbxPartsNo.Location = new Point(150, 4);
            tbxPartsNo.Name = "tbxPartsNo";
            tbxPartsNo.Size = new Size(326, 23);
            tbxPartsNo.TabIndex = 5;
            lplPartsNo.SetVerticalDock(tbxPartsNo, LinerPanelVerticalDock.Center);
            tbxPartsNo.Validated += OnValidatedInputControl;
            panel24.Dock = DockStyle.Top;
            panel24.Location = new Point(0, 123);
            panel24.Name = "panel24";
            panel24.Size = new Size(476, 1);
            panel24.TabIndex = 41;
            lpnlToolKeyKind.Controls.Add(bbxToolKeyKind);
            lpnlToolKeyKind.Dock = DockStyle.Top;
            lpnlToolKeyKind.Header.FontSize = 0f;
            lpnlToolKeyKind.Header.ForeColor = SystemColors.ControlText;
            lpnlToolKeyKind.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlToolKeyKind.Header.Text = "||工具||";
            lpnlToolKeyKind.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlToolKeyKind.Header.Visible = true;
            lpnlToolKeyKind.Header.Width = 150;
            lpnlToolKeyKind.Location = new Point(0, 92);
            lpnlToolKeyKind.Name = "lpnlToolKeyKind";
            lpnlToolKeyKind.Size = new Size(476, 31);
            lpnlToolKeyKind.TabIndex = 43;
            lpnlToolKeyKind.UnderlineColor = SystemColors.ControlDark;
            lpnlToolKeyKind.UnderlineVisible = false;
            bbxToolKeyKind.FalseText = "||任意工程||";
            lpnlToolKeyKind.SetHorizontalDock(bbxToolKeyKind, LinerPanelHorizontalDock.Fill);
            bbxToolKeyKind.IsVertical = false;
            bbxToolKeyKind.Location = new Point(150, 0);
            bbxToolKeyKind.Name = "bbxToolKeyKind";
            bbxToolKeyKind.ReversArrange = false;
            bbxToolKeyKind.Size = new Size(326, 31);
            bbxToolKeyKind.Style = BoolBoxStyle.Normal;
            bbxToolKeyKind.TabIndex = 5;
            bbxToolKeyKind.TrueText = "||共通||";
            bbxToolKeyKind.Value = true;
            lpnlToolKeyKind.SetVerticalDock(bbxToolKeyKind, LinerPanelVerticalDock.Fill);
            bbxToolKeyKind.ValueChanged += OnValidatedInputControl;
            bbxToolKeyKind.Validated += OnValidatedInputControl;
            panel3.Dock = DockStyle.Top;
            panel3.Location = new Point(0, 91);
            panel3.Name = "panel3";
            panel3.Size = new Size(476, 1);
            panel3.TabIndex = 3;
            lpnlPath.Controls.Add(cbxPath);
            lpnlPath.Dock = DockStyle.Top;
            lpnlPath.Header.FontSize = 0f;
            lpnlPath.Header.ForeColor = SystemColors.ControlText;
            lpnlPath.Header.Padding = new Padding(2, 0, 4, 0);
            lpnlPath.Header.Text = "||対象系統||";
            lpnlPath.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlPath.Header.Visible = true;
            lpnlPath.Header.Width = 150;
            lpnlPath.Location = new Point(0, 60);
            lpnlPath.Name = "lpnlPath";
            lpnlPath.Size = new Size(476, 31);
            lpnlPath.TabIndex = 2;
            lpnlPath.UnderlineColor = SystemColors.ControlDark;
            lpnlPath.UnderlineVisible = false;
            cbxPath.DropDownStyle = ComboBoxStyle.DropDownList;
            cbxPath.FormattingEnabled = true;
            lpnlPath.SetHorizontalDock(cbxPath, LinerPanelHorizontalDock.Fill);
            cbxPath.Location = new Point(150, 3);
            cbxPath.Name = "cbxPath";
            cbxPath.Size = new Size(326, 24);
            cbxPath.TabIndex = 1;
            lpnlPath.SetVerticalDock(cbxPath, LinerPanelVerticalDock.Center);
            cbxPath.SelectionChangeCommitted += cbxCategory_SelectionChangeCommitted;
            cbxPath.Validated += OnValidatedInputControl;
            panel4.Dock = DockStyle.Top;
            panel4.Location = new Point(0, 59);
            panel4.Name = "panel4";
            panel4.Size = new Size(476, 1);
            panel4.TabIndex = 1;
            panel7.Controls.Add(btnSelectMcInfo);
            panel7.Dock = DockStyle.Top;
            panel7.Location = new Point(0, 31);
            panel7.Name = "panel7";
            panel7.Size = new Size(476, 28);
            panel7.TabIndex = 44;
            btnSelectMcInfo.BackgroundImage = (Image)resources.GetObject("btnSelectMcInfo.BackgroundImage");
            btnSelectMcInfo.BackgroundImageLayout = ImageLayout.Stretch;
            btnSelectMcInfo.BackgroundSize = 0;
            btnSelectMcInfo.DisabledImage = null;
            btnSelectMcInfo.Dock = DockStyle.Left;
            btnSelectMcInfo.EnabledImage = null;
            btnSelectMcInfo.FillColor = Color.Transparent;
            btnSelectMcInfo.FillColor2 = Color.Transparent;
            btnSelectMcInfo.Location = new Point(0, 0);
            btnSelectMcInfo.Name = "btnSelectMcInfo";
            btnSelectMcInfo.Size = new Size(150, 28);
            btnSelectMcInfo.Style = ButtonStyle.Normal;
            btnSelectMcInfo.TabIndex = 3;
            btnSelectMcInfo.Text = "||選択||";
            btnSelectMcInfo.UseVisualStyleBackColor = true;
            btnSelectMcInfo.Click += btnSelectMcInfo_Click;
            lpnlMc.Controls.Add(txtMcInfo);
            lpnlMc.Dock = DockStyle.Top;
            lpnlMc.Header.FontSize = 0f;
            lpnlMc.Header.ForeColor = SystemColors.ControlText;
            lpnlMc.Header.Padding = new Padding(0, 0, 4, 0);
            lpnlMc.Header.Text = "||対象設備||";
            lpnlMc.Header.TextAlign = ContentAlignment.MiddleLeft;
            lpnlMc.Header.Visible = true;
            lpnlMc.Header.Width = 150;
            lpnlMc.Location = new Point(0, 0);
            lpnlMc.Name = "lpnlMc";
            lpnlMc.Size = new Size(476, 31);
            lpnlMc.TabIndex = 0;
            lpnlMc.UnderlineColor = SystemColors.ControlDark;
            lpnlMc.UnderlineVisible = false;
            txtMcInfo.BorderStyle = BorderStyle.None;
            lpnlMc.SetHorizontalDock(txtMcInfo, LinerPanelHorizontalDock.Fill);
            txtMcInfo.Location = new Point(150, 7);
            txtMcInfo.Name = "txtMcInfo";
            txtMcInfo.ReadOnly = true;
            txtMcInfo.Size = new Size(326, 16);
            txtMcInfo.TabIndex = 3;
            lpnlMc.SetVerticalDock(txtMcInfo, LinerPanelVerticalDock.Center);
            AutoScaleMode = AutoScaleMode.None;
            AutoScroll = true;
            AutoSize = true;
            AutoSizeMode = AutoSizeMode.GrowAndShrink;
            ClientSize = new Size(494, 711);
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MinimumSize = new Size(500, 0);
            Name = "ToolAddForm";
            Text = "||工具追加||";
            Load += ToolAddForm_Load;
            pnlMenu.ResumeLayout(false);
            pnlMain.ResumeLayout(false);
            pnlMain.PerformLayout();
            panel2.ResumeLayout(false);
            lpnlAngleHeadEnabled.ResumeLayout(false);
            lpnlAngleHeadEnabled.PerformLayout();
            lpnlToolHeadType.ResumeLayout(false);
            lpnlToolHeadType.PerformLayout();
            lpnlEdgeR.ResumeLayout(false);
            lpnlEdgeR.PerformLayout();
            lpnlProcessType.ResumeLayout(false);
            lpnlProcessType.PerformLayout();
            lpnlSubstrate.ResumeLayout(false);
            lpnlSubstrate.PerformLayout();
            lpnlModelNo.ResumeLayout(false);
            lpnlModelNo.PerformLayout();
            lpnlToolChipMaker.ResumeLayout(false);
            lpnlToolChipMaker.PerformLayout();
            lpnlToolLength.ResumeLayout(false);
            lpnlToolLength.PerformLayout();
            lpnlDiameter.ResumeLayout(false);
            lpnlDiameter.PerformLayout();
            lpnlCutterCount.ResumeLayout(false);
            lpnlCutterCount.PerformLayout();
            lpnlSubcategory.ResumeLayout(false);
            lpnlSubcategory.PerformLayout();
            lpnlCategory.ResumeLayout(false);
            lpnlCategory.PerformLayout();
            lpnlToolName.ResumeLayout(false);
            lpnlToolName.PerformLayout();
            lpnlToolNo.ResumeLayout(false);
            lpnlToolNo.PerformLayout();
            lpnlProcessName.ResumeLayout(false);
            lpnlProcessName.PerformLayout();
            lplPartsNo.ResumeLayout(false);
            lplPartsNo.PerformLayout();
            lpnlToolKeyKind.ResumeLayout(false);
            lpnlToolKeyKind.PerformLayout();
            lpnlPath.ResumeLayout(false);
            lpnlPath.PerformLayout();
            panel7.ResumeLayout(false);
            lpnlMc.ResumeLayout(false);
            lpnlMc.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
