namespace EvlaTix.KMV.Controls
{
    partial class LoadEqualizeTab
    {
        private System.ComponentModel.IContainer components = null;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(LoadEqualizeTab));
            this.pnlTab = new System.Windows.Forms.Panel();
            this.pnlTabBody = new System.Windows.Forms.Panel();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.pnlTabMenus = new System.Windows.Forms.Panel();
            this.pnlTabButtons = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.btnAddCondition = new EvlaTix.KMLib.Controls.KmButton();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.pnlTab.SuspendLayout();
            this.pnlTabMenus.SuspendLayout();
            this.panel6.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlTab
            // 
            this.pnlTab.Controls.Add(this.pnlTabBody);
            this.pnlTab.Controls.Add(this.panelEx1);
            this.pnlTab.Controls.Add(this.pnlTabMenus);
            this.pnlTab.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTab.Location = new System.Drawing.Point(0, 0);
            this.pnlTab.Name = "pnlTab";
            this.pnlTab.Size = new System.Drawing.Size(553, 694);
            this.pnlTab.TabIndex = 9;
            // 
            // pnlTabBody
            // 
            this.pnlTabBody.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTabBody.Location = new System.Drawing.Point(0, 43);
            this.pnlTabBody.Name = "pnlTabBody";
            this.pnlTabBody.Size = new System.Drawing.Size(553, 651);
            this.pnlTabBody.TabIndex = 0;
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.SystemColors.ControlDarkDark;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx1.FillColor = System.Drawing.Color.Empty;
            this.panelEx1.FillColor2 = System.Drawing.Color.Empty;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 39);
            this.panelEx1.Margin = new System.Windows.Forms.Padding(0);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDarkDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(553, 4);
            this.panelEx1.TabIndex = 1;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // pnlTabMenus
            // 
            this.pnlTabMenus.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.pnlTabMenus.Controls.Add(this.pnlTabButtons);
            this.pnlTabMenus.Controls.Add(this.panel5);
            this.pnlTabMenus.Controls.Add(this.panel6);
            this.pnlTabMenus.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTabMenus.Location = new System.Drawing.Point(0, 0);
            this.pnlTabMenus.Name = "pnlTabMenus";
            this.pnlTabMenus.Size = new System.Drawing.Size(553, 39);
            this.pnlTabMenus.TabIndex = 1;
            // 
            // pnlTabButtons
            // 
            this.pnlTabButtons.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTabButtons.Location = new System.Drawing.Point(0, 5);
            this.pnlTabButtons.Name = "pnlTabButtons";
            this.pnlTabButtons.Size = new System.Drawing.Size(514, 34);
            this.pnlTabButtons.TabIndex = 8;
            this.pnlTabButtons.Resize += new System.EventHandler(this.pnlTabButtons_Resize);
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(514, 5);
            this.panel5.TabIndex = 9;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.btnAddCondition);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel6.Location = new System.Drawing.Point(514, 0);
            this.panel6.Name = "panel6";
            this.panel6.Padding = new System.Windows.Forms.Padding(3);
            this.panel6.Size = new System.Drawing.Size(39, 39);
            this.panel6.TabIndex = 10;
            // 
            // btnAddCondition
            // 
            this.btnAddCondition.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnAddCondition.BackgroundImage")));
            this.btnAddCondition.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnAddCondition.BackgroundSize = 0;
            this.btnAddCondition.DisabledImage = null;
            this.btnAddCondition.Dock = System.Windows.Forms.DockStyle.Fill;
            this.btnAddCondition.EnabledImage = null;
            this.btnAddCondition.FillColor = System.Drawing.Color.Transparent;
            this.btnAddCondition.FillColor2 = System.Drawing.Color.Transparent;
            this.btnAddCondition.FlatAppearance.BorderSize = 0;
            this.btnAddCondition.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnAddCondition.Image = ((System.Drawing.Image)(resources.GetObject("btnAddCondition.Image")));
            this.btnAddCondition.Location = new System.Drawing.Point(3, 3);
            this.btnAddCondition.Name = "btnAddCondition";
            this.btnAddCondition.Size = new System.Drawing.Size(33, 33);
            this.btnAddCondition.Style = Ralvero.Common.UI.ButtonStyle.Default;
            this.btnAddCondition.TabIndex = 7;
            this.btnAddCondition.UseVisualStyleBackColor = true;
            this.btnAddCondition.Click += new System.EventHandler(this.btnAddCondition_Click);
            // 
            // LoadEqualizeTab
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlTab);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "LoadEqualizeTab";
            this.Size = new System.Drawing.Size(553, 694);
            this.Load += new System.EventHandler(this.LoadEqualizeTab_Load);
            this.pnlTab.ResumeLayout(false);
            this.pnlTabMenus.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel pnlTab;
        private System.Windows.Forms.Panel pnlTabBody;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private System.Windows.Forms.Panel pnlTabMenus;
        private System.Windows.Forms.Panel pnlTabButtons;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel6;
        private EvlaTix.KMLib.Controls.KmButton btnAddCondition;
        private System.Windows.Forms.ToolTip toolTip;
    }
}
