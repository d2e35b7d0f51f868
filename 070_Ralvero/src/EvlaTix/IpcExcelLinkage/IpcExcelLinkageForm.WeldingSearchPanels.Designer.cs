namespace EvlaTix.IpcExcelLinkage
{
    public partial class IpcExcelLinkageForm
    {
        private void InitializeComponentPart4()
        {            
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(IpcExcelLinkageForm));
            // 
            // protrudingLengths
            // 
            this.protrudingLengths.Size = new System.Drawing.Size(302, 20);
            this.protrudingLengths.TabIndex = 10;
            // 
            // panel9
            // 
            this.panel9.Controls.Add(this.pnlProtrudingLength2);
            this.panel9.Controls.Add(this.chkProtrudingLength);
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 0);
            this.panel9.Margin = new System.Windows.Forms.Padding(4);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(312, 32);
            this.panel9.TabIndex = 5;
            // 
            // pnlProtrudingLength2
            // 
            this.pnlProtrudingLength2.AutoScrollControlIntoView = true;
            this.pnlProtrudingLength2.BackColor = System.Drawing.Color.Transparent;
            this.pnlProtrudingLength2.BorderColor = System.Drawing.Color.Black;
            this.pnlProtrudingLength2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlProtrudingLength2.BorderWidth = 0;
            this.pnlProtrudingLength2.Curvature = 0;
            this.pnlProtrudingLength2.Cutting = 0;
            this.pnlProtrudingLength2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlProtrudingLength2.FillColor = System.Drawing.Color.Transparent;
            this.pnlProtrudingLength2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlProtrudingLength2.FillColor2Position = 0.5F;
            this.pnlProtrudingLength2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlProtrudingLength2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlProtrudingLength2.Location = new System.Drawing.Point(175, 0);
            this.pnlProtrudingLength2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlProtrudingLength2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlProtrudingLength2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlProtrudingLength2.MouseWheelEnabled = true;
            this.pnlProtrudingLength2.Name = "pnlProtrudingLength2";
            this.pnlProtrudingLength2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlProtrudingLength2.SeparatorWidth = 1;
            this.pnlProtrudingLength2.ShowHSeparator = true;
            this.pnlProtrudingLength2.ShowVSeparator = false;
            this.pnlProtrudingLength2.Size = new System.Drawing.Size(137, 32);
            this.pnlProtrudingLength2.TabIndex = 5;
            this.pnlProtrudingLength2.UseCurvatureLeftBottom = true;
            this.pnlProtrudingLength2.UseCurvatureLeftTop = true;
            this.pnlProtrudingLength2.UseCurvatureRightBottom = true;
            this.pnlProtrudingLength2.UseCurvatureRightTop = true;
            this.pnlProtrudingLength2.UseCuttingLeftBottom = true;
            this.pnlProtrudingLength2.UseCuttingLeftTop = true;
            this.pnlProtrudingLength2.UseCuttingRightBottom = true;
            this.pnlProtrudingLength2.UseCuttingRightTop = true;
            // 
            // chkProtrudingLength
            // 
            this.chkProtrudingLength.AutoSize = true;
            this.chkProtrudingLength.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkProtrudingLength.BackgroundImage")));
            this.chkProtrudingLength.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkProtrudingLength.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkProtrudingLength.FillColor = System.Drawing.Color.Transparent;
            this.chkProtrudingLength.FillColor2 = System.Drawing.Color.Transparent;
            this.chkProtrudingLength.Location = new System.Drawing.Point(0, 0);
            this.chkProtrudingLength.Margin = new System.Windows.Forms.Padding(4);
            this.chkProtrudingLength.Name = "chkProtrudingLength";
            this.chkProtrudingLength.PressColorRate = 80;
            this.chkProtrudingLength.Size = new System.Drawing.Size(175, 32);
            this.chkProtrudingLength.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.chkProtrudingLength.TabIndex = 0;
            this.chkProtrudingLength.Text = "||突き出し長さ||";
            this.chkProtrudingLength.UseVisualStyleBackColor = true;
            this.chkProtrudingLength.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlTorchName
            // 
            this.pnlTorchName.AutoSize = true;
            this.pnlTorchName.Controls.Add(this.pnlTorchNameSearch);
            this.pnlTorchName.Controls.Add(this.panel10);
            this.pnlTorchName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTorchName.Location = new System.Drawing.Point(6, 2603);
            this.pnlTorchName.Name = "pnlTorchName";
            this.pnlTorchName.Size = new System.Drawing.Size(312, 92);
            this.pnlTorchName.TabIndex = 57;
            // 
            // pnlTorchNameSearch
            // 
            this.pnlTorchNameSearch.Controls.Add(this.btnTorchName);
            this.pnlTorchNameSearch.Controls.Add(this.lblSelectedTorchName);
            this.pnlTorchNameSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTorchNameSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlTorchNameSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlTorchNameSearch.Name = "pnlTorchNameSearch";
            this.pnlTorchNameSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlTorchNameSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlTorchNameSearch.TabIndex = 6;
            this.pnlTorchNameSearch.Visible = false;
            // 
            // btnTorchName
            // 
            this.btnTorchName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnTorchName.BackgroundImage")));
            this.btnTorchName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnTorchName.BackgroundSize = 0;
            this.btnTorchName.DisabledImage = null;
            this.btnTorchName.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnTorchName.EnabledImage = null;
            this.btnTorchName.FillColor = System.Drawing.Color.Transparent;
            this.btnTorchName.FillColor2 = System.Drawing.Color.Transparent;
            this.btnTorchName.FlatAppearance.BorderSize = 0;
            this.btnTorchName.Location = new System.Drawing.Point(152, 30);
            this.btnTorchName.Margin = new System.Windows.Forms.Padding(4);
            this.btnTorchName.Name = "btnTorchName";
            this.btnTorchName.Size = new System.Drawing.Size(160, 30);
            this.btnTorchName.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.btnTorchName.TabIndex = 2;
            this.btnTorchName.Text = "||トーチ名称選択||";
            this.btnTorchName.UseVisualStyleBackColor = true;
            this.btnTorchName.Click += new System.EventHandler(this.btnTorchName_Click);
            // 
            // lblSelectedTorchName
            // 
            this.lblSelectedTorchName.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedTorchName.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedTorchName.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedTorchName.Name = "lblSelectedTorchName";
            this.lblSelectedTorchName.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedTorchName.TabIndex = 6;
            this.lblSelectedTorchName.Text = "||検索トーチ名称||";
            this.lblSelectedTorchName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedTorchName.Click += new System.EventHandler(this.lblSelectedTorchName_Click);
            // 
            // panel10
            // 
            this.panel10.Controls.Add(this.pnlTorchName2);
            this.panel10.Controls.Add(this.chkTorchName);
            this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel10.Location = new System.Drawing.Point(0, 0);
            this.panel10.Margin = new System.Windows.Forms.Padding(4);
            this.panel10.Name = "panel10";
            this.panel10.Size = new System.Drawing.Size(312, 32);
            this.panel10.TabIndex = 5;
            // 
            // pnlTorchName2
            // 
            this.pnlTorchName2.AutoScrollControlIntoView = true;
            this.pnlTorchName2.BackColor = System.Drawing.Color.Transparent;
            this.pnlTorchName2.BorderColor = System.Drawing.Color.Black;
            this.pnlTorchName2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlTorchName2.BorderWidth = 0;
            this.pnlTorchName2.Curvature = 0;
            this.pnlTorchName2.Cutting = 0;
            this.pnlTorchName2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlTorchName2.FillColor = System.Drawing.Color.Transparent;
            this.pnlTorchName2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlTorchName2.FillColor2Position = 0.5F;
            this.pnlTorchName2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlTorchName2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlTorchName2.Location = new System.Drawing.Point(155, 0);
            this.pnlTorchName2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlTorchName2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlTorchName2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlTorchName2.MouseWheelEnabled = true;
            this.pnlTorchName2.Name = "pnlTorchName2";
            this.pnlTorchName2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlTorchName2.SeparatorWidth = 1;
            this.pnlTorchName2.ShowHSeparator = true;
            this.pnlTorchName2.ShowVSeparator = false;
            this.pnlTorchName2.Size = new System.Drawing.Size(157, 32);
            this.pnlTorchName2.TabIndex = 5;
            this.pnlTorchName2.UseCurvatureLeftBottom = true;
            this.pnlTorchName2.UseCurvatureLeftTop = true;
            this.pnlTorchName2.UseCurvatureRightBottom = true;
            this.pnlTorchName2.UseCurvatureRightTop = true;
            this.pnlTorchName2.UseCuttingLeftBottom = true;
            this.pnlTorchName2.UseCuttingLeftTop = true;
            this.pnlTorchName2.UseCuttingRightBottom = true;
            this.pnlTorchName2.UseCuttingRightTop = true;
            // 
            // chkTorchName
            // 
            this.chkTorchName.AutoSize = true;
            this.chkTorchName.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkTorchName.BackgroundImage")));
            this.chkTorchName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkTorchName.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkTorchName.FillColor = System.Drawing.Color.Transparent;
            this.chkTorchName.FillColor2 = System.Drawing.Color.Transparent;
            this.chkTorchName.Location = new System.Drawing.Point(0, 0);
            this.chkTorchName.Margin = new System.Windows.Forms.Padding(4);
            this.chkTorchName.Name = "chkTorchName";
            this.chkTorchName.PressColorRate = 80;
            this.chkTorchName.Size = new System.Drawing.Size(155, 32);
            this.chkTorchName.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.chkTorchName.TabIndex = 0;
            this.chkTorchName.Text = "||トーチ名称||";
            this.chkTorchName.UseVisualStyleBackColor = true;
            this.chkTorchName.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlLabel
            // 
            this.pnlLabel.AutoSize = true;
            this.pnlLabel.Controls.Add(this.pnlLabelSearch);
            this.pnlLabel.Controls.Add(this.panel13);
            this.pnlLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLabel.Location = new System.Drawing.Point(6, 2695);
            this.pnlLabel.Name = "pnlLabel";
            this.pnlLabel.Size = new System.Drawing.Size(312, 92);
            this.pnlLabel.TabIndex = 58;
            // 
            // pnlLabelSearch
            // 
            this.pnlLabelSearch.Controls.Add(this.btnLabel);
            this.pnlLabelSearch.Controls.Add(this.lblSelectedLabel);
            this.pnlLabelSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLabelSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlLabelSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlLabelSearch.Name = "pnlLabelSearch";
            this.pnlLabelSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlLabelSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlLabelSearch.TabIndex = 6;
            this.pnlLabelSearch.Visible = false;
            // 
            // btnLabel
            // 
            this.btnLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnLabel.BackgroundImage")));
            this.btnLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnLabel.BackgroundSize = 0;
            this.btnLabel.DisabledImage = null;
            this.btnLabel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnLabel.EnabledImage = null;
            this.btnLabel.FillColor = System.Drawing.Color.Transparent;
            this.btnLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnLabel.FlatAppearance.BorderSize = 0;
            this.btnLabel.Location = new System.Drawing.Point(152, 30);
            this.btnLabel.Margin = new System.Windows.Forms.Padding(4);
            this.btnLabel.Name = "btnLabel";
            this.btnLabel.Size = new System.Drawing.Size(160, 30);
            this.btnLabel.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.btnLabel.TabIndex = 2;
            this.btnLabel.Text = "||ラベル選択||";
            this.btnLabel.UseVisualStyleBackColor = true;
            this.btnLabel.Click += new System.EventHandler(this.btnLabel_Click);
            // 
            // lblSelectedLabel
            // 
            this.lblSelectedLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedLabel.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedLabel.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedLabel.Name = "lblSelectedLabel";
            this.lblSelectedLabel.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedLabel.TabIndex = 6;
            this.lblSelectedLabel.Text = "||検索ラベル||";
            this.lblSelectedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedLabel.Click += new System.EventHandler(this.lblSelectedLabel_Click);
            // 
            // panel13
            // 
            this.panel13.Controls.Add(this.pnlLabel2);
            this.panel13.Controls.Add(this.chkLabel);
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 0);
            this.panel13.Margin = new System.Windows.Forms.Padding(4);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(312, 32);
            this.panel13.TabIndex = 5;
            // 
            // pnlLabel2
            // 
            this.pnlLabel2.AutoScrollControlIntoView = true;
            this.pnlLabel2.BackColor = System.Drawing.Color.Transparent;
            this.pnlLabel2.BorderColor = System.Drawing.Color.Black;
            this.pnlLabel2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlLabel2.BorderWidth = 0;
            this.pnlLabel2.Curvature = 0;
            this.pnlLabel2.Cutting = 0;
            this.pnlLabel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlLabel2.FillColor = System.Drawing.Color.Transparent;
            this.pnlLabel2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlLabel2.FillColor2Position = 0.5F;
            this.pnlLabel2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlLabel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlLabel2.Location = new System.Drawing.Point(110, 0);
            this.pnlLabel2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlLabel2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlLabel2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlLabel2.MouseWheelEnabled = true;
            this.pnlLabel2.Name = "pnlLabel2";
            this.pnlLabel2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlLabel2.SeparatorWidth = 1;
            this.pnlLabel2.ShowHSeparator = true;
            this.pnlLabel2.ShowVSeparator = false;
            this.pnlLabel2.Size = new System.Drawing.Size(202, 32);
            this.pnlLabel2.TabIndex = 5;
            this.pnlLabel2.UseCurvatureLeftBottom = true;
            this.pnlLabel2.UseCurvatureLeftTop = true;
            this.pnlLabel2.UseCurvatureRightBottom = true;
            this.pnlLabel2.UseCurvatureRightTop = true;
            this.pnlLabel2.UseCuttingLeftBottom = true;
            this.pnlLabel2.UseCuttingLeftTop = true;
            this.pnlLabel2.UseCuttingRightBottom = true;
            this.pnlLabel2.UseCuttingRightTop = true;
            // 
            // chkLabel
            // 
            this.chkLabel.AutoSize = true;
            this.chkLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkLabel.BackgroundImage")));
            this.chkLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkLabel.FillColor = System.Drawing.Color.Transparent;
            this.chkLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.chkLabel.Location = new System.Drawing.Point(0, 0);
            this.chkLabel.Margin = new System.Windows.Forms.Padding(4);
            this.chkLabel.Name = "chkLabel";
            this.chkLabel.PressColorRate = 80;
            this.chkLabel.Size = new System.Drawing.Size(110, 32);
            this.chkLabel.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.chkLabel.TabIndex = 0;
            this.chkLabel.Text = "||ラベル||";
            this.chkLabel.UseVisualStyleBackColor = true;
            this.chkLabel.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlJointLabel
            // 
            this.pnlJointLabel.AutoSize = true;
            this.pnlJointLabel.Controls.Add(this.pnlJointLabelSearch);
            this.pnlJointLabel.Controls.Add(this.panel14);
            this.pnlJointLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlJointLabel.Location = new System.Drawing.Point(6, 2787);
            this.pnlJointLabel.Name = "pnlJointLabel";
            this.pnlJointLabel.Size = new System.Drawing.Size(312, 92);
            this.pnlJointLabel.TabIndex = 59;
            // 
            // pnlJointLabelSearch
            // 
            this.pnlJointLabelSearch.Controls.Add(this.btnJointLabel);
            this.pnlJointLabelSearch.Controls.Add(this.lblSelectedJointLabel);
            this.pnlJointLabelSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlJointLabelSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlJointLabelSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlJointLabelSearch.Name = "pnlJointLabelSearch";
            this.pnlJointLabelSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlJointLabelSearch.Size = new System.Drawing.Size(312, 60);
            this.pnlJointLabelSearch.TabIndex = 6;
            this.pnlJointLabelSearch.Visible = false;
            // 
            // btnJointLabel
            // 
            this.btnJointLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnJointLabel.BackgroundImage")));
            this.btnJointLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnJointLabel.BackgroundSize = 0;
            this.btnJointLabel.DisabledImage = null;
            this.btnJointLabel.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnJointLabel.EnabledImage = null;
            this.btnJointLabel.FillColor = System.Drawing.Color.Transparent;
            this.btnJointLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.btnJointLabel.FlatAppearance.BorderSize = 0;
            this.btnJointLabel.Location = new System.Drawing.Point(152, 30);
            this.btnJointLabel.Margin = new System.Windows.Forms.Padding(4);
            this.btnJointLabel.Name = "btnJointLabel";
            this.btnJointLabel.Size = new System.Drawing.Size(160, 30);
            this.btnJointLabel.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.btnJointLabel.TabIndex = 2;
            this.btnJointLabel.Text = "||継手ラベル選択||";
            this.btnJointLabel.UseVisualStyleBackColor = true;
            this.btnJointLabel.Click += new System.EventHandler(this.btnJointLabel_Click);
            // 
            // lblSelectedJointLabel
            // 
            this.lblSelectedJointLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblSelectedJointLabel.Location = new System.Drawing.Point(10, 0);
            this.lblSelectedJointLabel.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.lblSelectedJointLabel.Name = "lblSelectedJointLabel";
            this.lblSelectedJointLabel.Size = new System.Drawing.Size(302, 30);
            this.lblSelectedJointLabel.TabIndex = 6;
            this.lblSelectedJointLabel.Text = "||検索継手ラベル||";
            this.lblSelectedJointLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.lblSelectedJointLabel.Click += new System.EventHandler(this.lblSelectedJointLabel_Click);
            // 
            // panel14
            // 
            this.panel14.Controls.Add(this.pnlJointLabel2);
            this.panel14.Controls.Add(this.chkJointLabel);
            this.panel14.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel14.Location = new System.Drawing.Point(0, 0);
            this.panel14.Margin = new System.Windows.Forms.Padding(4);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(312, 32);
            this.panel14.TabIndex = 5;
            // 
            // pnlJointLabel2
            // 
            this.pnlJointLabel2.AutoScrollControlIntoView = true;
            this.pnlJointLabel2.BackColor = System.Drawing.Color.Transparent;
            this.pnlJointLabel2.BorderColor = System.Drawing.Color.Black;
            this.pnlJointLabel2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlJointLabel2.BorderWidth = 0;
            this.pnlJointLabel2.Curvature = 0;
            this.pnlJointLabel2.Cutting = 0;
            this.pnlJointLabel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlJointLabel2.FillColor = System.Drawing.Color.Transparent;
            this.pnlJointLabel2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlJointLabel2.FillColor2Position = 0.5F;
            this.pnlJointLabel2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlJointLabel2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlJointLabel2.Location = new System.Drawing.Point(156, 0);
            this.pnlJointLabel2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlJointLabel2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlJointLabel2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlJointLabel2.MouseWheelEnabled = true;
            this.pnlJointLabel2.Name = "pnlJointLabel2";
            this.pnlJointLabel2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlJointLabel2.SeparatorWidth = 1;
            this.pnlJointLabel2.ShowHSeparator = true;
            this.pnlJointLabel2.ShowVSeparator = false;
            this.pnlJointLabel2.Size = new System.Drawing.Size(156, 32);
            this.pnlJointLabel2.TabIndex = 5;
            this.pnlJointLabel2.UseCurvatureLeftBottom = true;
            this.pnlJointLabel2.UseCurvatureLeftTop = true;
            this.pnlJointLabel2.UseCurvatureRightBottom = true;
            this.pnlJointLabel2.UseCurvatureRightTop = true;
            this.pnlJointLabel2.UseCuttingLeftBottom = true;
            this.pnlJointLabel2.UseCuttingLeftTop = true;
            this.pnlJointLabel2.UseCuttingRightBottom = true;
            this.pnlJointLabel2.UseCuttingRightTop = true;
            // 
            // chkJointLabel
            // 
            this.chkJointLabel.AutoSize = true;
            this.chkJointLabel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkJointLabel.BackgroundImage")));
            this.chkJointLabel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkJointLabel.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkJointLabel.FillColor = System.Drawing.Color.Transparent;
            this.chkJointLabel.FillColor2 = System.Drawing.Color.Transparent;
            this.chkJointLabel.Location = new System.Drawing.Point(0, 0);
            this.chkJointLabel.Margin = new System.Windows.Forms.Padding(4);
            this.chkJointLabel.Name = "chkJointLabel";
            this.chkJointLabel.PressColorRate = 80;
            this.chkJointLabel.Size = new System.Drawing.Size(156, 32);
            this.chkJointLabel.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.chkJointLabel.TabIndex = 0;
            this.chkJointLabel.Text = "||継手ラベル||";
            this.chkJointLabel.UseVisualStyleBackColor = true;
            this.chkJointLabel.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlWireType
            // 
            this.pnlWireType.AutoSize = true;
            this.pnlWireType.Controls.Add(this.pnlWireTypeSearch);
            this.pnlWireType.Controls.Add(this.panel19);
            this.pnlWireType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireType.Location = new System.Drawing.Point(6, 2447);
            this.pnlWireType.Name = "pnlWireType";
            this.pnlWireType.Size = new System.Drawing.Size(312, 52);
            this.pnlWireType.TabIndex = 62;
            // 
            // pnlWireTypeSearch
            // 
            this.pnlWireTypeSearch.AutoSize = true;
            this.pnlWireTypeSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlWireTypeSearch.Controls.Add(this.wireTypes);
            this.pnlWireTypeSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlWireTypeSearch.Location = new System.Drawing.Point(0, 32);
            this.pnlWireTypeSearch.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireTypeSearch.Name = "pnlWireTypeSearch";
            this.pnlWireTypeSearch.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.pnlWireTypeSearch.Size = new System.Drawing.Size(312, 20);
            this.pnlWireTypeSearch.TabIndex = 6;
            this.pnlWireTypeSearch.Visible = false;
            // 
            // wireTypes
            // 
            this.wireTypes.AutoSize = true;
            this.wireTypes.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.wireTypes.Dock = System.Windows.Forms.DockStyle.Top;
            this.wireTypes.ItemDock = System.Windows.Forms.DockStyle.Top;
            this.wireTypes.Location = new System.Drawing.Point(10, 0);
            this.wireTypes.Margin = new System.Windows.Forms.Padding(4);
            this.wireTypes.MinimumSize = new System.Drawing.Size(0, 20);
            this.wireTypes.Name = "wireTypes";
            this.wireTypes.Size = new System.Drawing.Size(302, 20);
            this.wireTypes.TabIndex = 8;
            // 
            // panel19
            // 
            this.panel19.Controls.Add(this.pnlWireType2);
            this.panel19.Controls.Add(this.chkWireType);
            this.panel19.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel19.Location = new System.Drawing.Point(0, 0);
            this.panel19.Margin = new System.Windows.Forms.Padding(4);
            this.panel19.Name = "panel19";
            this.panel19.Size = new System.Drawing.Size(312, 32);
            this.panel19.TabIndex = 5;
            // 
            // pnlWireType2
            // 
            this.pnlWireType2.AutoScrollControlIntoView = true;
            this.pnlWireType2.BackColor = System.Drawing.Color.Transparent;
            this.pnlWireType2.BorderColor = System.Drawing.Color.Black;
            this.pnlWireType2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlWireType2.BorderWidth = 0;
            this.pnlWireType2.Curvature = 0;
            this.pnlWireType2.Cutting = 0;
            this.pnlWireType2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlWireType2.FillColor = System.Drawing.Color.Transparent;
            this.pnlWireType2.FillColor2 = System.Drawing.Color.Transparent;
            this.pnlWireType2.FillColor2Position = 0.5F;
            this.pnlWireType2.FillColor3 = System.Drawing.Color.Empty;
            this.pnlWireType2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.pnlWireType2.Location = new System.Drawing.Point(159, 0);
            this.pnlWireType2.Margin = new System.Windows.Forms.Padding(4);
            this.pnlWireType2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlWireType2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlWireType2.MouseWheelEnabled = true;
            this.pnlWireType2.Name = "pnlWireType2";
            this.pnlWireType2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlWireType2.SeparatorWidth = 1;
            this.pnlWireType2.ShowHSeparator = true;
            this.pnlWireType2.ShowVSeparator = false;
            this.pnlWireType2.Size = new System.Drawing.Size(153, 32);
            this.pnlWireType2.TabIndex = 5;
            this.pnlWireType2.UseCurvatureLeftBottom = true;
            this.pnlWireType2.UseCurvatureLeftTop = true;
            this.pnlWireType2.UseCurvatureRightBottom = true;
            this.pnlWireType2.UseCurvatureRightTop = true;
            this.pnlWireType2.UseCuttingLeftBottom = true;
            this.pnlWireType2.UseCuttingLeftTop = true;
            this.pnlWireType2.UseCuttingRightBottom = true;
            this.pnlWireType2.UseCuttingRightTop = true;
            // 
            // chkWireType
            // 
            this.chkWireType.AutoSize = true;
            this.chkWireType.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkWireType.BackgroundImage")));
            this.chkWireType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkWireType.Dock = System.Windows.Forms.DockStyle.Left;
            this.chkWireType.FillColor = System.Drawing.Color.Transparent;
            this.chkWireType.FillColor2 = System.Drawing.Color.Transparent;
            this.chkWireType.Location = new System.Drawing.Point(0, 0);
            this.chkWireType.Margin = new System.Windows.Forms.Padding(4);
            this.chkWireType.Name = "chkWireType";
            this.chkWireType.PressColorRate = 80;
            this.chkWireType.Size = new System.Drawing.Size(159, 32);
            this.chkWireType.Style = Ralvero.Common.UI.ButtonStyle.BackgroundDrawing;
            this.chkWireType.TabIndex = 0;
            this.chkWireType.Text = "||ワイヤタイプ||";
            this.chkWireType.UseVisualStyleBackColor = true;
            this.chkWireType.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // sCtrlFMmRev
            // 
            this.sCtrlFMmRev.AutoSize = true;
            this.sCtrlFMmRev.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sCtrlFMmRev.Dock = System.Windows.Forms.DockStyle.Top;
            this.sCtrlFMmRev.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sCtrlFMmRev.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.sCtrlFMmRev.Location = new System.Drawing.Point(6, 4003);
            this.sCtrlFMmRev.Margin = new System.Windows.Forms.Padding(0);
            this.sCtrlFMmRev.Name = "sCtrlFMmRev";
            this.sCtrlFMmRev.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.sCtrlFMmRev.Prefix = "";
            this.sCtrlFMmRev.Size = new System.Drawing.Size(312, 106);
            this.sCtrlFMmRev.TabIndex = 69;
            this.sCtrlFMmRev.Text = "F[mm/rev]";
            this.sCtrlFMmRev.TitleCheckBoxVisible = true;
            this.sCtrlFMmRev.TitleChecked = true;
            this.sCtrlFMmRev.UnitStr = "mm/rev";
            // 
            // sCtrlFMmMin
            // 
            this.sCtrlFMmMin.AutoSize = true;
            this.sCtrlFMmMin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sCtrlFMmMin.Dock = System.Windows.Forms.DockStyle.Top;
            this.sCtrlFMmMin.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sCtrlFMmMin.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.sCtrlFMmMin.Location = new System.Drawing.Point(6, 3897);
            this.sCtrlFMmMin.Margin = new System.Windows.Forms.Padding(0);
            this.sCtrlFMmMin.Name = "sCtrlFMmMin";
            this.sCtrlFMmMin.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.sCtrlFMmMin.Prefix = "";
            this.sCtrlFMmMin.Size = new System.Drawing.Size(312, 106);
            this.sCtrlFMmMin.TabIndex = 68;
            this.sCtrlFMmMin.Text = "F[mm/min]";
            this.sCtrlFMmMin.TitleCheckBoxVisible = true;
            this.sCtrlFMmMin.TitleChecked = true;
            this.sCtrlFMmMin.UnitStr = "mm/min";
            // 
            // sCtrlModalF
            // 
            this.sCtrlModalF.AutoSize = true;
            this.sCtrlModalF.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sCtrlModalF.Dock = System.Windows.Forms.DockStyle.Top;
            this.sCtrlModalF.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sCtrlModalF.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.sCtrlModalF.Location = new System.Drawing.Point(6, 3791);
            this.sCtrlModalF.Margin = new System.Windows.Forms.Padding(0);
            this.sCtrlModalF.Name = "sCtrlModalF";
            this.sCtrlModalF.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.sCtrlModalF.Prefix = "";
            this.sCtrlModalF.Size = new System.Drawing.Size(312, 106);
            this.sCtrlModalF.TabIndex = 67;
            this.sCtrlModalF.Text = "||モーダルF||";
            this.sCtrlModalF.TitleCheckBoxVisible = true;
            this.sCtrlModalF.TitleChecked = true;
            this.sCtrlModalF.UnitStr = "";
            // 
            // ctrlG9495
            // 
            this.ctrlG9495.AutoSize = true;
            this.ctrlG9495.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlG9495.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlG9495.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlG9495.Location = new System.Drawing.Point(6, 3759);
            this.ctrlG9495.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlG9495.Name = "ctrlG9495";
            this.ctrlG9495.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlG9495.Size = new System.Drawing.Size(312, 32);
            this.ctrlG9495.TabIndex = 64;
            this.ctrlG9495.Text = "G94/G95";
            this.ctrlG9495.TitleCheckBoxVisible = true;
            this.ctrlG9495.TitleChecked = true;
            // 
            // sCtrlSMPerMin
            // 
            this.sCtrlSMPerMin.AutoSize = true;
            this.sCtrlSMPerMin.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sCtrlSMPerMin.Dock = System.Windows.Forms.DockStyle.Top;
            this.sCtrlSMPerMin.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sCtrlSMPerMin.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.sCtrlSMPerMin.Location = new System.Drawing.Point(6, 3653);
            this.sCtrlSMPerMin.Margin = new System.Windows.Forms.Padding(0);
            this.sCtrlSMPerMin.Name = "sCtrlSMPerMin";
            this.sCtrlSMPerMin.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.sCtrlSMPerMin.Prefix = "";
            this.sCtrlSMPerMin.Size = new System.Drawing.Size(312, 106);
            this.sCtrlSMPerMin.TabIndex = 66;
            this.sCtrlSMPerMin.Text = "S[m/min]";
            this.sCtrlSMPerMin.TitleCheckBoxVisible = true;
            this.sCtrlSMPerMin.TitleChecked = true;
            this.sCtrlSMPerMin.UnitStr = "m/min";
            // 
            // sCtrlSRpm
            // 
            this.sCtrlSRpm.AutoSize = true;
            this.sCtrlSRpm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sCtrlSRpm.Dock = System.Windows.Forms.DockStyle.Top;
            this.sCtrlSRpm.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sCtrlSRpm.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.sCtrlSRpm.Location = new System.Drawing.Point(6, 3547);
            this.sCtrlSRpm.Margin = new System.Windows.Forms.Padding(0);
            this.sCtrlSRpm.Name = "sCtrlSRpm";
            this.sCtrlSRpm.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.sCtrlSRpm.Prefix = "";
            this.sCtrlSRpm.Size = new System.Drawing.Size(312, 106);
            this.sCtrlSRpm.TabIndex = 65;
            this.sCtrlSRpm.Text = "S[rpm]";
            this.sCtrlSRpm.TitleCheckBoxVisible = true;
            this.sCtrlSRpm.TitleChecked = true;
            this.sCtrlSRpm.UnitStr = "rpm";
            // 
            // sCtrlModalS
            // 
            this.sCtrlModalS.AutoSize = true;
            this.sCtrlModalS.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sCtrlModalS.Dock = System.Windows.Forms.DockStyle.Top;
            this.sCtrlModalS.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sCtrlModalS.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.sCtrlModalS.Location = new System.Drawing.Point(6, 3441);
            this.sCtrlModalS.Margin = new System.Windows.Forms.Padding(0);
            this.sCtrlModalS.Name = "sCtrlModalS";
            this.sCtrlModalS.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.sCtrlModalS.Prefix = "";
            this.sCtrlModalS.Size = new System.Drawing.Size(312, 106);
            this.sCtrlModalS.TabIndex = 3;
            this.sCtrlModalS.Text = "||モーダルS||";
            this.sCtrlModalS.TitleCheckBoxVisible = true;
            this.sCtrlModalS.TitleChecked = true;
            this.sCtrlModalS.UnitStr = null;
            // 
            // ctrlG9697
            // 
            this.ctrlG9697.AutoSize = true;
            this.ctrlG9697.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlG9697.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlG9697.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlG9697.Location = new System.Drawing.Point(6, 3409);
            this.ctrlG9697.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlG9697.Name = "ctrlG9697";
            this.ctrlG9697.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlG9697.Size = new System.Drawing.Size(312, 32);
            this.ctrlG9697.TabIndex = 63;
            this.ctrlG9697.Text = "G96/G97";
            this.ctrlG9697.TitleCheckBoxVisible = true;
            this.ctrlG9697.TitleChecked = true;
            // 
            // selectToolMakerCtrl
            // 
            this.selectToolMakerCtrl.AutoSize = true;
            this.selectToolMakerCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.selectToolMakerCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.selectToolMakerCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.selectToolMakerCtrl.Location = new System.Drawing.Point(6, 4858);
            this.selectToolMakerCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.selectToolMakerCtrl.Name = "selectToolMakerCtrl";
            this.selectToolMakerCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.selectToolMakerCtrl.Size = new System.Drawing.Size(312, 32);
            this.selectToolMakerCtrl.TabIndex = 15;
            this.selectToolMakerCtrl.Text = "||工具メーカー名||";
            this.selectToolMakerCtrl.TitleCheckBoxVisible = true;
            this.selectToolMakerCtrl.TitleChecked = false;
            // 
            // wireFeedRateRangeCtrl
            // 
            this.wireFeedRateRangeCtrl.AutoSize = true;
            this.wireFeedRateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.wireFeedRateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.wireFeedRateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.wireFeedRateRangeCtrl.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.wireFeedRateRangeCtrl.Location = new System.Drawing.Point(6, 2985);
            this.wireFeedRateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.wireFeedRateRangeCtrl.Name = "wireFeedRateRangeCtrl";
            this.wireFeedRateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.wireFeedRateRangeCtrl.Prefix = "";
            this.wireFeedRateRangeCtrl.Size = new System.Drawing.Size(312, 106);
            this.wireFeedRateRangeCtrl.TabIndex = 75;
            this.wireFeedRateRangeCtrl.Text = "||ワイヤ送給量||";
            this.wireFeedRateRangeCtrl.TitleCheckBoxVisible = true;
            this.wireFeedRateRangeCtrl.TitleChecked = true;
            this.wireFeedRateRangeCtrl.UnitStr = "m/min";
            // 
            // weldCurrentRangeCtrl
            // 
            this.weldCurrentRangeCtrl.AutoSize = true;
            this.weldCurrentRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.weldCurrentRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.weldCurrentRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.weldCurrentRangeCtrl.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.weldCurrentRangeCtrl.Location = new System.Drawing.Point(6, 2879);
            this.weldCurrentRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.weldCurrentRangeCtrl.Name = "weldCurrentRangeCtrl";
            this.weldCurrentRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.weldCurrentRangeCtrl.Prefix = "";
            this.weldCurrentRangeCtrl.Size = new System.Drawing.Size(312, 106);
            this.weldCurrentRangeCtrl.TabIndex = 76;
            this.weldCurrentRangeCtrl.Text = "||溶接電流||";
            this.weldCurrentRangeCtrl.TitleCheckBoxVisible = true;
            this.weldCurrentRangeCtrl.TitleChecked = true;
            this.weldCurrentRangeCtrl.UnitStr = "A";
            // 
            // workPartsNoSelectCtrl
            // 
            this.workPartsNoSelectCtrl.AutoSize = true;
            this.workPartsNoSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.workPartsNoSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.workPartsNoSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.workPartsNoSelectCtrl.Location = new System.Drawing.Point(6, 1699);
            this.workPartsNoSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.workPartsNoSelectCtrl.Name = "workPartsNoSelectCtrl";
            this.workPartsNoSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.workPartsNoSelectCtrl.Size = new System.Drawing.Size(312, 92);
            this.workPartsNoSelectCtrl.SubText = "";
            this.workPartsNoSelectCtrl.TabIndex = 81;
            this.workPartsNoSelectCtrl.Text = "||ワーク品番||";
            this.workPartsNoSelectCtrl.TitleCheckBoxVisible = true;
            this.workPartsNoSelectCtrl.TitleChecked = true;
            // 
            // DiaRangeCtrl
            // 
            this.DiaRangeCtrl.AutoSize = true;
            this.DiaRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.DiaRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.DiaRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.DiaRangeCtrl.LengthUnit = EvlaTix.KMLib.Area.RangeConfigLengthUnitType.Decimal;
            this.DiaRangeCtrl.Location = new System.Drawing.Point(6, 1133);
            this.DiaRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.DiaRangeCtrl.Name = "DiaRangeCtrl";
            this.DiaRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.DiaRangeCtrl.Prefix = "";
            this.DiaRangeCtrl.Size = new System.Drawing.Size(312, 106);
            this.DiaRangeCtrl.TabIndex = 74;
            this.DiaRangeCtrl.Text = "||工具径||";
            this.DiaRangeCtrl.TitleCheckBoxVisible = true;
            this.DiaRangeCtrl.TitleChecked = true;
            this.DiaRangeCtrl.UnitStr = "mm";
            // 
            // toolTypeSelectCtrl
            // 
            this.toolTypeSelectCtrl.AutoSize = true;
            this.toolTypeSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.toolTypeSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.toolTypeSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.toolTypeSelectCtrl.Location = new System.Drawing.Point(6, 845);
            this.toolTypeSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.toolTypeSelectCtrl.Name = "toolTypeSelectCtrl";
            this.toolTypeSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.toolTypeSelectCtrl.Size = new System.Drawing.Size(312, 92);
            this.toolTypeSelectCtrl.SubText = "";
            this.toolTypeSelectCtrl.TabIndex = 80;
            this.toolTypeSelectCtrl.Text = "||工具タイプ||";
            this.toolTypeSelectCtrl.TitleCheckBoxVisible = true;
            this.toolTypeSelectCtrl.TitleChecked = true;
            // 
            // toolNoSelectCtrl
            // 
            this.toolNoSelectCtrl.AutoSize = true;
            this.toolNoSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.toolNoSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.toolNoSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.toolNoSelectCtrl.Location = new System.Drawing.Point(6, 753);
            this.toolNoSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.toolNoSelectCtrl.Name = "toolNoSelectCtrl";
            this.toolNoSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.toolNoSelectCtrl.Size = new System.Drawing.Size(312, 92);
            this.toolNoSelectCtrl.SubText = "";
            this.toolNoSelectCtrl.TabIndex = 79;
            this.toolNoSelectCtrl.Text = "||工具番号||";
            this.toolNoSelectCtrl.TitleCheckBoxVisible = true;
            this.toolNoSelectCtrl.TitleChecked = true;
            // 
            // toolSelectCtrl
            // 
            this.toolSelectCtrl.AutoSize = true;
            this.toolSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.toolSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.toolSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.toolSelectCtrl.Location = new System.Drawing.Point(6, 661);
            this.toolSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.toolSelectCtrl.Name = "toolSelectCtrl";
            this.toolSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.toolSelectCtrl.Size = new System.Drawing.Size(312, 92);
            this.toolSelectCtrl.SubText = "";
            this.toolSelectCtrl.TabIndex = 77;
            this.toolSelectCtrl.Text = "||工具名称||";
            this.toolSelectCtrl.TitleCheckBoxVisible = true;
            this.toolSelectCtrl.TitleChecked = true;
            // 
            // pnlMcSearch
            // 
            this.pnlMcSearch.AutoSize = true;
            this.pnlMcSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
            this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMcSearch.Location = new System.Drawing.Point(6, 569);
            this.pnlMcSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMcSearch.Name = "pnlMcSearch";
            this.pnlMcSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
        }
    }
}
