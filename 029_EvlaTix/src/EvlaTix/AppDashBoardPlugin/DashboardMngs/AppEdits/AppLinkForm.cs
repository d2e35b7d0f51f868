/*
 * Lets the user choose which other dashboard apps the edited app is linked with, and writes that
 * choice back into the shared configuration. The constructor gathers the link-capable apps other
 * than the edited one, ordered by ConfigNo. When the form is shown, ConfigToCtl fills one grid row
 * per candidate with a checkbox, an icon and a name. On OK, CtlToConfig reads the checked rows and
 * updates both sides of each link, so the links stay mutual. Changes go straight into the config
 * objects passed in, and Cancel only closes the form.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMVL.AppDashboards;
using EvlaTix.ViewerPluginBase;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.AppDashBoardPlugin.DashboardMngs.AppEdits
{
    public class AppLinkForm : KmDialogBase
    {
        readonly string _editAppId;
        readonly DashboardAppChildConfig _currentConfig;
        readonly List<DashboardAppChildConfig> _lingTargetConfig;
        readonly List<DashboardTabConfig> _tabConfigs;

        private IContainer components;
        private LinerPanel linerPanel1;
        private KmButton btnCancel;
        private KmDataGridView dgv;
        private LinerPanel linerPanel2;
        private Label label1;
        private KmButton btnOK;
        private DataGridViewCheckBoxExColumn AppLinkEnableCol;
        private DataGridViewImageColumn ImageCol;
        private DataGridViewTextBoxColumn AppNameCol;

        public AppLinkForm(string editAppId, DashboardAppConfig config)
        {
            InitializeComponent();
            // In the designer the constructor stops here, so the fields and localized texts stay
            // unset.
            if (Program.IsDesignMode)
                return;

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            // Localized texts replace the defaults set in InitializeComponent.
            btnCancel.Text = ResStr(1);
            label1.Text = ResStr(2);
            Text = ResStr(3);

            _editAppId = editAppId;
            _currentConfig = config.Apps[editAppId];
            // For example, with apps A, B and C where C's type is not link-enabled, editing A
            // gives the candidate list [B].
            _lingTargetConfig = config.Apps
                .Where(x => x.Key != editAppId && x.Value.AppType.LinkEnabled())
                .Values()
                .OrderBy(x => x.ConfigNo)
                .ToList();
            _tabConfigs = config.TabPages;
        }

        private void AppLinkForm_Shown(object sender, EventArgs e)
        {
            ConfigToCtl();
        }

        private void ConfigToCtl()
        {
            string GetTabNameHeader(string appId)
            {
                // With a single tab the prefix is dropped; otherwise a row name looks like "[Main]
                // 3. Chart".
                if (_tabConfigs.Count == 1)
                    return "";
                var tabConfig = _tabConfigs.FirstOrDefault(x => x.AppIds.Contains(appId));
                return $"[{tabConfig.TabName}] ";
            }

            dgv.RowCount = _lingTargetConfig.Count;
            for (int i = 0; i < dgv.RowCount; i++)
            {
                var info = _lingTargetConfig[i];
                var mi = ViewerPlugin.GetMenuItem(info.AppType);
                // Apps with no menu item keep an empty row.
                if (mi == null)
                    continue;
                string tabName = GetTabNameHeader(info.AppId);
                dgv[AppLinkEnableCol, i].Value = _currentConfig.LinkAppIds.Contains(info.AppId);
                dgv[ImageCol, i].Value = mi.Icon;
                dgv[AppNameCol, i].Value = $"{tabName}{info.ConfigNo}. {mi.Text}";
                // The Tag carries the config so that CtlToConfig can map a checked row back to its
                // app.
                dgv.Rows[i].Tag = info;
                // Matching the image column width of 80 gives each icon a square cell.
                dgv.Rows[i].MinimumHeight = ImageCol.Width;
            }
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            CtlToConfig();
        }

        private void CtlToConfig()
        {
            var linkAppIds = dgv.Rows.Cast<DataGridViewRow>()
                .Where(x => (bool)(x.Cells[AppLinkEnableCol.Index].Value))
                .Select(x => (x.Tag as DashboardAppChildConfig))
                .ToList(x => x.AppId);

            // The edited app's list is replaced as a whole, and the loop mirrors it onto each
            // candidate: checked ones gain the edited id once, and unchecked ones lose it.
            _currentConfig.LinkAppIds = linkAppIds;
            _lingTargetConfig.ForEach(x =>
            {
                if (linkAppIds.Contains(x.AppId))
                {
                    if (x.LinkAppIds.Contains(_editAppId).Not())
                        x.LinkAppIds.Add(_editAppId);
                }
                else
                {
                    x.LinkAppIds.Remove(_editAppId);
                }
            });
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Texts are looked up by the class name and a number.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(AppLinkForm), no);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: a headerless grid with checkbox, icon and name columns that allows no
        /// user-added or deleted rows.
        /// </summary>
        private void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(AppLinkForm));
            DataGridViewCellStyle dataGridViewCellStyle1 = new DataGridViewCellStyle();
            DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new DataGridViewMouseOverCellStyle();
            DataGridViewSortOption dataGridViewSortOption1 = new DataGridViewSortOption();
            DataGridViewCellStyle dataGridViewCellStyle2 = new DataGridViewCellStyle();
            this.linerPanel1 = new LinerPanel();
            this.btnOK = new KmButton();
            this.btnCancel = new KmButton();
            this.dgv = new KmDataGridView();
            this.AppLinkEnableCol = new DataGridViewCheckBoxExColumn();
            this.ImageCol = new DataGridViewImageColumn();
            this.AppNameCol = new DataGridViewTextBoxColumn();
            this.linerPanel2 = new LinerPanel();
            this.label1 = new Label();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            ((ISupportInitialize)this.dgv).BeginInit();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new Point(0, 499);
            this.pnlMenu.Size = new Size(693, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.dgv);
            this.pnlMain.Location = new Point(0, 63);
            this.pnlMain.Size = new Size(693, 432);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.linerPanel2);
            this.pnlTool.Size = new Size(693, 55);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnOK);
            this.linerPanel1.Controls.Add(this.btnCancel);
            this.linerPanel1.Dock = DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(260, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new Size(431, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnOK
            // 
            this.btnOK.BackgroundImage = (Image)resources.GetObject("btnOK.BackgroundImage");
            this.btnOK.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnOK.BackgroundSize = 0;
            this.btnOK.DialogResult = DialogResult.Cancel;
            this.btnOK.DisabledImage = null;
            this.btnOK.EnabledImage = null;
            this.btnOK.FillColor = Color.Transparent;
            this.btnOK.FillColor2 = Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnOK, LinerPanelHorizontalDock.Right);
            this.btnOK.Location = new Point(191, 0);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new Size(120, 36);
            this.btnOK.Style = ButtonStyle.Normal;
            this.btnOK.TabIndex = 2;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnOK, LinerPanelVerticalDock.Fill);
            this.btnOK.Click += new EventHandler(this.btnOK_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = (Image)resources.GetObject("btnCancel.BackgroundImage");
            this.btnCancel.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DialogResult = DialogResult.Cancel;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = Color.Transparent;
            this.btnCancel.FillColor2 = Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnCancel, LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new Point(311, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new Size(120, 36);
            this.btnCancel.Style = ButtonStyle.Normal;
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new EventHandler(this.btnCancel_Click);
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = SystemColors.ControlDarkDark;
            this.dgv.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.ColumnHeadersVisible = false;
            this.dgv.Columns.AddRange(new DataGridViewColumn[] {
            this.AppLinkEnableCol,
            this.ImageCol,
            this.AppNameCol});
            dataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = SystemColors.Window;
            dataGridViewCellStyle1.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = DataGridViewTriState.False;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgv.Dock = DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = false;
            this.dgv.Location = new Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = DataGridViewMouseOverCellStyleTarget.None;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new Size(693, 432);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = DataGridViewVisualStyle.Simple;
            // 
            // AppLinkEnableCol
            // 
            dataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter;
            dataGridViewCellStyle2.WrapMode = DataGridViewTriState.True;
            this.AppLinkEnableCol.DefaultCellStyle = dataGridViewCellStyle2;
            this.AppLinkEnableCol.HeaderText = "AppLinkEnableCol";
            this.AppLinkEnableCol.MinimumWidth = 80;
            this.AppLinkEnableCol.Name = "AppLinkEnableCol";
            this.AppLinkEnableCol.Resizable = DataGridViewTriState.False;
            this.AppLinkEnableCol.Width = 80;
            // 
            // ImageCol
            // 
            this.ImageCol.HeaderText = "ImageCol";
            this.ImageCol.MinimumWidth = 80;
            this.ImageCol.Name = "ImageCol";
            this.ImageCol.ReadOnly = true;
            this.ImageCol.Resizable = DataGridViewTriState.False;
            this.ImageCol.Width = 80;
            // 
            // AppNameCol
            // 
            this.AppNameCol.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            this.AppNameCol.HeaderText = "AppNameCol";
            this.AppNameCol.MinimumWidth = 100;
            this.AppNameCol.Name = "AppNameCol";
            this.AppNameCol.ReadOnly = true;
            this.AppNameCol.Resizable = DataGridViewTriState.False;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = DockStyle.Fill;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new Point(2, 2);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new Size(689, 51);
            this.linerPanel2.TabIndex = 1;
            this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.label1, LinerPanelHorizontalDock.Center);
            this.label1.Location = new Point(87, 17);
            this.label1.Name = "label1";
            this.label1.Size = new Size(515, 16);
            this.label1.TabIndex = 0;
            this.label1.Text = "||連携を行ったアプリ同士は選択している設備、検索時の条件の同期等を行います||";
            this.linerPanel2.SetVerticalDock(this.label1, LinerPanelVerticalDock.Center);
            // 
            // AppLinkForm
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.AutoScroll = true;
            this.ClientSize = new Size(693, 539);
            this.FormBorderStyle = FormBorderStyle.Sizable;
            this.Name = "AppLinkForm";
            this.Text = "||アプリ連携設定||";
            this.ToolPanelHeight = 55;
            this.ToolPanelVisible = true;
            this.Shown += new EventHandler(this.AppLinkForm_Shown);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.pnlTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            ((ISupportInitialize)this.dgv).EndInit();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
