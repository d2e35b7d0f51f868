using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.CuttingToolCatalogPlugin
{

    public partial class CatalogToolAddButton : UserControl
    {
        CuttingToolCatalogFormSeq Seq { get; }

        public CatalogToolAddButton(CuttingToolCatalogFormSeq seq) : this()
        {
            Seq = seq;
            btnAddTool.Enabled = false;
        }

        CatalogToolAddButton()
        {
            InitializeComponent();
    
            Gui.Init(this);
            ControlMixIn.ChangeFont(this);
            btnAddTool.Text = ResStr(1);
        }

        async void btnAddTool_Click(object sender, EventArgs e)
        {
            await Seq.AddTool();
        }
        async void timerCheckButtonEnabled_Tick(object sender, EventArgs e)
        {
            btnAddTool.Enabled = await Seq.CheckNearlyAddableTool();
        }

        public void Term()
        {
            timerCheckButtonEnabled.Stop();
        }

        static string ResStr(int no) => ViewerPlugin.ResStr.Get("CatalogToolAddButton", no);

        #region Windows Form Designer generated code

        /// <summary> 
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。
        /// このメソッドの内容をコード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CatalogToolAddButton));
            this.timerCheckButtonEnabled = new System.Windows.Forms.Timer(this.components);
            this.btnAddTool = new EvlaTix.KMLib.Controls.KmButton();
            this.SuspendLayout();
            // 
            // timerCheckButtonEnabled
            // 
            this.timerCheckButtonEnabled.Enabled = true;
            this.timerCheckButtonEnabled.Interval = 50;
            this.timerCheckButtonEnabled.Tick += new System.EventHandler(this.timerCheckButtonEnabled_Tick);
            // 
            // btnAddTool
            // 
            this.btnAddTool.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddTool.BackgroundImage")));
            this.btnAddTool.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddTool.BackgroundSize = 0;
            this.btnAddTool.DisabledImage = null;
            this.btnAddTool.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnAddTool.EnabledImage = null;
            this.btnAddTool.FillColor = System.Drawing.Color.Transparent;
            this.btnAddTool.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAddTool.Font = new System.Drawing.Font("MS UI Gothic", 12F);
            this.btnAddTool.Location = new System.Drawing.Point(0, 0);
            this.btnAddTool.Name = "btnAddTool";
            this.btnAddTool.Size = new System.Drawing.Size(140, 30);
            this.btnAddTool.Style = Ralvero.Common.UI.ButtonStyle.Custom;
            this.btnAddTool.TabIndex = 0;
            this.btnAddTool.Text = "||工具リストへ追加||";
            this.btnAddTool.UseVisualStyleBackColor = true;
            this.btnAddTool.Click += new System.EventHandler(this.btnAddTool_Click);
            // 
            // CatalogToolAddButton
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.btnAddTool);
            this.Name = "CatalogToolAddButton";
            this.Size = new System.Drawing.Size(140, 30);
            this.ResumeLayout(false);

        }
        #endregion
        System.Windows.Forms.Timer timerCheckButtonEnabled;
        KmButton btnAddTool;
    }
}
