namespace EvlaTix.CalcCutConditionOnHob.Controls
{
	partial class ConditionValueCtrl
	{
		private System.ComponentModel.IContainer components = null;

		protected override void Dispose( bool disposing )
		{
			if( disposing && ( components != null ) )
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		private void InitializeComponent()
		{
			this.panel2 = new System.Windows.Forms.Panel();
			this.panel12 = new System.Windows.Forms.Panel();
			this.linerPanel18 = new Ralvero.Common.UI.LinerPanel();
			this.numLeadAngle = new Ralvero.Common.UI.NumericBox();
			this.lblLeadAngle = new System.Windows.Forms.Label();
			this.linerPanel17 = new Ralvero.Common.UI.LinerPanel();
			this.numHobThreads = new Ralvero.Common.UI.NumericBox();
			this.lblHobThreads = new System.Windows.Forms.Label();
			this.linerPanel16 = new Ralvero.Common.UI.LinerPanel();
			this.numCutterNum = new Ralvero.Common.UI.NumericBox();
			this.lblCutterNum = new System.Windows.Forms.Label();
			this.linerPanel15 = new Ralvero.Common.UI.LinerPanel();
			this.numHobOuter = new Ralvero.Common.UI.NumericBox();
			this.lblHobOuter = new System.Windows.Forms.Label();
			this.caption3 = new Ralvero.Common.UI.Caption();
			this.panel11 = new System.Windows.Forms.Panel();
			this.linerPanel14 = new Ralvero.Common.UI.LinerPanel();
			this.numFinishAllowance = new Ralvero.Common.UI.NumericBox();
			this.lblFinishAllowance = new System.Windows.Forms.Label();
			this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
			this.numSecToothWidth = new Ralvero.Common.UI.NumericBox();
			this.lblSecToothWidth = new System.Windows.Forms.Label();
			this.linerPanel12 = new Ralvero.Common.UI.LinerPanel();
			this.numCuttingDepth = new Ralvero.Common.UI.NumericBox();
			this.lblCuttingDepth = new System.Windows.Forms.Label();
			this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
			this.numToothWidth = new Ralvero.Common.UI.NumericBox();
			this.lblToothWidth = new System.Windows.Forms.Label();
			this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
			this.numToothNum = new Ralvero.Common.UI.NumericBox();
			this.lblToothNum = new System.Windows.Forms.Label();
			this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
			this.numWorkOuter = new Ralvero.Common.UI.NumericBox();
			this.lblWorkOuter = new System.Windows.Forms.Label();
			this.caption2 = new Ralvero.Common.UI.Caption();
			this.panel10 = new System.Windows.Forms.Panel();
			this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
			this.numF_TargetTemp = new Ralvero.Common.UI.NumericBox();
			this.lblF_TargetTemp = new System.Windows.Forms.Label();
			this.panel9 = new System.Windows.Forms.Panel();
			this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
			this.label6 = new System.Windows.Forms.Label();
			this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
			this.numR_TargetTemp = new Ralvero.Common.UI.NumericBox();
			this.lblR_TargetTemp = new System.Windows.Forms.Label();
			this.panel8 = new System.Windows.Forms.Panel();
			this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
			this.numR_ap = new Ralvero.Common.UI.NumericBox();
			this.lblR_ap = new System.Windows.Forms.Label();
			this.panel7 = new System.Windows.Forms.Panel();
			this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
			this.label3 = new System.Windows.Forms.Label();
			this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
			this.numModuleM = new Ralvero.Common.UI.NumericBox();
			this.lblModuleM = new System.Windows.Forms.Label();
			this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
			this.cboTargetTemp = new System.Windows.Forms.ComboBox();
			this.panel6 = new System.Windows.Forms.Panel();
			this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
			this.label1 = new System.Windows.Forms.Label();
			this.caption1 = new Ralvero.Common.UI.Caption();
			this.panel2.SuspendLayout();
			this.panel12.SuspendLayout();
			this.linerPanel18.SuspendLayout();
			this.linerPanel17.SuspendLayout();
			this.linerPanel16.SuspendLayout();
			this.linerPanel15.SuspendLayout();
			this.panel11.SuspendLayout();
			this.linerPanel14.SuspendLayout();
			this.linerPanel13.SuspendLayout();
			this.linerPanel12.SuspendLayout();
			this.linerPanel11.SuspendLayout();
			this.linerPanel10.SuspendLayout();
			this.linerPanel9.SuspendLayout();
			this.panel10.SuspendLayout();
			this.linerPanel8.SuspendLayout();
			this.linerPanel7.SuspendLayout();
			this.linerPanel6.SuspendLayout();
			this.linerPanel5.SuspendLayout();
			this.linerPanel4.SuspendLayout();
			this.linerPanel3.SuspendLayout();
			this.linerPanel2.SuspendLayout();
			this.linerPanel1.SuspendLayout();
			this.SuspendLayout();
			// 
			// panel2
			// 
			this.panel2.AutoScroll = true;
			this.panel2.Controls.Add( this.panel12 );
			this.panel2.Controls.Add( this.caption3 );
			this.panel2.Controls.Add( this.panel11 );
			this.panel2.Controls.Add( this.caption2 );
			this.panel2.Controls.Add( this.panel10 );
			this.panel2.Controls.Add( this.caption1 );
			this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
			this.panel2.Location = new System.Drawing.Point( 0, 0 );
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size( 405, 761 );
			this.panel2.TabIndex = 2;
			// 
			// panel12
			// 
			this.panel12.AutoSize = true;
			this.panel12.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel12.Controls.Add( this.linerPanel18 );
			this.panel12.Controls.Add( this.linerPanel17 );
			this.panel12.Controls.Add( this.linerPanel16 );
			this.panel12.Controls.Add( this.linerPanel15 );
			this.panel12.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel12.Location = new System.Drawing.Point( 0, 510 );
			this.panel12.Name = "panel12";
			this.panel12.Padding = new System.Windows.Forms.Padding( 10, 0, 0, 0 );
			this.panel12.Size = new System.Drawing.Size( 405, 120 );
			this.panel12.TabIndex = 23;
			// 
			// linerPanel18
			// 
			this.linerPanel18.Controls.Add( this.numLeadAngle );
			this.linerPanel18.Controls.Add( this.lblLeadAngle );
			this.linerPanel18.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel18.Header.FontSize = 0F;
			this.linerPanel18.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel18.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel18.Header.Text = "";
			this.linerPanel18.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel18.Header.Visible = false;
			this.linerPanel18.Header.Width = 150;
			this.linerPanel18.Location = new System.Drawing.Point( 10, 90 );
			this.linerPanel18.Name = "linerPanel18";
			this.linerPanel18.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel18.TabIndex = 20;
			this.linerPanel18.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel18.UnderlineVisible = false;
			// 
			// numLeadAngle
			// 
			this.numLeadAngle.CanInputText = true;
			this.linerPanel18.SetHorizontalDock( this.numLeadAngle, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numLeadAngle.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numLeadAngle.Location = new System.Drawing.Point( 200, 6 );
			this.numLeadAngle.Name = "numLeadAngle";
			this.numLeadAngle.Size = new System.Drawing.Size( 114, 19 );
			this.numLeadAngle.TabIndex = 6;
			this.numLeadAngle.Text = "0";
			this.numLeadAngle.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel18.SetVerticalDock( this.numLeadAngle, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numLeadAngle.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblLeadAngle
			// 
			this.linerPanel18.SetHorizontalDock( this.lblLeadAngle, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblLeadAngle.Location = new System.Drawing.Point( 0, 0 );
			this.lblLeadAngle.Name = "lblLeadAngle";
			this.lblLeadAngle.Size = new System.Drawing.Size( 200, 30 );
			this.lblLeadAngle.TabIndex = 0;
			this.lblLeadAngle.Text = "||すすみ角[度]||";
			this.lblLeadAngle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel18.SetVerticalDock( this.lblLeadAngle, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel17
			// 
			this.linerPanel17.Controls.Add( this.numHobThreads );
			this.linerPanel17.Controls.Add( this.lblHobThreads );
			this.linerPanel17.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel17.Header.FontSize = 0F;
			this.linerPanel17.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel17.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel17.Header.Text = "";
			this.linerPanel17.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel17.Header.Visible = false;
			this.linerPanel17.Header.Width = 150;
			this.linerPanel17.Location = new System.Drawing.Point( 10, 60 );
			this.linerPanel17.Name = "linerPanel17";
			this.linerPanel17.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel17.TabIndex = 19;
			this.linerPanel17.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel17.UnderlineVisible = false;
			// 
			// numHobThreads
			// 
			this.numHobThreads.CanInputText = true;
			this.linerPanel17.SetHorizontalDock( this.numHobThreads, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numHobThreads.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numHobThreads.Location = new System.Drawing.Point( 200, 6 );
			this.numHobThreads.Name = "numHobThreads";
			this.numHobThreads.Size = new System.Drawing.Size( 114, 19 );
			this.numHobThreads.TabIndex = 6;
			this.numHobThreads.Text = "0";
			this.numHobThreads.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel17.SetVerticalDock( this.numHobThreads, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numHobThreads.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblHobThreads
			// 
			this.linerPanel17.SetHorizontalDock( this.lblHobThreads, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblHobThreads.Location = new System.Drawing.Point( 0, 0 );
			this.lblHobThreads.Name = "lblHobThreads";
			this.lblHobThreads.Size = new System.Drawing.Size( 200, 30 );
			this.lblHobThreads.TabIndex = 0;
			this.lblHobThreads.Text = "||条数 *||";
			this.lblHobThreads.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel17.SetVerticalDock( this.lblHobThreads, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel16
			// 
			this.linerPanel16.Controls.Add( this.numCutterNum );
			this.linerPanel16.Controls.Add( this.lblCutterNum );
			this.linerPanel16.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel16.Header.FontSize = 0F;
			this.linerPanel16.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel16.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel16.Header.Text = "";
			this.linerPanel16.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel16.Header.Visible = false;
			this.linerPanel16.Header.Width = 150;
			this.linerPanel16.Location = new System.Drawing.Point( 10, 30 );
			this.linerPanel16.Name = "linerPanel16";
			this.linerPanel16.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel16.TabIndex = 18;
			this.linerPanel16.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel16.UnderlineVisible = false;
			// 
			// numCutterNum
			// 
			this.numCutterNum.CanInputText = true;
			this.linerPanel16.SetHorizontalDock( this.numCutterNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numCutterNum.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numCutterNum.Location = new System.Drawing.Point( 200, 6 );
			this.numCutterNum.Name = "numCutterNum";
			this.numCutterNum.Size = new System.Drawing.Size( 114, 19 );
			this.numCutterNum.TabIndex = 6;
			this.numCutterNum.Text = "0";
			this.numCutterNum.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel16.SetVerticalDock( this.numCutterNum, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numCutterNum.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblCutterNum
			// 
			this.linerPanel16.SetHorizontalDock( this.lblCutterNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblCutterNum.Location = new System.Drawing.Point( 0, 0 );
			this.lblCutterNum.Name = "lblCutterNum";
			this.lblCutterNum.Size = new System.Drawing.Size( 200, 30 );
			this.lblCutterNum.TabIndex = 0;
			this.lblCutterNum.Text = "||溝数 *||";
			this.lblCutterNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel16.SetVerticalDock( this.lblCutterNum, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel15
			// 
			this.linerPanel15.Controls.Add( this.numHobOuter );
			this.linerPanel15.Controls.Add( this.lblHobOuter );
			this.linerPanel15.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel15.Header.FontSize = 0F;
			this.linerPanel15.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel15.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel15.Header.Text = "";
			this.linerPanel15.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel15.Header.Visible = false;
			this.linerPanel15.Header.Width = 150;
			this.linerPanel15.Location = new System.Drawing.Point( 10, 0 );
			this.linerPanel15.Name = "linerPanel15";
			this.linerPanel15.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel15.TabIndex = 17;
			this.linerPanel15.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel15.UnderlineVisible = false;
			// 
			// numHobOuter
			// 
			this.numHobOuter.CanInputText = true;
			this.linerPanel15.SetHorizontalDock( this.numHobOuter, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numHobOuter.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numHobOuter.Location = new System.Drawing.Point( 200, 6 );
			this.numHobOuter.Name = "numHobOuter";
			this.numHobOuter.Size = new System.Drawing.Size( 114, 19 );
			this.numHobOuter.TabIndex = 6;
			this.numHobOuter.Text = "0";
			this.numHobOuter.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel15.SetVerticalDock( this.numHobOuter, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numHobOuter.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblHobOuter
			// 
			this.linerPanel15.SetHorizontalDock( this.lblHobOuter, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblHobOuter.Location = new System.Drawing.Point( 0, 0 );
			this.lblHobOuter.Name = "lblHobOuter";
			this.lblHobOuter.Size = new System.Drawing.Size( 200, 30 );
			this.lblHobOuter.TabIndex = 0;
			this.lblHobOuter.Text = "||ホブ外径[mm] *||";
			this.lblHobOuter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel15.SetVerticalDock( this.lblHobOuter, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// caption3
			// 
			this.caption3.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption3.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption3.Location = new System.Drawing.Point( 0, 480 );
			this.caption3.Name = "caption3";
			this.caption3.Size = new System.Drawing.Size( 405, 30 );
			this.caption3.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption3.TabIndex = 15;
			this.caption3.TabStop = false;
			this.caption3.Text = "||工具情報||";
			// 
			// panel11
			// 
			this.panel11.AutoSize = true;
			this.panel11.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel11.Controls.Add( this.linerPanel14 );
			this.panel11.Controls.Add( this.linerPanel13 );
			this.panel11.Controls.Add( this.linerPanel12 );
			this.panel11.Controls.Add( this.linerPanel11 );
			this.panel11.Controls.Add( this.linerPanel10 );
			this.panel11.Controls.Add( this.linerPanel9 );
			this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel11.Location = new System.Drawing.Point( 0, 300 );
			this.panel11.Name = "panel11";
			this.panel11.Padding = new System.Windows.Forms.Padding( 10, 0, 0, 0 );
			this.panel11.Size = new System.Drawing.Size( 405, 180 );
			this.panel11.TabIndex = 22;
			// 
			// linerPanel14
			// 
			this.linerPanel14.Controls.Add( this.numFinishAllowance );
			this.linerPanel14.Controls.Add( this.lblFinishAllowance );
			this.linerPanel14.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel14.Header.FontSize = 0F;
			this.linerPanel14.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel14.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel14.Header.Text = "";
			this.linerPanel14.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel14.Header.Visible = false;
			this.linerPanel14.Header.Width = 150;
			this.linerPanel14.Location = new System.Drawing.Point( 10, 150 );
			this.linerPanel14.Name = "linerPanel14";
			this.linerPanel14.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel14.TabIndex = 16;
			this.linerPanel14.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel14.UnderlineVisible = false;
			// 
			// numFinishAllowance
			// 
			this.numFinishAllowance.CanInputText = true;
			this.linerPanel14.SetHorizontalDock( this.numFinishAllowance, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numFinishAllowance.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numFinishAllowance.Location = new System.Drawing.Point( 200, 6 );
			this.numFinishAllowance.Name = "numFinishAllowance";
			this.numFinishAllowance.Size = new System.Drawing.Size( 114, 19 );
			this.numFinishAllowance.TabIndex = 6;
			this.numFinishAllowance.Text = "0";
			this.numFinishAllowance.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel14.SetVerticalDock( this.numFinishAllowance, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numFinishAllowance.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblFinishAllowance
			// 
			this.linerPanel14.SetHorizontalDock( this.lblFinishAllowance, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblFinishAllowance.Location = new System.Drawing.Point( 0, 0 );
			this.lblFinishAllowance.Name = "lblFinishAllowance";
			this.lblFinishAllowance.Size = new System.Drawing.Size( 200, 30 );
			this.lblFinishAllowance.TabIndex = 0;
			this.lblFinishAllowance.Text = "||仕上げ代[mm]||";
			this.lblFinishAllowance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel14.SetVerticalDock( this.lblFinishAllowance, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel13
			// 
			this.linerPanel13.Controls.Add( this.numSecToothWidth );
			this.linerPanel13.Controls.Add( this.lblSecToothWidth );
			this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel13.Header.FontSize = 0F;
			this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel13.Header.Text = "";
			this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.Header.Visible = false;
			this.linerPanel13.Header.Width = 150;
			this.linerPanel13.Location = new System.Drawing.Point( 10, 120 );
			this.linerPanel13.Name = "linerPanel13";
			this.linerPanel13.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel13.TabIndex = 14;
			this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel13.UnderlineVisible = false;
			// 
			// numSecToothWidth
			// 
			this.numSecToothWidth.CanInputText = true;
			this.linerPanel13.SetHorizontalDock( this.numSecToothWidth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numSecToothWidth.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numSecToothWidth.Location = new System.Drawing.Point( 200, 6 );
			this.numSecToothWidth.Name = "numSecToothWidth";
			this.numSecToothWidth.Size = new System.Drawing.Size( 114, 19 );
			this.numSecToothWidth.TabIndex = 6;
			this.numSecToothWidth.Text = "0";
			this.numSecToothWidth.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel13.SetVerticalDock( this.numSecToothWidth, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numSecToothWidth.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblSecToothWidth
			// 
			this.linerPanel13.SetHorizontalDock( this.lblSecToothWidth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblSecToothWidth.Location = new System.Drawing.Point( 0, 0 );
			this.lblSecToothWidth.Name = "lblSecToothWidth";
			this.lblSecToothWidth.Size = new System.Drawing.Size( 200, 30 );
			this.lblSecToothWidth.TabIndex = 0;
			this.lblSecToothWidth.Text = "||2段目歯幅[mm]||";
			this.lblSecToothWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel13.SetVerticalDock( this.lblSecToothWidth, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel12
			// 
			this.linerPanel12.Controls.Add( this.numCuttingDepth );
			this.linerPanel12.Controls.Add( this.lblCuttingDepth );
			this.linerPanel12.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel12.Header.FontSize = 0F;
			this.linerPanel12.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel12.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel12.Header.Text = "";
			this.linerPanel12.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel12.Header.Visible = false;
			this.linerPanel12.Header.Width = 150;
			this.linerPanel12.Location = new System.Drawing.Point( 10, 90 );
			this.linerPanel12.Name = "linerPanel12";
			this.linerPanel12.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel12.TabIndex = 13;
			this.linerPanel12.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel12.UnderlineVisible = false;
			// 
			// numCuttingDepth
			// 
			this.numCuttingDepth.CanInputText = true;
			this.linerPanel12.SetHorizontalDock( this.numCuttingDepth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numCuttingDepth.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numCuttingDepth.Location = new System.Drawing.Point( 200, 6 );
			this.numCuttingDepth.Name = "numCuttingDepth";
			this.numCuttingDepth.Size = new System.Drawing.Size( 114, 19 );
			this.numCuttingDepth.TabIndex = 6;
			this.numCuttingDepth.Text = "0";
			this.numCuttingDepth.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel12.SetVerticalDock( this.numCuttingDepth, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numCuttingDepth.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblCuttingDepth
			// 
			this.linerPanel12.SetHorizontalDock( this.lblCuttingDepth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblCuttingDepth.Location = new System.Drawing.Point( 0, 0 );
			this.lblCuttingDepth.Name = "lblCuttingDepth";
			this.lblCuttingDepth.Size = new System.Drawing.Size( 200, 30 );
			this.lblCuttingDepth.TabIndex = 0;
			this.lblCuttingDepth.Text = "||切込深さ[mm]||";
			this.lblCuttingDepth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel12.SetVerticalDock( this.lblCuttingDepth, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel11
			// 
			this.linerPanel11.Controls.Add( this.numToothWidth );
			this.linerPanel11.Controls.Add( this.lblToothWidth );
			this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel11.Header.FontSize = 0F;
			this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel11.Header.Text = "";
			this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel11.Header.Visible = false;
			this.linerPanel11.Header.Width = 150;
			this.linerPanel11.Location = new System.Drawing.Point( 10, 60 );
			this.linerPanel11.Name = "linerPanel11";
			this.linerPanel11.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel11.TabIndex = 12;
			this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel11.UnderlineVisible = false;
			// 
			// numToothWidth
			// 
			this.numToothWidth.CanInputText = true;
			this.linerPanel11.SetHorizontalDock( this.numToothWidth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numToothWidth.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numToothWidth.Location = new System.Drawing.Point( 200, 6 );
			this.numToothWidth.Name = "numToothWidth";
			this.numToothWidth.Size = new System.Drawing.Size( 114, 19 );
			this.numToothWidth.TabIndex = 6;
			this.numToothWidth.Text = "0";
			this.numToothWidth.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel11.SetVerticalDock( this.numToothWidth, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numToothWidth.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblToothWidth
			// 
			this.linerPanel11.SetHorizontalDock( this.lblToothWidth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblToothWidth.Location = new System.Drawing.Point( 0, 0 );
			this.lblToothWidth.Name = "lblToothWidth";
			this.lblToothWidth.Size = new System.Drawing.Size( 200, 30 );
			this.lblToothWidth.TabIndex = 0;
			this.lblToothWidth.Text = "||歯幅[mm]||";
			this.lblToothWidth.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel11.SetVerticalDock( this.lblToothWidth, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel10
			// 
			this.linerPanel10.Controls.Add( this.numToothNum );
			this.linerPanel10.Controls.Add( this.lblToothNum );
			this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel10.Header.FontSize = 0F;
			this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel10.Header.Text = "";
			this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel10.Header.Visible = false;
			this.linerPanel10.Header.Width = 150;
			this.linerPanel10.Location = new System.Drawing.Point( 10, 30 );
			this.linerPanel10.Name = "linerPanel10";
			this.linerPanel10.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel10.TabIndex = 11;
			this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel10.UnderlineVisible = false;
			// 
			// numToothNum
			// 
			this.numToothNum.CanInputText = true;
			this.linerPanel10.SetHorizontalDock( this.numToothNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numToothNum.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numToothNum.Location = new System.Drawing.Point( 200, 6 );
			this.numToothNum.Name = "numToothNum";
			this.numToothNum.Size = new System.Drawing.Size( 114, 19 );
			this.numToothNum.TabIndex = 6;
			this.numToothNum.Text = "0";
			this.numToothNum.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel10.SetVerticalDock( this.numToothNum, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numToothNum.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblToothNum
			// 
			this.linerPanel10.SetHorizontalDock( this.lblToothNum, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblToothNum.Location = new System.Drawing.Point( 0, 0 );
			this.lblToothNum.Name = "lblToothNum";
			this.lblToothNum.Size = new System.Drawing.Size( 200, 30 );
			this.lblToothNum.TabIndex = 0;
			this.lblToothNum.Text = "||ワーク歯数 *||";
			this.lblToothNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel10.SetVerticalDock( this.lblToothNum, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel9
			// 
			this.linerPanel9.Controls.Add( this.numWorkOuter );
			this.linerPanel9.Controls.Add( this.lblWorkOuter );
			this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel9.Header.FontSize = 0F;
			this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel9.Header.Text = "";
			this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel9.Header.Visible = false;
			this.linerPanel9.Header.Width = 150;
			this.linerPanel9.Location = new System.Drawing.Point( 10, 0 );
			this.linerPanel9.Name = "linerPanel9";
			this.linerPanel9.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel9.TabIndex = 10;
			this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel9.UnderlineVisible = false;
			// 
			// numWorkOuter
			// 
			this.numWorkOuter.CanInputText = true;
			this.linerPanel9.SetHorizontalDock( this.numWorkOuter, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numWorkOuter.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numWorkOuter.Location = new System.Drawing.Point( 200, 6 );
			this.numWorkOuter.Name = "numWorkOuter";
			this.numWorkOuter.Size = new System.Drawing.Size( 114, 19 );
			this.numWorkOuter.TabIndex = 6;
			this.numWorkOuter.Text = "0";
			this.numWorkOuter.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel9.SetVerticalDock( this.numWorkOuter, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numWorkOuter.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblWorkOuter
			// 
			this.linerPanel9.SetHorizontalDock( this.lblWorkOuter, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblWorkOuter.Location = new System.Drawing.Point( 0, 0 );
			this.lblWorkOuter.Name = "lblWorkOuter";
			this.lblWorkOuter.Size = new System.Drawing.Size( 200, 30 );
			this.lblWorkOuter.TabIndex = 0;
			this.lblWorkOuter.Text = "||ワーク外径[mm]||";
			this.lblWorkOuter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel9.SetVerticalDock( this.lblWorkOuter, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// caption2
			// 
			this.caption2.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption2.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption2.Location = new System.Drawing.Point( 0, 270 );
			this.caption2.Name = "caption2";
			this.caption2.Size = new System.Drawing.Size( 405, 30 );
			this.caption2.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption2.TabIndex = 9;
			this.caption2.TabStop = false;
			this.caption2.Text = "||ワーク情報||";
			// 
			// panel10
			// 
			this.panel10.AutoSize = true;
			this.panel10.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
			this.panel10.Controls.Add( this.linerPanel8 );
			this.panel10.Controls.Add( this.linerPanel7 );
			this.panel10.Controls.Add( this.linerPanel6 );
			this.panel10.Controls.Add( this.linerPanel5 );
			this.panel10.Controls.Add( this.linerPanel4 );
			this.panel10.Controls.Add( this.linerPanel3 );
			this.panel10.Controls.Add( this.linerPanel2 );
			this.panel10.Controls.Add( this.linerPanel1 );
			this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
			this.panel10.Location = new System.Drawing.Point( 0, 30 );
			this.panel10.Name = "panel10";
			this.panel10.Padding = new System.Windows.Forms.Padding( 10, 0, 0, 0 );
			this.panel10.Size = new System.Drawing.Size( 405, 240 );
			this.panel10.TabIndex = 21;
			// 
			// linerPanel8
			// 
			this.linerPanel8.Controls.Add( this.numF_TargetTemp );
			this.linerPanel8.Controls.Add( this.lblF_TargetTemp );
			this.linerPanel8.Controls.Add( this.panel9 );
			this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel8.Header.FontSize = 0F;
			this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel8.Header.Text = "";
			this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel8.Header.Visible = false;
			this.linerPanel8.Header.Width = 150;
			this.linerPanel8.Location = new System.Drawing.Point( 10, 210 );
			this.linerPanel8.Name = "linerPanel8";
			this.linerPanel8.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel8.TabIndex = 8;
			this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel8.UnderlineVisible = false;
			// 
			// numF_TargetTemp
			// 
			this.numF_TargetTemp.CanInputText = true;
			this.linerPanel8.SetHorizontalDock( this.numF_TargetTemp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numF_TargetTemp.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numF_TargetTemp.Location = new System.Drawing.Point( 200, 6 );
			this.numF_TargetTemp.Name = "numF_TargetTemp";
			this.numF_TargetTemp.Size = new System.Drawing.Size( 114, 19 );
			this.numF_TargetTemp.TabIndex = 5;
			this.numF_TargetTemp.Text = "0";
			this.numF_TargetTemp.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel8.SetVerticalDock( this.numF_TargetTemp, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numF_TargetTemp.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblF_TargetTemp
			// 
			this.linerPanel8.SetHorizontalDock( this.lblF_TargetTemp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblF_TargetTemp.Location = new System.Drawing.Point( 20, 0 );
			this.lblF_TargetTemp.Name = "lblF_TargetTemp";
			this.lblF_TargetTemp.Size = new System.Drawing.Size( 180, 30 );
			this.lblF_TargetTemp.TabIndex = 0;
			this.lblF_TargetTemp.Text = "||目標刃先温度[℃] *||";
			this.lblF_TargetTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel8.SetVerticalDock( this.lblF_TargetTemp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// panel9
			// 
			this.linerPanel8.SetHorizontalDock( this.panel9, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.panel9.Location = new System.Drawing.Point( 0, 0 );
			this.panel9.Name = "panel9";
			this.panel9.Size = new System.Drawing.Size( 20, 30 );
			this.panel9.TabIndex = 6;
			this.linerPanel8.SetVerticalDock( this.panel9, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel7
			// 
			this.linerPanel7.Controls.Add( this.label6 );
			this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel7.Header.FontSize = 0F;
			this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel7.Header.Text = "";
			this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.Header.Visible = false;
			this.linerPanel7.Header.Width = 150;
			this.linerPanel7.Location = new System.Drawing.Point( 10, 180 );
			this.linerPanel7.Name = "linerPanel7";
			this.linerPanel7.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel7.TabIndex = 7;
			this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel7.UnderlineVisible = false;
			// 
			// label6
			// 
			this.linerPanel7.SetHorizontalDock( this.label6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.label6.Location = new System.Drawing.Point( 0, 0 );
			this.label6.Name = "label6";
			this.label6.Size = new System.Drawing.Size( 150, 30 );
			this.label6.TabIndex = 0;
			this.label6.Text = "||仕上加工||";
			this.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel7.SetVerticalDock( this.label6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel6
			// 
			this.linerPanel6.Controls.Add( this.numR_TargetTemp );
			this.linerPanel6.Controls.Add( this.lblR_TargetTemp );
			this.linerPanel6.Controls.Add( this.panel8 );
			this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel6.Header.FontSize = 0F;
			this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel6.Header.Text = "";
			this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.Header.Visible = false;
			this.linerPanel6.Header.Width = 150;
			this.linerPanel6.Location = new System.Drawing.Point( 10, 150 );
			this.linerPanel6.Name = "linerPanel6";
			this.linerPanel6.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel6.TabIndex = 6;
			this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel6.UnderlineVisible = false;
			// 
			// numR_TargetTemp
			// 
			this.numR_TargetTemp.CanInputText = true;
			this.linerPanel6.SetHorizontalDock( this.numR_TargetTemp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numR_TargetTemp.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numR_TargetTemp.Location = new System.Drawing.Point( 200, 6 );
			this.numR_TargetTemp.Name = "numR_TargetTemp";
			this.numR_TargetTemp.Size = new System.Drawing.Size( 114, 19 );
			this.numR_TargetTemp.TabIndex = 5;
			this.numR_TargetTemp.Text = "0";
			this.numR_TargetTemp.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel6.SetVerticalDock( this.numR_TargetTemp, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numR_TargetTemp.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblR_TargetTemp
			// 
			this.linerPanel6.SetHorizontalDock( this.lblR_TargetTemp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblR_TargetTemp.Location = new System.Drawing.Point( 20, 0 );
			this.lblR_TargetTemp.Name = "lblR_TargetTemp";
			this.lblR_TargetTemp.Size = new System.Drawing.Size( 180, 30 );
			this.lblR_TargetTemp.TabIndex = 0;
			this.lblR_TargetTemp.Text = "||目標刃先温度[℃] *||";
			this.lblR_TargetTemp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel6.SetVerticalDock( this.lblR_TargetTemp, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// panel8
			// 
			this.linerPanel6.SetHorizontalDock( this.panel8, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.panel8.Location = new System.Drawing.Point( 0, 0 );
			this.panel8.Name = "panel8";
			this.panel8.Size = new System.Drawing.Size( 20, 30 );
			this.panel8.TabIndex = 6;
			this.linerPanel6.SetVerticalDock( this.panel8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel5
			// 
			this.linerPanel5.Controls.Add( this.numR_ap );
			this.linerPanel5.Controls.Add( this.lblR_ap );
			this.linerPanel5.Controls.Add( this.panel7 );
			this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel5.Header.FontSize = 0F;
			this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel5.Header.Text = "";
			this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.Header.Visible = false;
			this.linerPanel5.Header.Width = 150;
			this.linerPanel5.Location = new System.Drawing.Point( 10, 120 );
			this.linerPanel5.Name = "linerPanel5";
			this.linerPanel5.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel5.TabIndex = 5;
			this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel5.UnderlineVisible = false;
			// 
			// numR_ap
			// 
			this.numR_ap.CanInputText = true;
			this.linerPanel5.SetHorizontalDock( this.numR_ap, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numR_ap.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numR_ap.Location = new System.Drawing.Point( 200, 6 );
			this.numR_ap.Name = "numR_ap";
			this.numR_ap.Size = new System.Drawing.Size( 114, 19 );
			this.numR_ap.TabIndex = 5;
			this.numR_ap.Text = "0";
			this.numR_ap.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel5.SetVerticalDock( this.numR_ap, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numR_ap.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblR_ap
			// 
			this.linerPanel5.SetHorizontalDock( this.lblR_ap, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblR_ap.Location = new System.Drawing.Point( 20, 0 );
			this.lblR_ap.Name = "lblR_ap";
			this.lblR_ap.Size = new System.Drawing.Size( 180, 30 );
			this.lblR_ap.TabIndex = 0;
			this.lblR_ap.Text = "||目標切込量[mm] *||";
			this.lblR_ap.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel5.SetVerticalDock( this.lblR_ap, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// panel7
			// 
			this.linerPanel5.SetHorizontalDock( this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.panel7.Location = new System.Drawing.Point( 0, 0 );
			this.panel7.Name = "panel7";
			this.panel7.Size = new System.Drawing.Size( 20, 30 );
			this.panel7.TabIndex = 6;
			this.linerPanel5.SetVerticalDock( this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel4
			// 
			this.linerPanel4.Controls.Add( this.label3 );
			this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel4.Header.FontSize = 0F;
			this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel4.Header.Text = "";
			this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.Header.Visible = false;
			this.linerPanel4.Header.Width = 150;
			this.linerPanel4.Location = new System.Drawing.Point( 10, 90 );
			this.linerPanel4.Name = "linerPanel4";
			this.linerPanel4.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel4.TabIndex = 4;
			this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel4.UnderlineVisible = false;
			// 
			// label3
			// 
			this.linerPanel4.SetHorizontalDock( this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.label3.Location = new System.Drawing.Point( 0, 0 );
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size( 150, 30 );
			this.label3.TabIndex = 0;
			this.label3.Text = "||荒加工||";
			this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel4.SetVerticalDock( this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel3
			// 
			this.linerPanel3.Controls.Add( this.numModuleM );
			this.linerPanel3.Controls.Add( this.lblModuleM );
			this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel3.Header.FontSize = 0F;
			this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel3.Header.Text = "";
			this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.Header.Visible = false;
			this.linerPanel3.Header.Width = 150;
			this.linerPanel3.Location = new System.Drawing.Point( 10, 60 );
			this.linerPanel3.Name = "linerPanel3";
			this.linerPanel3.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel3.TabIndex = 3;
			this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel3.UnderlineVisible = false;
			// 
			// numModuleM
			// 
			this.numModuleM.CanInputText = true;
			this.linerPanel3.SetHorizontalDock( this.numModuleM, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.numModuleM.Increment = new decimal( new int[] { 0, 0, 0, 0 } );
			this.numModuleM.Location = new System.Drawing.Point( 200, 6 );
			this.numModuleM.Name = "numModuleM";
			this.numModuleM.Size = new System.Drawing.Size( 114, 19 );
			this.numModuleM.TabIndex = 5;
			this.numModuleM.Text = "0";
			this.numModuleM.Value = new decimal( new int[] { 0, 0, 0, 0 } );
			this.linerPanel3.SetVerticalDock( this.numModuleM, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.numModuleM.Validated += new System.EventHandler( this.ctrlChange );
			// 
			// lblModuleM
			// 
			this.linerPanel3.SetHorizontalDock( this.lblModuleM, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.lblModuleM.Location = new System.Drawing.Point( 0, 0 );
			this.lblModuleM.Name = "lblModuleM";
			this.lblModuleM.Size = new System.Drawing.Size( 200, 30 );
			this.lblModuleM.TabIndex = 0;
			this.lblModuleM.Text = "||モジュールm *||";
			this.lblModuleM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel3.SetVerticalDock( this.lblModuleM, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel2
			// 
			this.linerPanel2.Controls.Add( this.cboTargetTemp );
			this.linerPanel2.Controls.Add( this.panel6 );
			this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel2.Header.FontSize = 0F;
			this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel2.Header.Text = "";
			this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel2.Header.Visible = false;
			this.linerPanel2.Header.Width = 150;
			this.linerPanel2.Location = new System.Drawing.Point( 10, 30 );
			this.linerPanel2.Name = "linerPanel2";
			this.linerPanel2.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel2.TabIndex = 2;
			this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel2.UnderlineVisible = false;
			// 
			// cboTargetTemp
			// 
			this.cboTargetTemp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTargetTemp.FormattingEnabled = true;
			this.linerPanel2.SetHorizontalDock( this.cboTargetTemp, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.cboTargetTemp.Location = new System.Drawing.Point( 20, 5 );
			this.cboTargetTemp.Name = "cboTargetTemp";
			this.cboTargetTemp.Size = new System.Drawing.Size( 294, 20 );
			this.cboTargetTemp.TabIndex = 1;
			this.linerPanel2.SetVerticalDock( this.cboTargetTemp, Ralvero.Common.UI.LinerPanelVerticalDock.Center );
			this.cboTargetTemp.SelectionChangeCommitted += new System.EventHandler( this.cboTargetTemp_SelectionChangeCommitted );
			// 
			// panel6
			// 
			this.linerPanel2.SetHorizontalDock( this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.panel6.Location = new System.Drawing.Point( 0, 0 );
			this.panel6.Name = "panel6";
			this.panel6.Size = new System.Drawing.Size( 20, 30 );
			this.panel6.TabIndex = 0;
			this.linerPanel2.SetVerticalDock( this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// linerPanel1
			// 
			this.linerPanel1.Controls.Add( this.label1 );
			this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
			this.linerPanel1.Header.FontSize = 0F;
			this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
			this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding( 0, 0, 4, 0 );
			this.linerPanel1.Header.Text = "";
			this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.Header.Visible = false;
			this.linerPanel1.Header.Width = 150;
			this.linerPanel1.Location = new System.Drawing.Point( 10, 0 );
			this.linerPanel1.Name = "linerPanel1";
			this.linerPanel1.Size = new System.Drawing.Size( 395, 30 );
			this.linerPanel1.TabIndex = 1;
			this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
			this.linerPanel1.UnderlineVisible = false;
			// 
			// label1
			// 
			this.linerPanel1.SetHorizontalDock( this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left );
			this.label1.Location = new System.Drawing.Point( 0, 0 );
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size( 194, 30 );
			this.label1.TabIndex = 0;
			this.label1.Text = "||工具材質＋コーティング||";
			this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			this.linerPanel1.SetVerticalDock( this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill );
			// 
			// caption1
			// 
			this.caption1.CaptionBackColor = System.Drawing.Color.Empty;
			this.caption1.Dock = System.Windows.Forms.DockStyle.Top;
			this.caption1.Location = new System.Drawing.Point( 0, 0 );
			this.caption1.Name = "caption1";
			this.caption1.Size = new System.Drawing.Size( 405, 30 );
			this.caption1.Style = Ralvero.Common.UI.CaptionStyle.Normal;
			this.caption1.TabIndex = 0;
			this.caption1.TabStop = false;
			this.caption1.Text = "||検討条件設定||";
			// 
			// ConditionValueCtrl
			// 
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
			this.Controls.Add( this.panel2 );
			this.Name = "ConditionValueCtrl";
			this.Size = new System.Drawing.Size( 405, 761 );
			this.panel2.ResumeLayout( false );
			this.panel2.PerformLayout();
			this.panel12.ResumeLayout( false );
			this.linerPanel18.ResumeLayout( false );
			this.linerPanel18.PerformLayout();
			this.linerPanel17.ResumeLayout( false );
			this.linerPanel17.PerformLayout();
			this.linerPanel16.ResumeLayout( false );
			this.linerPanel16.PerformLayout();
			this.linerPanel15.ResumeLayout( false );
			this.linerPanel15.PerformLayout();
			this.panel11.ResumeLayout( false );
			this.linerPanel14.ResumeLayout( false );
			this.linerPanel14.PerformLayout();
			this.linerPanel13.ResumeLayout( false );
			this.linerPanel13.PerformLayout();
			this.linerPanel12.ResumeLayout( false );
			this.linerPanel12.PerformLayout();
			this.linerPanel11.ResumeLayout( false );
			this.linerPanel11.PerformLayout();
			this.linerPanel10.ResumeLayout( false );
			this.linerPanel10.PerformLayout();
			this.linerPanel9.ResumeLayout( false );
			this.linerPanel9.PerformLayout();
			this.panel10.ResumeLayout( false );
			this.linerPanel8.ResumeLayout( false );
			this.linerPanel8.PerformLayout();
			this.linerPanel7.ResumeLayout( false );
			this.linerPanel6.ResumeLayout( false );
			this.linerPanel6.PerformLayout();
			this.linerPanel5.ResumeLayout( false );
			this.linerPanel5.PerformLayout();
			this.linerPanel4.ResumeLayout( false );
			this.linerPanel3.ResumeLayout( false );
			this.linerPanel3.PerformLayout();
			this.linerPanel2.ResumeLayout( false );
			this.linerPanel1.ResumeLayout( false );
			this.ResumeLayout( false );
		}

		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel panel12;
		private Ralvero.Common.UI.LinerPanel linerPanel18;
		private Ralvero.Common.UI.NumericBox numLeadAngle;
		private System.Windows.Forms.Label lblLeadAngle;
		private Ralvero.Common.UI.LinerPanel linerPanel17;
		private Ralvero.Common.UI.NumericBox numHobThreads;
		private System.Windows.Forms.Label lblHobThreads;
		private Ralvero.Common.UI.LinerPanel linerPanel16;
		private Ralvero.Common.UI.NumericBox numCutterNum;
		private System.Windows.Forms.Label lblCutterNum;
		private Ralvero.Common.UI.LinerPanel linerPanel15;
		private Ralvero.Common.UI.NumericBox numHobOuter;
		private System.Windows.Forms.Label lblHobOuter;
		private Ralvero.Common.UI.Caption caption3;
		private System.Windows.Forms.Panel panel11;
		private Ralvero.Common.UI.LinerPanel linerPanel14;
		private Ralvero.Common.UI.NumericBox numFinishAllowance;
		private System.Windows.Forms.Label lblFinishAllowance;
		private Ralvero.Common.UI.LinerPanel linerPanel13;
		private Ralvero.Common.UI.NumericBox numSecToothWidth;
		private System.Windows.Forms.Label lblSecToothWidth;
		private Ralvero.Common.UI.LinerPanel linerPanel12;
		private Ralvero.Common.UI.NumericBox numCuttingDepth;
		private System.Windows.Forms.Label lblCuttingDepth;
		private Ralvero.Common.UI.LinerPanel linerPanel11;
		private Ralvero.Common.UI.NumericBox numToothWidth;
		private System.Windows.Forms.Label lblToothWidth;
		private Ralvero.Common.UI.LinerPanel linerPanel10;
		private Ralvero.Common.UI.NumericBox numToothNum;
		private System.Windows.Forms.Label lblToothNum;
		private Ralvero.Common.UI.LinerPanel linerPanel9;
		private Ralvero.Common.UI.NumericBox numWorkOuter;
		private System.Windows.Forms.Label lblWorkOuter;
		private Ralvero.Common.UI.Caption caption2;
		private System.Windows.Forms.Panel panel10;
		private Ralvero.Common.UI.LinerPanel linerPanel8;
		private Ralvero.Common.UI.NumericBox numF_TargetTemp;
		private System.Windows.Forms.Label lblF_TargetTemp;
		private System.Windows.Forms.Panel panel9;
		private Ralvero.Common.UI.LinerPanel linerPanel7;
		private System.Windows.Forms.Label label6;
		private Ralvero.Common.UI.LinerPanel linerPanel6;
		private Ralvero.Common.UI.NumericBox numR_TargetTemp;
		private System.Windows.Forms.Label lblR_TargetTemp;
		private System.Windows.Forms.Panel panel8;
		private Ralvero.Common.UI.LinerPanel linerPanel5;
		private Ralvero.Common.UI.NumericBox numR_ap;
		private System.Windows.Forms.Label lblR_ap;
		private System.Windows.Forms.Panel panel7;
		private Ralvero.Common.UI.LinerPanel linerPanel4;
		private System.Windows.Forms.Label label3;
		private Ralvero.Common.UI.LinerPanel linerPanel3;
		private Ralvero.Common.UI.NumericBox numModuleM;
		private System.Windows.Forms.Label lblModuleM;
		private Ralvero.Common.UI.LinerPanel linerPanel2;
		private System.Windows.Forms.ComboBox cboTargetTemp;
		private System.Windows.Forms.Panel panel6;
		private Ralvero.Common.UI.LinerPanel linerPanel1;
		private System.Windows.Forms.Label label1;
		private Ralvero.Common.UI.Caption caption1;
	}
}
