/*
 * A menu form that offers three AI auto-creation actions and hands off to a sequence form, closing
 * itself once that form is shown. The constructor builds the controls, stops early in design mode,
 * then applies shared GUI setup, font and tab order before replacing the designer captions with
 * resource strings.
 */
using Ralvero.Common.UI;
using EvlaTix.KMLib.Forms;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.AbnormalDetectionAiPlugin
{
    internal class ActionSelectForm : MdiChildFormBase
    {
        private System.ComponentModel.IContainer components = null;
        private TableLayoutPanel tableLayoutPanel1;
        private Label label1;
        private LinerPanel linerPanel1;
        private KMLib.Controls.KmButton MultiAutoLearningNewButton;
        private KMLib.Controls.KmButton MultiAutoLearningOpenButton;
        private KMLib.Controls.KmButton AutoLearningButton;

        public ActionSelectForm()
        {
            InitializeComponent();

            // Returning here skips the GUI setup and resource lookups, so the designer captions
            // stay as they are.
            if (ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }

            KMLib.Controls.Gui.Init(this);

            this.ChangeFont();
            this.RefreshTabIndex();

            // Resource numbers 1 to 5 map to the heading, the three buttons and the window title.
            label1.Text = ResStr(1);
            MultiAutoLearningNewButton.Text = ResStr(2);
            MultiAutoLearningOpenButton.Text = ResStr(3);
            AutoLearningButton.Text = ResStr(4);

            Text = ResStr(5);
        }

        public override string MenuId
        {
            get
            {
                return ViewerPlugin.AutoLearningMenuId;
            }
        }

        private void AutoLearningButton_Click(object sender, EventArgs e)
        {
            var form = new AutoLearningSeq();
            form.Show();
            // Close runs after Show, so the next form is already open when this one goes.
            Close();   
        }

        private void MultiAutoLearningNewButton_Click(object sender, EventArgs e)
        {
            var form = new MultiAutoLearningSeq();
            // This differs from the Open handler only in passing true rather than false to Show.
            form.Show(true);
            Close();
        }

        private void MultiAutoLearningOpenButton_Click(object sender, EventArgs e)
        {
            var form = new MultiAutoLearningSeq();
            form.Show(false);
            Close();
        }

        private static string ResStr(int no)
        {
            // Every caption is looked up under the fixed section key "ActionSelectForm" with its
            // number.
            return ViewerPlugin.ResStr.Get("ActionSelectForm", no);
        }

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ActionSelectForm));
            this.label1 = new Label();
            this.tableLayoutPanel1 = new TableLayoutPanel();
            this.MultiAutoLearningNewButton = new KMLib.Controls.KmButton();
            this.MultiAutoLearningOpenButton = new KMLib.Controls.KmButton();
            this.AutoLearningButton = new KMLib.Controls.KmButton();
            this.linerPanel1 = new LinerPanel();
            this.pnlMain.SuspendLayout();
            this.tableLayoutPanel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = Color.Transparent;
            this.pnlConfig.Location = new Point(0, 0);
            this.pnlConfig.Size = new Size(250, 713);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.label1);
            this.pnlMain.Location = new Point(0, 0);
            this.pnlMain.Size = new Size(1213, 754);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new Point(0, 754);
            this.pnlBottom.Size = new Size(1213, 0);
            // 
            // label1
            // 
            this.label1.Dock = DockStyle.Top;
            this.label1.Font = new Font("MS UI Gothic", 20.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new Size(1213, 150);
            this.label1.TabIndex = 0;
            this.label1.Text = "||行いたい作業を選択してください。||";
            this.label1.TextAlign = ContentAlignment.MiddleCenter;
            // 
            // tableLayoutPanel1
            // 
            this.tableLayoutPanel1.ColumnCount = 2;
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.tableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50F));
            this.tableLayoutPanel1.Controls.Add(this.MultiAutoLearningNewButton, 0, 1);
            this.tableLayoutPanel1.Controls.Add(this.MultiAutoLearningOpenButton, 1, 1);
            this.tableLayoutPanel1.Controls.Add(this.AutoLearningButton, 0, 0);
            this.linerPanel1.SetHorizontalDock(this.tableLayoutPanel1, LinerPanelHorizontalDock.Center);
            this.tableLayoutPanel1.Location = new Point(256, 0);
            this.tableLayoutPanel1.Name = "tableLayoutPanel1";
            this.tableLayoutPanel1.RowCount = 2;
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 50F));
            this.tableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 50F));
            this.tableLayoutPanel1.Size = new Size(700, 300);
            this.tableLayoutPanel1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.tableLayoutPanel1, LinerPanelVerticalDock.Fill);
            // 
            // MultiAutoLearningNewButton
            // 
            this.MultiAutoLearningNewButton.BackgroundImage = ((Image)(resources.GetObject("MultiAutoLearningNewButton.BackgroundImage")));
            this.MultiAutoLearningNewButton.BackgroundImageLayout = ImageLayout.Stretch;
            this.MultiAutoLearningNewButton.BackgroundSize = 0;
            this.MultiAutoLearningNewButton.DisabledImage = null;
            this.MultiAutoLearningNewButton.Dock = DockStyle.Fill;
            this.MultiAutoLearningNewButton.EnabledImage = null;
            this.MultiAutoLearningNewButton.FillColor = Color.Transparent;
            this.MultiAutoLearningNewButton.FillColor2 = Color.Transparent;
            this.MultiAutoLearningNewButton.Location = new Point(10, 160);
            this.MultiAutoLearningNewButton.Margin = new Padding(10);
            this.MultiAutoLearningNewButton.Name = "MultiAutoLearningNewButton";
            this.MultiAutoLearningNewButton.Size = new Size(330, 130);
            this.MultiAutoLearningNewButton.Style = ButtonStyle.Normal;
            this.MultiAutoLearningNewButton.TabIndex = 2;
            this.MultiAutoLearningNewButton.Text = "||複数設備の一括AI自動作成\r\n設定を新規作成||";
            this.MultiAutoLearningNewButton.UseVisualStyleBackColor = true;
            this.MultiAutoLearningNewButton.Click += new EventHandler(this.MultiAutoLearningNewButton_Click);
            // 
            // MultiAutoLearningOpenButton
            // 
            this.MultiAutoLearningOpenButton.BackgroundImage = ((Image)(resources.GetObject("MultiAutoLearningOpenButton.BackgroundImage")));
            this.MultiAutoLearningOpenButton.BackgroundImageLayout = ImageLayout.Stretch;
            this.MultiAutoLearningOpenButton.BackgroundSize = 0;
            this.MultiAutoLearningOpenButton.DisabledImage = null;
            this.MultiAutoLearningOpenButton.Dock = DockStyle.Fill;
            this.MultiAutoLearningOpenButton.EnabledImage = null;
            this.MultiAutoLearningOpenButton.FillColor = Color.Transparent;
            this.MultiAutoLearningOpenButton.FillColor2 = Color.Transparent;
            this.MultiAutoLearningOpenButton.Location = new Point(360, 160);
            this.MultiAutoLearningOpenButton.Margin = new Padding(10);
            this.MultiAutoLearningOpenButton.Name = "MultiAutoLearningOpenButton";
            this.MultiAutoLearningOpenButton.Size = new Size(330, 130);
            this.MultiAutoLearningOpenButton.Style = ButtonStyle.Normal;
            this.MultiAutoLearningOpenButton.TabIndex = 1;
            this.MultiAutoLearningOpenButton.Text = "||複数設備の一括AI自動作成\r\n既存設定を開く\r\n||";
            this.MultiAutoLearningOpenButton.UseVisualStyleBackColor = true;
            this.MultiAutoLearningOpenButton.Click += new EventHandler(this.MultiAutoLearningOpenButton_Click);
            // 
            // AutoLearningButton
            // 
            this.AutoLearningButton.BackgroundImage = ((Image)(resources.GetObject("AutoLearningButton.BackgroundImage")));
            this.AutoLearningButton.BackgroundImageLayout = ImageLayout.Stretch;
            this.AutoLearningButton.BackgroundSize = 0;
            this.AutoLearningButton.DisabledImage = null;
            this.AutoLearningButton.Dock = DockStyle.Fill;
            this.AutoLearningButton.EnabledImage = null;
            this.AutoLearningButton.FillColor = Color.Transparent;
            this.AutoLearningButton.FillColor2 = Color.Transparent;
            this.AutoLearningButton.Location = new Point(10, 10);
            this.AutoLearningButton.Margin = new Padding(10);
            this.AutoLearningButton.Name = "AutoLearningButton";
            this.AutoLearningButton.Size = new Size(330, 130);
            this.AutoLearningButton.Style = ButtonStyle.Normal;
            this.AutoLearningButton.TabIndex = 0;
            this.AutoLearningButton.Text = "||設備ごとのAI自動作成||";
            this.AutoLearningButton.UseVisualStyleBackColor = true;
            this.AutoLearningButton.Click += new EventHandler(this.AutoLearningButton_Click);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.tableLayoutPanel1);
            this.linerPanel1.Dock = DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(0, 150);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new Size(1213, 300);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // ActionSelectForm
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.ClientSize = new Size(1213, 754);
            this.ConfigPanelVisible = false;
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Icon = ((Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ActionSelectForm";
            this.Text = "||異常検知AI自動作成||";
            this.ToolPanelVisible = false;
            this.pnlMain.ResumeLayout(false);
            this.tableLayoutPanel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
