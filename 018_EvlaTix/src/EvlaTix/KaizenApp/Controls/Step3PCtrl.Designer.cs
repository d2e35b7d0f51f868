using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
namespace EvlaTix.KaizenApp.Controls
{
    internal partial class Step3PCtrl
    {
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel2;
        private System.Windows.Forms.Panel pnlRightTop;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Panel pnlLeftTop;
        private System.Windows.Forms.TableLayoutPanel tableLayoutPanel1;
        private System.Windows.Forms.Panel panel1;
        private Ralvero.Common.UI.ElementHostEx elementHost1;
        private EvlaTix.KMLib.MenuButtonsPanel menuButtonsImproveLoad;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvData;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvTool;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolMajorCategory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolMinorCategory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterCount;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolDia;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolLength;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolModelNo;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmToolMaterial;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmRough;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmNoseR;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmTipType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmAngleHead;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmLD;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterHeadMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutterHeadNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmHolderNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmArborNum;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmArborDia;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvStTool;
        private Ralvero.Common.UI.Caption caption;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStMajorCategory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStMinorCategory;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStWorkMaterial;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolDiaMin;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolDiaMax;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStL_D;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStProcessType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolCutSpeed;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStStToolPerRev;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolPerCutter;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolModel;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolName;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStCutterHeadMaker;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStCutterHeadModel;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolSubstrate;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStToolTipType;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmModalF;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmModalS;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPerCutter;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmCutSpeed;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStModalF;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStModalS;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStPerCutter;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmStCutSpeed;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmProgram;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPotential;

        #region 初期化

        /// <summary>
        /// コンストラクタ
        /// </summary>
        public Step3PCtrl()
        {
            InitializeComponent();

            label1.Text = ResStr(1);
            clmStMajorCategory.HeaderText   = ResStr(52);
            clmStMinorCategory.HeaderText   = ResStr(53);  
            clmStWorkMaterial.HeaderText    = ResStr(54);    
            clmStToolDiaMin.HeaderText      = ResStr(55);
            clmStToolDiaMax.HeaderText      = ResStr(56);
            clmStL_D.HeaderText             = ResStr(57);
            clmStProcessType.HeaderText     = ResStr(58);
            clmStToolCutSpeed.HeaderText    = ResStr(59);
            clmStStToolPerRev.HeaderText    = ResStr(60);
            clmStToolPerCutter.HeaderText   = ResStr(61);
            clmStToolMaker.HeaderText       = ResStr(62);
            clmStToolModel.HeaderText       = ResStr(63);
            clmStToolName.HeaderText        = ResStr(64);
            clmStCutterHeadMaker.HeaderText = ResStr(65);
            clmStCutterHeadModel.HeaderText = ResStr(66);
            clmStToolSubstrate.HeaderText   = ResStr(67);
            clmStToolTipType.HeaderText     = ResStr(68);
            caption.Text                    = ResStr(69);
        }

        #endregion

        #region Component Designer generated code

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle3 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption3 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.dgvData = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.dgvStTool = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmStMajorCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStMinorCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStWorkMaterial = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolDiaMin = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolDiaMax = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStL_D = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStProcessType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolCutSpeed = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStStToolPerRev = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolPerCutter = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolModel = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStCutterHeadMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStCutterHeadModel = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolSubstrate = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStToolTipType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.caption = new Ralvero.Common.UI.Caption();
            this.pnlRightTop = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlLeftTop = new System.Windows.Forms.Panel();
            this.dgvTool = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmToolNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolMajorCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolMinorCategory = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterCount = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolDia = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolLength = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolModelNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmToolMaterial = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmRough = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmNoseR = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmTipType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmAngleHead = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmLD = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterHeadMaker = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutterHeadNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmHolderNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmArborNum = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmArborDia = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.elementHost1 = new Ralvero.Common.UI.ElementHostEx();
            this.menuButtonsImproveLoad = new EvlaTix.KMLib.MenuButtonsPanel();
            this.clmModalF = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmModalS = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPerCutter = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmCutSpeed = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStModalF = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStModalS = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStPerCutter = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmStCutSpeed = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmProgram = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPotential = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.tableLayoutPanel2.SuspendLayout();
            this.panel2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvStTool)).BeginInit();
            this.pnlRightTop.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlLeftTop.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvTool)).BeginInit();
            this.tableLayoutPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.ColumnCount = 2;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 450F));
            this.tableLayoutPanel2.Controls.Add(this.panel2, 0, 1);
            this.tableLayoutPanel2.Controls.Add(this.pnlRightTop, 1, 0);
            this.tableLayoutPanel2.Controls.Add(this.pnlLeftTop, 0, 0);
            this.tableLayoutPanel2.Controls.Add(this.tableLayoutPanel1, 1, 1);
            this.tableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel2.Location = new System.Drawing.Point(0, 0);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 2;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle());
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(949, 551);
            this.tableLayoutPanel2.TabIndex = 5;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.dgvData);
            this.panel2.Controls.Add(this.dgvStTool);
            this.panel2.Controls.Add(this.caption);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(3, 103);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(493, 445);
            this.panel2.TabIndex = 7;
            // 
            // dgvData
            // 
            this.dgvData.AllowUserToAddRows = false;
            this.dgvData.AllowUserToDeleteRows = false;
            this.dgvData.AllowUserToResizeColumns = false;
            this.dgvData.AllowUserToResizeRows = false;
            this.dgvData.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvData.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvData.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvData.ColumnHeadersVisible = false;
            this.dgvData.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmModalF,
            this.clmModalS,
            this.clmPerCutter,
            this.clmCutSpeed,
            this.clmStModalF,
            this.clmStModalS,
            this.clmStPerCutter,
            this.clmStCutSpeed,
            this.clmProgram,
            this.clmPotential});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvData.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvData.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvData.DoubleBuffered = true;
            this.dgvData.HideSelection = false;
            this.dgvData.Location = new System.Drawing.Point(0, 99);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Default;
            this.dgvData.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvData.MultiSelect = false;
            this.dgvData.Name = "dgvData";
            this.dgvData.ReadOnlyCellSkip = false;
            this.dgvData.RowHeadersVisible = false;
            this.dgvData.RowTemplate.Height = 21;
            this.dgvData.Size = new System.Drawing.Size(493, 346);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvData.SortOption = dataGridViewSortOption1;
            this.dgvData.TabIndex = 6;
            this.dgvData.UseEditMenu = false;
            this.dgvData.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            // 
            // dgvStTool
            // 
            this.dgvStTool.AllowUserToAddRows = false;
            this.dgvStTool.AllowUserToDeleteRows = false;
            this.dgvStTool.AllowUserToResizeColumns = false;
            this.dgvStTool.AllowUserToResizeRows = false;
            this.dgvStTool.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvStTool.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvStTool.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,((byte)(128)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvStTool.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.dgvStTool.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvStTool.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmStMajorCategory,
            this.clmStMinorCategory,
            this.clmStWorkMaterial,
            this.clmStToolDiaMin,
            this.clmStToolDiaMax,
            this.clmStL_D,
            this.clmStProcessType,
            this.clmStToolCutSpeed,
            this.clmStStToolPerRev,
            this.clmStToolPerCutter,
            this.clmStToolMaker,
            this.clmStToolModel,
            this.clmStToolName,
            this.clmStCutterHeadMaker,
            this.clmStCutterHeadModel,
            this.clmStToolSubstrate,
            this.clmStToolTipType});
            this.dgvStTool.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvStTool.DoubleBuffered = true;
            this.dgvStTool.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,((byte)(128)));
            this.dgvStTool.HideSelection = true;
            this.dgvStTool.Location = new System.Drawing.Point(0, 20);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Default;
            this.dgvStTool.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dgvStTool.Name = "dgvStTool";
            this.dgvStTool.ReadOnlyCellSkip = false;
            this.dgvStTool.RowHeadersVisible = false;
            this.dgvStTool.RowTemplate.Height = 21;
            this.dgvStTool.Size = new System.Drawing.Size(493, 79);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvStTool.SortOption = dataGridViewSortOption2;
            this.dgvStTool.TabIndex = 7;
            this.dgvStTool.UseEditMenu = false;
            this.dgvStTool.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            // 
            // clmStMajorCategory
            // 
            this.clmStMajorCategory.HeaderText = "||工具カテゴリ大分類||";
            this.clmStMajorCategory.Name = "clmStMajorCategory";
            this.clmStMajorCategory.ReadOnly = true;
            this.clmStMajorCategory.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStMajorCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStMinorCategory
            // 
            this.clmStMinorCategory.HeaderText = "||工具カテゴリ小分類||";
            this.clmStMinorCategory.Name = "clmStMinorCategory";
            this.clmStMinorCategory.ReadOnly = true;
            this.clmStMinorCategory.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStMinorCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStWorkMaterial
            // 
            this.clmStWorkMaterial.HeaderText = "||ワーク材質||";
            this.clmStWorkMaterial.Name = "clmStWorkMaterial";
            this.clmStWorkMaterial.ReadOnly = true;
            this.clmStWorkMaterial.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStWorkMaterial.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStToolDiaMin
            // 
            this.clmStToolDiaMin.HeaderText = "||工具径最小||";
            this.clmStToolDiaMin.Name = "clmStToolDiaMin";
            this.clmStToolDiaMin.ReadOnly = true;
            this.clmStToolDiaMin.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolDiaMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStToolDiaMax
            // 
            this.clmStToolDiaMax.HeaderText = "||工具径最大||";
            this.clmStToolDiaMax.Name = "clmStToolDiaMax";
            this.clmStToolDiaMax.ReadOnly = true;
            this.clmStToolDiaMax.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolDiaMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStL_D
            // 
            this.clmStL_D.HeaderText = "||L/D最大||";
            this.clmStL_D.Name = "clmStL_D";
            this.clmStL_D.ReadOnly = true;
            this.clmStL_D.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStL_D.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStProcessType
            // 
            this.clmStProcessType.HeaderText = "||仕上/中仕上/荒||";
            this.clmStProcessType.Name = "clmStProcessType";
            this.clmStProcessType.ReadOnly = true;
            this.clmStProcessType.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStProcessType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStProcessType.Width = 120;
            // 
            // clmStToolCutSpeed
            // 
            this.clmStToolCutSpeed.HeaderText = "||切削速度||";
            this.clmStToolCutSpeed.Name = "clmStToolCutSpeed";
            this.clmStToolCutSpeed.ReadOnly = true;
            this.clmStToolCutSpeed.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolCutSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStStToolPerRev
            // 
            this.clmStStToolPerRev.HeaderText = "||1巻送り||";
            this.clmStStToolPerRev.Name = "clmStStToolPerRev";
            this.clmStStToolPerRev.ReadOnly = true;
            this.clmStStToolPerRev.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStStToolPerRev.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStToolPerCutter
            // 
            this.clmStToolPerCutter.HeaderText = "||1刃送り||";
            this.clmStToolPerCutter.Name = "clmStToolPerCutter";
            this.clmStToolPerCutter.ReadOnly = true;
            this.clmStToolPerCutter.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolPerCutter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStToolMaker
            // 
            this.clmStToolMaker.HeaderText = "||工具メーカ名(チップメーカ)||";
            this.clmStToolMaker.Name = "clmStToolMaker";
            this.clmStToolMaker.ReadOnly = true;
            this.clmStToolMaker.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStToolMaker.Width = 120;
            // 
            // clmStToolModel
            // 
            this.clmStToolModel.HeaderText = "||工具型番(チップ型番)||";
            this.clmStToolModel.Name = "clmStToolModel";
            this.clmStToolModel.ReadOnly = true;
            this.clmStToolModel.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolModel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStToolModel.Width = 120;
            // 
            // clmStToolName
            // 
            this.clmStToolName.HeaderText = "||工具名||";
            this.clmStToolName.Name = "clmStToolName";
            this.clmStToolName.ReadOnly = true;
            this.clmStToolName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStCutterHeadMaker
            // 
            this.clmStCutterHeadMaker.HeaderText = "||カッターヘッドメーカ||";
            this.clmStCutterHeadMaker.Name = "clmStCutterHeadMaker";
            this.clmStCutterHeadMaker.ReadOnly = true;
            this.clmStCutterHeadMaker.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStCutterHeadMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStCutterHeadMaker.Width = 120;
            // 
            // clmStCutterHeadModel
            // 
            this.clmStCutterHeadModel.HeaderText = "||カッターヘッド型番||";
            this.clmStCutterHeadModel.Name = "clmStCutterHeadModel";
            this.clmStCutterHeadModel.ReadOnly = true;
            this.clmStCutterHeadModel.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStCutterHeadModel.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStCutterHeadModel.Width = 120;
            // 
            // clmStToolSubstrate
            // 
            this.clmStToolSubstrate.HeaderText = "||工具材質||";
            this.clmStToolSubstrate.Name = "clmStToolSubstrate";
            this.clmStToolSubstrate.ReadOnly = true;
            this.clmStToolSubstrate.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolSubstrate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmStToolTipType
            // 
            this.clmStToolTipType.HeaderText = "||ソリッド/チップ交換式/先端交換式||";
            this.clmStToolTipType.Name = "clmStToolTipType";
            this.clmStToolTipType.ReadOnly = true;
            this.clmStToolTipType.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStToolTipType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStToolTipType.Width = 120;
            // 
            // caption
            // 
            this.caption.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption.Location = new System.Drawing.Point(0, 0);
            this.caption.Name = "caption";
            this.caption.Size = new System.Drawing.Size(493, 20);
            this.caption.Style = Ralvero.Common.UI.CaptionStyle.Float;
            this.caption.TabIndex = 8;
            this.caption.TabStop = false;
            this.caption.Text = "||標準工具||";
            // 
            // pnlRightTop
            // 
            this.pnlRightTop.AutoSize = true;
            this.pnlRightTop.Controls.Add(this.linerPanel2);
            this.pnlRightTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlRightTop.Location = new System.Drawing.Point(502, 3);
            this.pnlRightTop.Name = "pnlRightTop";
            this.pnlRightTop.Size = new System.Drawing.Size(444, 94);
            this.pnlRightTop.TabIndex = 5;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(444, 94);
            this.linerPanel2.TabIndex = 5;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label1
            // 
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(444, 94);
            this.label1.TabIndex = 3;
            this.label1.Text = "||改善可能な対処方法\r\n\r\n下記から改善方法をご確認いただけます。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // pnlLeftTop
            // 
            this.pnlLeftTop.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlLeftTop.AutoSize = true;
            this.pnlLeftTop.Controls.Add(this.dgvTool);
            this.pnlLeftTop.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLeftTop.Location = new System.Drawing.Point(3, 3);
            this.pnlLeftTop.Name = "pnlLeftTop";
            this.pnlLeftTop.Size = new System.Drawing.Size(493, 94);
            this.pnlLeftTop.TabIndex = 4;
            // 
            // dgvTool
            // 
            this.dgvTool.AllowUserToAddRows = false;
            this.dgvTool.AllowUserToDeleteRows = false;
            this.dgvTool.AllowUserToResizeColumns = false;
            this.dgvTool.AllowUserToResizeRows = false;
            this.dgvTool.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvTool.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,((byte)(128)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvTool.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle3;
            this.dgvTool.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvTool.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmToolNo,
            this.clmToolName,
            this.clmToolMajorCategory,
            this.clmToolMinorCategory,
            this.clmCutterCount,
            this.clmToolDia,
            this.clmToolLength,
            this.clmToolMaker,
            this.clmToolModelNo,
            this.clmToolMaterial,
            this.clmRough,
            this.clmNoseR,
            this.clmTipType,
            this.clmAngleHead,
            this.clmLD,
            this.clmCutterHeadMaker,
            this.clmCutterHeadNum,
            this.clmHolderNum,
            this.clmArborNum,
            this.clmArborDia});
            this.dgvTool.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvTool.DoubleBuffered = true;
            this.dgvTool.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point,((byte)(128)));
            this.dgvTool.HideSelection = true;
            this.dgvTool.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle3.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Default;
            this.dgvTool.MouseOverCellStyle = dataGridViewMouseOverCellStyle3;
            this.dgvTool.Name = "dgvTool";
            this.dgvTool.ReadOnlyCellSkip = false;
            this.dgvTool.RowHeadersVisible = false;
            this.dgvTool.RowTemplate.Height = 21;
            this.dgvTool.Size = new System.Drawing.Size(493, 94);
            dataGridViewSortOption3.ValueEmptyIsLast = false;
            this.dgvTool.SortOption = dataGridViewSortOption3;
            this.dgvTool.TabIndex = 0;
            this.dgvTool.UseEditMenu = false;
            this.dgvTool.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Flat;
            // 
            // clmToolNo
            // 
            this.clmToolNo.HeaderText = "||工具番号||";
            this.clmToolNo.Name = "clmToolNo";
            this.clmToolNo.ReadOnly = true;
            this.clmToolNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolNo.Width = 120;
            // 
            // clmToolName
            // 
            this.clmToolName.HeaderText = "||工具名称||";
            this.clmToolName.Name = "clmToolName";
            this.clmToolName.ReadOnly = true;
            this.clmToolName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolName.Width = 120;
            // 
            // clmToolMajorCategory
            // 
            this.clmToolMajorCategory.HeaderText = "||工具カテゴリ大分類||";
            this.clmToolMajorCategory.Name = "clmToolMajorCategory";
            this.clmToolMajorCategory.ReadOnly = true;
            this.clmToolMajorCategory.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolMajorCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolMajorCategory.Width = 120;
            // 
            // clmToolMinorCategory
            // 
            this.clmToolMinorCategory.HeaderText = "||工具カテゴリ小分類||";
            this.clmToolMinorCategory.Name = "clmToolMinorCategory";
            this.clmToolMinorCategory.ReadOnly = true;
            this.clmToolMinorCategory.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolMinorCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolMinorCategory.Width = 120;
            // 
            // clmCutterCount
            // 
            this.clmCutterCount.HeaderText = "||刃数||";
            this.clmCutterCount.Name = "clmCutterCount";
            this.clmCutterCount.ReadOnly = true;
            this.clmCutterCount.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCutterCount.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCutterCount.Width = 120;
            // 
            // clmToolDia
            // 
            this.clmToolDia.HeaderText = "||工具径||";
            this.clmToolDia.Name = "clmToolDia";
            this.clmToolDia.ReadOnly = true;
            this.clmToolDia.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolDia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolDia.Width = 120;
            // 
            // clmToolLength
            // 
            this.clmToolLength.HeaderText = "||工具長||";
            this.clmToolLength.Name = "clmToolLength";
            this.clmToolLength.ReadOnly = true;
            this.clmToolLength.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolLength.Width = 120;
            // 
            // clmToolMaker
            // 
            this.clmToolMaker.HeaderText = "||工具メーカー名||";
            this.clmToolMaker.MinimumWidth = 130;
            this.clmToolMaker.Name = "clmToolMaker";
            this.clmToolMaker.ReadOnly = true;
            this.clmToolMaker.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolMaker.Width = 130;
            // 
            // clmToolModelNo
            // 
            this.clmToolModelNo.HeaderText = "||工具型番||";
            this.clmToolModelNo.Name = "clmToolModelNo";
            this.clmToolModelNo.ReadOnly = true;
            this.clmToolModelNo.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolModelNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolModelNo.Width = 120;
            // 
            // clmToolMaterial
            // 
            this.clmToolMaterial.HeaderText = "||工具材質||";
            this.clmToolMaterial.Name = "clmToolMaterial";
            this.clmToolMaterial.ReadOnly = true;
            this.clmToolMaterial.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmToolMaterial.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmToolMaterial.Width = 120;
            // 
            // clmRough
            // 
            this.clmRough.HeaderText = "||仕上/中仕上/荒||";
            this.clmRough.Name = "clmRough";
            this.clmRough.ReadOnly = true;
            this.clmRough.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmRough.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmRough.Width = 120;
            // 
            // clmNoseR
            // 
            this.clmNoseR.HeaderText = "||刃先ノーズR||";
            this.clmNoseR.Name = "clmNoseR";
            this.clmNoseR.ReadOnly = true;
            this.clmNoseR.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmNoseR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmNoseR.Width = 120;
            // 
            // clmTipType
            // 
            this.clmTipType.HeaderText = "||ソリッド/チップ交換式/先端交換式||";
            this.clmTipType.Name = "clmTipType";
            this.clmTipType.ReadOnly = true;
            this.clmTipType.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmTipType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmTipType.Width = 120;
            // 
            // clmAngleHead
            // 
            this.clmAngleHead.HeaderText = "||アングルヘッド有無||";
            this.clmAngleHead.Name = "clmAngleHead";
            this.clmAngleHead.ReadOnly = true;
            this.clmAngleHead.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmAngleHead.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmAngleHead.Width = 120;
            // 
            // clmLD
            // 
            this.clmLD.HeaderText = "||L(セット長)/D(工具径)||";
            this.clmLD.Name = "clmLD";
            this.clmLD.ReadOnly = true;
            this.clmLD.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmLD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmLD.Width = 120;
            // 
            // clmCutterHeadMaker
            // 
            this.clmCutterHeadMaker.HeaderText = "||カッターヘッドメーカー||";
            this.clmCutterHeadMaker.Name = "clmCutterHeadMaker";
            this.clmCutterHeadMaker.ReadOnly = true;
            this.clmCutterHeadMaker.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCutterHeadMaker.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCutterHeadMaker.Width = 120;
            // 
            // clmCutterHeadNum
            // 
            this.clmCutterHeadNum.HeaderText = "||カッターヘッド型番||";
            this.clmCutterHeadNum.Name = "clmCutterHeadNum";
            this.clmCutterHeadNum.ReadOnly = true;
            this.clmCutterHeadNum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCutterHeadNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCutterHeadNum.Width = 120;
            // 
            // clmHolderNum
            // 
            this.clmHolderNum.HeaderText = "||ホルダー型番||";
            this.clmHolderNum.Name = "clmHolderNum";
            this.clmHolderNum.ReadOnly = true;
            this.clmHolderNum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmHolderNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmHolderNum.Width = 120;
            // 
            // clmArborNum
            // 
            this.clmArborNum.HeaderText = "||アーバ型番||";
            this.clmArborNum.Name = "clmArborNum";
            this.clmArborNum.ReadOnly = true;
            this.clmArborNum.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmArborNum.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmArborNum.Width = 120;
            // 
            // clmArborDia
            // 
            this.clmArborDia.HeaderText = "||接続径アーバ径||";
            this.clmArborDia.Name = "clmArborDia";
            this.clmArborDia.ReadOnly = true;
            this.clmArborDia.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmArborDia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmArborDia.Width = 120;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 1;
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20F));
            this.tableLayoutPanel1.Controls.Add(this.panel1, 0, 0);
            this.tableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tableLayoutPanel1.Location = new System.Drawing.Point(502, 103);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 1;
            this.tableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel1.Size = new System.Drawing.Size(444, 445);
            this.tableLayoutPanel1.TabIndex = 0;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.elementHost1);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(3, 3);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(438, 439);
            this.panel1.TabIndex = 1;
            // 
            // elementHost1
            // 
            this.elementHost1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.elementHost1.Location = new System.Drawing.Point(0, 0);
            this.elementHost1.Name = "elementHost1";
            this.elementHost1.Size = new System.Drawing.Size(438, 439);
            this.elementHost1.TabIndex = 3;
            this.elementHost1.Text = "elementHost1";
            this.elementHost1.Child = this.menuButtonsImproveLoad;
            // 
            // clmModalF
            // 
            this.clmModalF.HeaderText = "Column1";
            this.clmModalF.Name = "clmModalF";
            this.clmModalF.ReadOnly = true;
            this.clmModalF.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmModalF.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmModalF.Width = 110;
            // 
            // clmModalS
            // 
            this.clmModalS.HeaderText = "Column2";
            this.clmModalS.Name = "clmModalS";
            this.clmModalS.ReadOnly = true;
            this.clmModalS.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmModalS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmModalS.Width = 110;
            // 
            // clmPerCutter
            // 
            this.clmPerCutter.HeaderText = "Column3";
            this.clmPerCutter.Name = "clmPerCutter";
            this.clmPerCutter.ReadOnly = true;
            this.clmPerCutter.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmPerCutter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmPerCutter.Width = 120;
            // 
            // clmCutSpeed
            // 
            this.clmCutSpeed.HeaderText = "Column4";
            this.clmCutSpeed.Name = "clmCutSpeed";
            this.clmCutSpeed.ReadOnly = true;
            this.clmCutSpeed.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmCutSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmCutSpeed.Width = 120;
            // 
            // clmStModalF
            // 
            this.clmStModalF.HeaderText = "Column5";
            this.clmStModalF.Name = "clmStModalF";
            this.clmStModalF.ReadOnly = true;
            this.clmStModalF.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStModalF.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStModalF.Width = 110;
            // 
            // clmStModalS
            // 
            this.clmStModalS.HeaderText = "Column6";
            this.clmStModalS.Name = "clmStModalS";
            this.clmStModalS.ReadOnly = true;
            this.clmStModalS.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStModalS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStModalS.Width = 110;
            // 
            // clmStPerCutter
            // 
            this.clmStPerCutter.HeaderText = "Column7";
            this.clmStPerCutter.Name = "clmStPerCutter";
            this.clmStPerCutter.ReadOnly = true;
            this.clmStPerCutter.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStPerCutter.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStPerCutter.Width = 120;
            // 
            // clmStCutSpeed
            // 
            this.clmStCutSpeed.HeaderText = "Column8";
            this.clmStCutSpeed.Name = "clmStCutSpeed";
            this.clmStCutSpeed.ReadOnly = true;
            this.clmStCutSpeed.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmStCutSpeed.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmStCutSpeed.Width = 120;
            // 
            // clmProgram
            // 
            this.clmProgram.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmProgram.HeaderText = "Column9";
            this.clmProgram.MinimumWidth = 116;
            this.clmProgram.Name = "clmProgram";
            this.clmProgram.ReadOnly = true;
            this.clmProgram.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmProgram.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // clmPotential
            // 
            this.clmPotential.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.clmPotential.HeaderText = "Column10";
            this.clmPotential.MinimumWidth = 116;
            this.clmPotential.Name = "clmPotential";
            this.clmPotential.ReadOnly = true;
            this.clmPotential.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.clmPotential.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // Step3PCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.tableLayoutPanel2);
            this.Name = "Step3PCtrl";
            this.Size = new System.Drawing.Size(949, 551);
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvData)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvStTool)).EndInit();
            this.pnlRightTop.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.pnlLeftTop.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgvTool)).EndInit();
            this.tableLayoutPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
