namespace EvlaTix.McIndicatorMakePlugin.Forms
{
    partial class McIndicatorMakeForm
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(McIndicatorMakeForm));
            this.ctrlMcSelect = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.pnlViewTools = new Ralvero.Common.UI.LinerPanel();
            this.btnDelete = new EvlaTix.KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.btnCopy = new EvlaTix.KMLib.Controls.KmButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.btnEdit = new EvlaTix.KMLib.Controls.KmButton();
            this.panel2 = new System.Windows.Forms.Panel();
            this.btnNewCondition = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlEditTools = new Ralvero.Common.UI.LinerPanel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.panel7 = new System.Windows.Forms.Panel();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlContent = new System.Windows.Forms.Panel();
            this.ctrlMainTableView = new EvlaTix.McIndicatorMakePlugin.Ctrls.MainTableViewCtrl();
            this.ctrlEditConfigNavigation = new EvlaTix.McIndicatorMakePlugin.Ctrls.EditConfigNavigationCtrl();
            this.ctrlCurrentCondition = new EvlaTix.McIndicatorMakePlugin.Ctrls.CurrentConditionViewCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlViewTools.SuspendLayout();
            this.pnlEditTools.SuspendLayout();
            this.pnlContent.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.ctrlCurrentCondition);
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(3);
            this.pnlConfig.Size = new System.Drawing.Size(280, 613);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.pnlEditTools);
            this.pnlTool.Controls.Add(this.pnlViewTools);
            this.pnlTool.Size = new System.Drawing.Size(1264, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlContent);
            this.pnlMain.Location = new System.Drawing.Point(290, 38);
            this.pnlMain.Size = new System.Drawing.Size(974, 643);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 681);
            this.pnlBottom.Size = new System.Drawing.Size(1264, 0);
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = true;
            this.ctrlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMcSelect.Location = new System.Drawing.Point(3, 3);
            this.ctrlMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = int.MaxValue;
            this.ctrlMcSelect.Size = new System.Drawing.Size(274, 75);
            this.ctrlMcSelect.TabIndex = 85;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            // 
            // pnlViewTools
            // 
            this.pnlViewTools.AutoSize = true;
            this.pnlViewTools.Controls.Add(this.btnDelete);
            this.pnlViewTools.Controls.Add(this.panel4);
            this.pnlViewTools.Controls.Add(this.btnCopy);
            this.pnlViewTools.Controls.Add(this.panel3);
            this.pnlViewTools.Controls.Add(this.btnEdit);
            this.pnlViewTools.Controls.Add(this.panel2);
            this.pnlViewTools.Controls.Add(this.btnNewCondition);
            this.pnlViewTools.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlViewTools.Header.FontSize = 0F;
            this.pnlViewTools.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlViewTools.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlViewTools.Header.Text = "";
            this.pnlViewTools.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlViewTools.Header.Visible = false;
            this.pnlViewTools.Header.Width = 150;
            this.pnlViewTools.Location = new System.Drawing.Point(2, 2);
            this.pnlViewTools.Name = "pnlViewTools";
            this.pnlViewTools.Size = new System.Drawing.Size(518, 30);
            this.pnlViewTools.TabIndex = 9;
            this.pnlViewTools.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlViewTools.UnderlineVisible = false;
            // 
            // btnDelete
            // 
            this.btnDelete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnDelete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDelete.BackgroundImage")));
            this.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDelete.BackgroundSize = 0;
            this.btnDelete.DisabledImage = null;
            this.btnDelete.EnabledImage = null;
            this.btnDelete.FillColor = System.Drawing.Color.Transparent;
            this.btnDelete.FillColor2 = System.Drawing.Color.Transparent;
            this.btnDelete.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlViewTools.SetHorizontalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnDelete.Image = global::EvlaTix.McIndicatorMakePlugin.Properties.Resources.Delete20;
            this.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnDelete.Location = new System.Drawing.Point(395, 0);
            this.btnDelete.Name = "btnDelete";
            this.btnDelete.Size = new System.Drawing.Size(120, 30);
            this.btnDelete.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnDelete.TabIndex = 15;
            this.btnDelete.Text = "||削除||";
            this.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnDelete.UseVisualStyleBackColor = true;
            this.pnlViewTools.SetVerticalDock(this.btnDelete, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnDelete.Click += new System.EventHandler(this.btnDelete_Click);
            // 
            // panel4
            // 
            this.pnlViewTools.SetHorizontalDock(this.panel4, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel4.Location = new System.Drawing.Point(390, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(5, 30);
            this.panel4.TabIndex = 14;
            this.pnlViewTools.SetVerticalDock(this.panel4, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnCopy
            // 
            this.btnCopy.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnCopy.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCopy.BackgroundImage")));
            this.btnCopy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCopy.BackgroundSize = 0;
            this.btnCopy.DisabledImage = null;
            this.btnCopy.EnabledImage = null;
            this.btnCopy.FillColor = System.Drawing.Color.Transparent;
            this.btnCopy.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCopy.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlViewTools.SetHorizontalDock(this.btnCopy, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnCopy.Image = global::EvlaTix.McIndicatorMakePlugin.Properties.Resources.Copy20;
            this.btnCopy.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnCopy.Location = new System.Drawing.Point(270, 0);
            this.btnCopy.Name = "btnCopy";
            this.btnCopy.Size = new System.Drawing.Size(120, 30);
            this.btnCopy.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCopy.TabIndex = 13;
            this.btnCopy.Text = "||コピー||";
            this.btnCopy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCopy.UseVisualStyleBackColor = true;
            this.pnlViewTools.SetVerticalDock(this.btnCopy, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCopy.Click += new System.EventHandler(this.btnCopy_Click);
            // 
            // panel3
            // 
            this.pnlViewTools.SetHorizontalDock(this.panel3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel3.Location = new System.Drawing.Point(265, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(5, 30);
            this.panel3.TabIndex = 12;
            this.pnlViewTools.SetVerticalDock(this.panel3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnEdit
            // 
            this.btnEdit.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnEdit.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnEdit.BackgroundImage")));
            this.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnEdit.BackgroundSize = 0;
            this.btnEdit.DisabledImage = null;
            this.btnEdit.EnabledImage = null;
            this.btnEdit.FillColor = System.Drawing.Color.Transparent;
            this.btnEdit.FillColor2 = System.Drawing.Color.Transparent;
            this.btnEdit.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlViewTools.SetHorizontalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnEdit.Image = global::EvlaTix.McIndicatorMakePlugin.Properties.Resources.Edit20;
            this.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnEdit.Location = new System.Drawing.Point(145, 0);
            this.btnEdit.Name = "btnEdit";
            this.btnEdit.Size = new System.Drawing.Size(120, 30);
            this.btnEdit.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnEdit.TabIndex = 11;
            this.btnEdit.Text = "||編集||";
            this.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnEdit.UseVisualStyleBackColor = true;
            this.pnlViewTools.SetVerticalDock(this.btnEdit, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnEdit.Click += new System.EventHandler(this.btnEdit_Click);
            // 
            // panel2
            // 
            this.pnlViewTools.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel2.Location = new System.Drawing.Point(140, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(5, 30);
            this.panel2.TabIndex = 10;
            this.pnlViewTools.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnNewCondition
            // 
            this.btnNewCondition.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnNewCondition.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnNewCondition.BackgroundImage")));
            this.btnNewCondition.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnNewCondition.BackgroundSize = 0;
            this.btnNewCondition.DisabledImage = null;
            this.btnNewCondition.EnabledImage = null;
            this.btnNewCondition.FillColor = System.Drawing.Color.Transparent;
            this.btnNewCondition.FillColor2 = System.Drawing.Color.Transparent;
            this.btnNewCondition.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlViewTools.SetHorizontalDock(this.btnNewCondition, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnNewCondition.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnNewCondition.Location = new System.Drawing.Point(0, 0);
            this.btnNewCondition.Name = "btnNewCondition";
            this.btnNewCondition.Size = new System.Drawing.Size(140, 30);
            this.btnNewCondition.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnNewCondition.TabIndex = 9;
            this.btnNewCondition.Text = "||新規条件||";
            this.btnNewCondition.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnNewCondition.UseVisualStyleBackColor = true;
            this.pnlViewTools.SetVerticalDock(this.btnNewCondition, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnNewCondition.Click += new System.EventHandler(this.btnNewCondition_Click);
            // 
            // pnlEditTools
            // 
            this.pnlEditTools.AutoSize = true;
            this.pnlEditTools.Controls.Add(this.btnCancel);
            this.pnlEditTools.Controls.Add(this.panel7);
            this.pnlEditTools.Dock = System.Windows.Forms.DockStyle.Left;
            this.pnlEditTools.Header.FontSize = 0F;
            this.pnlEditTools.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlEditTools.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlEditTools.Header.Text = "";
            this.pnlEditTools.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlEditTools.Header.Visible = false;
            this.pnlEditTools.Header.Width = 150;
            this.pnlEditTools.Location = new System.Drawing.Point(520, 2);
            this.pnlEditTools.Name = "pnlEditTools";
            this.pnlEditTools.Size = new System.Drawing.Size(128, 30);
            this.pnlEditTools.TabIndex = 10;
            this.pnlEditTools.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlEditTools.UnderlineVisible = false;
            // 
            // btnCancel
            // 
            this.btnCancel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnCancel.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlEditTools.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnCancel.Location = new System.Drawing.Point(5, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(120, 30);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnCancel.TabIndex = 11;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnCancel.UseVisualStyleBackColor = true;
            this.pnlEditTools.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // panel7
            // 
            this.pnlEditTools.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.panel7.Location = new System.Drawing.Point(0, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(5, 30);
            this.panel7.TabIndex = 10;
            this.pnlEditTools.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // pnlContent
            // 
            this.pnlContent.Controls.Add(this.ctrlMainTableView);
            this.pnlContent.Controls.Add(this.ctrlEditConfigNavigation);
            this.pnlContent.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlContent.Location = new System.Drawing.Point(0, 0);
            this.pnlContent.Name = "pnlContent";
            this.pnlContent.Size = new System.Drawing.Size(974, 643);
            this.pnlContent.TabIndex = 2;
            // 
            // ctrlMainTableView
            // 
            this.ctrlMainTableView.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlMainTableView.Location = new System.Drawing.Point(0, 0);
            this.ctrlMainTableView.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
            this.ctrlMainTableView.Name = "ctrlMainTableView";
            this.ctrlMainTableView.Size = new System.Drawing.Size(974, 643);
            this.ctrlMainTableView.TabIndex = 0;
            // 
            // ctrlEditConfigNavigation
            // 
            this.ctrlEditConfigNavigation.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlEditConfigNavigation.Location = new System.Drawing.Point(0, 0);
            this.ctrlEditConfigNavigation.Margin = new System.Windows.Forms.Padding(6, 5, 6, 5);
            this.ctrlEditConfigNavigation.Name = "ctrlEditConfigNavigation";
            this.ctrlEditConfigNavigation.Size = new System.Drawing.Size(974, 643);
            this.ctrlEditConfigNavigation.TabIndex = 1;
            this.ctrlEditConfigNavigation.Visible = false;
            this.ctrlEditConfigNavigation.OnNavigated += new System.EventHandler<System.EventArgs>(this.ctrlEditConfigNavigation_OnNavigated);
            // 
            // ctrlCurrentCondition
            // 
            this.ctrlCurrentCondition.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ctrlCurrentCondition.Location = new System.Drawing.Point(3, 78);
            this.ctrlCurrentCondition.Name = "ctrlCurrentCondition";
            this.ctrlCurrentCondition.Size = new System.Drawing.Size(274, 532);
            this.ctrlCurrentCondition.TabIndex = 86;
            // 
            // McIndicatorMakeForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1264, 681);
            this.ConfigPanelWidth = 280;
            this.ConfigTitle = "||検索条件||";
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "McIndicatorMakeForm";
            this.Text = "||設備管理指標作成||";
            this.Load += new System.EventHandler(this.McIndicatorMakeForm_Load);
            this.Shown += new System.EventHandler(this.McIndicatorMakeForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlViewTools.ResumeLayout(false);
            this.pnlEditTools.ResumeLayout(false);
            this.pnlContent.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private EvlaTix.KMV.Controls.CheckableMcSelectCtrl ctrlMcSelect;
        private Ralvero.Common.UI.LinerPanel pnlViewTools;
        private EvlaTix.KMLib.Controls.KmButton btnNewCondition;
        private EvlaTix.KMLib.Controls.KmButton btnDelete;
        private System.Windows.Forms.Panel panel4;
        private EvlaTix.KMLib.Controls.KmButton btnCopy;
        private System.Windows.Forms.Panel panel3;
        private EvlaTix.KMLib.Controls.KmButton btnEdit;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel pnlEditTools;
        private System.Windows.Forms.Panel panel7;
        private EvlaTix.McIndicatorMakePlugin.Ctrls.MainTableViewCtrl ctrlMainTableView;
        private EvlaTix.McIndicatorMakePlugin.Ctrls.EditConfigNavigationCtrl ctrlEditConfigNavigation;
        private Ralvero.Common.UI.Editor editor;
        private EvlaTix.KMLib.Controls.KmButton btnCancel;
        private System.Windows.Forms.Panel pnlContent;
        private EvlaTix.McIndicatorMakePlugin.Ctrls.CurrentConditionViewCtrl ctrlCurrentCondition;
    }
}
