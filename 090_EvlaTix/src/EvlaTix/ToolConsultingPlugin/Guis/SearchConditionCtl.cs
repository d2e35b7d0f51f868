/*
 * A WinForms user control for editing a consulting search condition: a machine selection, a set of
 * state checkboxes and four name text filters, each section switched on or off by its panel's
 * title checkbox. Values move between the controls and the ConsultingSearchConfig owned by Seq
 * through an Editor component, whose ConfigToCtl and CtlToConfig events build a fresh EditorFlow
 * of bindings. Init swaps in the caller's sequence and redraws. Every control change calls
 * editor.Update, and the machine button runs Seq.McSelect and copies the chosen ids into the
 * config.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.ToolConsultings;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Linq.Expressions;
using System.Windows.Forms;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.ToolConsultingPlugin.Guis
{
    internal class SearchConditionCtl : UserControl
    {
        #region プロパティ
        /// <summary>
        /// Always reads through Seq, so after Init replaces Seq, every binding reads and writes the
        /// new sequence's config.
        /// </summary>
        public ConsultingSearchConfig Search
        {
            get { return Seq.Config; }
        }
        /// <summary>
        /// Starts with a default instance so the control can be built and drawn before Init is
        /// called.
        /// </summary>
        private ConsultingSearchSeq Seq { get; set; } = new ConsultingSearchSeq();
        #endregion

        #region コンストラクタ
        public SearchConditionCtl()
        {
            InitializeComponent();

            // In the designer this returns before the resource texts are loaded and before the
            // maker check runs, so the designer placeholder texts stay.
            if( ViewerPluginBase.Program.IsDesignMode )
                return;
            pnlMakerUserName.Text = ResStr( 2 );
            pnlMakerCompanyName.Text = ResStr( 3 );
            pnlClientUserName.Text = ResStr( 4 );
            pnlClientCompanyName.Text = ResStr( 5 );
            pnlStateSearch.Text = ResStr( 6 );
            chkCompletedState.Text = ResStr( 7 );
            chkTriedState.Text = ResStr( 8 );
            chkTrialState.Text = ResStr( 9 );
            chkProposedState.Text = ResStr( 10 );
            chkConsultingState.Text = ResStr( 11 );
            chkShareWaitState.Text = ResStr( 12 );
            chkSettingState.Text = ResStr( 13 );
            pnlMcSearch.Text = ResStr( 14 );
            btnMcSelect.Text = ResStr( 15 );
            // Overrides the Silver background that InitializeComponent sets, so this line must
            // stay after that call.
            pnlConfig.BackColor = Color.FromArgb(255,42,53,105);
            // Runs against the default Seq, because Init has not been called yet. Removing the
            // Setting checkbox only takes it out of the panel; the field remains, and Flow still
            // reads and writes its Checked value.
            if( Seq.IsMaker )
                pnlStateSearch.Controls.Remove( chkSettingState );

        }

        /// <summary>
        /// Replaces the sequence first, so that Draw binds the controls to the new sequence's
        /// config.
        /// </summary>
        public void Init(ConsultingSearchSeq seq)
        {
            Seq = seq;
            Draw();
        }
        #endregion

        #region 描画
        /// <summary>
        /// Leaves the direction of the refresh to Editor.Update(false); the same call is used after
        /// a machine selection to show the new count.
        /// </summary>
        public void Draw()
        {
            editor.Update( false );
        }
        #endregion

        #region Config <-> Ctl

        /// <summary>
        /// Rebuilt on every read, so each editor event binds against the current Search. Steps are
        /// added in this order: section enable flags, then the machine label and state checks, then
        /// the four text boxes.
        /// </summary>
        private EditorFlow<ConsultingSearchConfig> Flow
        {
            get
            {
                var f = new EditorFlow<ConsultingSearchConfig>( Search );
                // 設定項目の追加

                f.AddConfigToCtl( () =>
                {
                    pnlMcSearch.TitleChecked = this.Search.McEnable;
                    pnlStateSearch.TitleChecked = this.Search.StateEnable;
                    pnlClientCompanyName.TitleChecked = this.Search.ClientCompanyEnable;
                    pnlClientUserName.TitleChecked = this.Search.ClientUserNameEnable;
                    pnlMakerCompanyName.TitleChecked = this.Search.MakerCompanyNameEnable;
                    pnlMakerUserName.TitleChecked = this.Search.MakerUserNameEnable;
                } );

                f.AddCtlToConfig( () =>
                {
                    this.Search.McEnable = pnlMcSearch.TitleChecked;
                    this.Search.StateEnable = pnlStateSearch.TitleChecked;
                    this.Search.ClientCompanyEnable = pnlClientCompanyName.TitleChecked;
                    this.Search.ClientUserNameEnable = pnlClientUserName.TitleChecked;
                    this.Search.MakerCompanyNameEnable = pnlMakerCompanyName.TitleChecked;
                    this.Search.MakerUserNameEnable = pnlMakerUserName.TitleChecked;
                } );

                // キー値でないコントロールに依存する値があるので、先に処理する
                f.AddConfigToCtl( () =>
                {
                    // The label shows the number of selected machines in resource string 1; for
                    // example, with three ids in Mcs, the label is that string formatted with 3.
                    this.labelSelectedMc.Text = ResStr(1).FormatStr(this.Search.Mcs.Count);
                    this.chkSettingState.Checked = this.Search.States.Contains(ToolConsultingState.Setting);
                    this.chkShareWaitState.Checked = this.Search.States.Contains(ToolConsultingState.ShareWait);
                    this.chkConsultingState.Checked = this.Search.States.Contains(ToolConsultingState.Consulting);
                    this.chkProposedState.Checked = this.Search.States.Contains(ToolConsultingState.Proposed);
                    this.chkTrialState.Checked = this.Search.States.Contains(ToolConsultingState.Trial);
                    this.chkTriedState.Checked = this.Search.States.Contains(ToolConsultingState.Tried);
                    this.chkCompletedState.Checked = this.Search.States.Contains(ToolConsultingState.Completed);
                } );

                // キー値でないコントロールに依存する値があるので、先に処理する
                f.AddCtlToConfig( () =>
                {
                    // Builds the state list from scratch in checkbox order, so unchecked states
                    // drop out. With no box checked, States is initialized with an empty list.
                    var states = new List<ToolConsultingState>();
                    if( this.chkSettingState.Checked )
                        states.Add( ToolConsultingState.Setting );
                    if( this.chkShareWaitState.Checked )
                        states.Add( ToolConsultingState.ShareWait );
                    if( this.chkConsultingState.Checked )
                        states.Add( ToolConsultingState.Consulting );
                    if( this.chkProposedState.Checked )
                        states.Add( ToolConsultingState.Proposed );
                    if( this.chkTrialState.Checked )
                        states.Add( ToolConsultingState.Trial );
                    if( this.chkTriedState.Checked )
                        states.Add( ToolConsultingState.Tried );
                    if( this.chkCompletedState.Checked )
                        states.Add( ToolConsultingState.Completed );
                    this.Search.States.Initialize(states);
                } );

                // Each pair binds a text box to the config property picked by the expression.
                f.Add( txtClientCompanyName, x => x.ClientCompanyName );
                f.Add( txtClientUserName, x => x.ClientUserName );
                f.Add( txtMakerCompanyName, x => x.MakerCompanyName );
                f.Add( txtMakerUserName, x => x.MakerUserName );

                return f;
            }
        }
        #endregion

        #region イベント

        /// <summary>
        /// Builds a new Flow and pushes config values into the controls.
        /// </summary>
        private void editor_ConfigToCtl( object sender, EventArgs e )
        {
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// Builds a new Flow and reads the control values back into Search.
        /// </summary>
        private void editor_CtlToConfig( object sender, EventArgs e )
        {
            Flow.CtlToConfig();
        }

        private void editor_Validate( object sender, EventArgs e )
        {
        }

        /// <summary>
        /// Handles the text boxes' Validated events and the checkboxes' CheckedChanged events, so a
        /// text edit only reaches the editor when focus leaves the box.
        /// </summary>
        private void ctl_Change( object sender, EventArgs e )
        {
            editor.Update();
        }

        /// <summary>
        /// Overload for the CheckablePanel CtlChange events, which fire when a section's title
        /// checkbox is toggled.
        /// </summary>
        private void ctl_Change( object sender, ConfigCtlChangeEventArgs e )
        {
            editor.Update();
        }
        /// <summary>
        /// Opens the selection through Seq with this control as owner. It then replaces Search.Mcs
        /// with the McIds of Seq.SelectedMcInfos and refreshes the controls.
        /// </summary>
        private void btnMcSelect_Click( object sender, EventArgs e )
        {
            Seq.McSelect( this );

            Search.Mcs.Initialize( Seq.SelectedMcInfos.ToList( x => x.McId ) );

            editor.Update( false );

        }
        #endregion

        #region ResStr

        /// <summary>
        /// Every string for this control is looked up under the "SearchConfigCtl" key by number.
        /// </summary>
        private static string ResStr( int no )
        {
            return ViewerPlugin.ResStr.Get( "SearchConfigCtl", no );
        }
        #endregion

        /// <summary>
        /// Disposes the designer components container, which holds the editor, before the base
        /// control releases its own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
		private System.ComponentModel.IContainer components;

        protected Ralvero.Common.UI.PanelEx pnlConfig;
        private System.Windows.Forms.Panel panel2;
        private EvlaTix.KMV.Controls.CheckablePanel pnlMakerUserName;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.TextBox txtMakerUserName;
        private EvlaTix.KMV.Controls.CheckablePanel pnlMakerCompanyName;
        private System.Windows.Forms.Panel panel6;
        private System.Windows.Forms.TextBox txtMakerCompanyName;
        private EvlaTix.KMV.Controls.CheckablePanel pnlClientUserName;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.TextBox txtClientUserName;
        private EvlaTix.KMV.Controls.CheckablePanel pnlClientCompanyName;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.TextBox txtClientCompanyName;
        private EvlaTix.KMV.Controls.CheckablePanel pnlStateSearch;
        private EvlaTix.KMLib.Controls.KmCheckBox chkCompletedState;
        private EvlaTix.KMLib.Controls.KmCheckBox chkTriedState;
        private EvlaTix.KMLib.Controls.KmCheckBox chkTrialState;
        private EvlaTix.KMLib.Controls.KmCheckBox chkProposedState;
        private EvlaTix.KMLib.Controls.KmCheckBox chkConsultingState;
        private EvlaTix.KMLib.Controls.KmCheckBox chkShareWaitState;
        private EvlaTix.KMLib.Controls.KmCheckBox chkSettingState;
        private EvlaTix.KMV.Controls.CheckablePanel pnlMcSearch;
        private System.Windows.Forms.Panel pnlMcSelect;
        private EvlaTix.KMLib.Controls.KmButton btnMcSelect;
        private System.Windows.Forms.Label labelSelectedMc;
        private Ralvero.Common.UI.Editor editor;

        #region Windows フォーム デザイナで生成されたコード
        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(SearchConditionCtl));
            this.pnlConfig = new Ralvero.Common.UI.PanelEx();
            this.panel2 = new System.Windows.Forms.Panel();
            this.pnlMakerUserName = new EvlaTix.KMV.Controls.CheckablePanel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.txtMakerUserName = new System.Windows.Forms.TextBox();
            this.pnlMakerCompanyName = new EvlaTix.KMV.Controls.CheckablePanel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.txtMakerCompanyName = new System.Windows.Forms.TextBox();
            this.pnlClientUserName = new EvlaTix.KMV.Controls.CheckablePanel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.txtClientUserName = new System.Windows.Forms.TextBox();
            this.pnlClientCompanyName = new EvlaTix.KMV.Controls.CheckablePanel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.txtClientCompanyName = new System.Windows.Forms.TextBox();
            this.pnlStateSearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.chkCompletedState = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkTriedState = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkTrialState = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkProposedState = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkConsultingState = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkShareWaitState = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.chkSettingState = new EvlaTix.KMLib.Controls.KmCheckBox();
            this.pnlMcSearch = new EvlaTix.KMV.Controls.CheckablePanel();
            this.pnlMcSelect = new System.Windows.Forms.Panel();
            this.btnMcSelect = new EvlaTix.KMLib.Controls.KmButton();
            this.labelSelectedMc = new System.Windows.Forms.Label();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.pnlConfig.SuspendLayout();
            this.panel2.SuspendLayout();
            this.pnlMakerUserName.SuspendLayout();
            this.panel7.SuspendLayout();
            this.pnlMakerCompanyName.SuspendLayout();
            this.panel6.SuspendLayout();
            this.pnlClientUserName.SuspendLayout();
            this.panel5.SuspendLayout();
            this.pnlClientCompanyName.SuspendLayout();
            this.panel3.SuspendLayout();
            this.pnlStateSearch.SuspendLayout();
            this.pnlMcSearch.SuspendLayout();
            this.pnlMcSelect.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.AutoScroll = true;
            this.pnlConfig.AutoScrollControlIntoView = true;
            this.pnlConfig.BackColor = System.Drawing.Color.Silver;
            this.pnlConfig.BorderColor = System.Drawing.Color.Black;
            this.pnlConfig.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.pnlConfig.BorderWidth = 0;
            this.pnlConfig.Controls.Add(this.panel2);
            this.pnlConfig.Curvature = 0;
            this.pnlConfig.Cutting = 0;
            this.pnlConfig.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlConfig.FillColor = System.Drawing.Color.Empty;
            this.pnlConfig.FillColor2 = System.Drawing.Color.Empty;
            this.pnlConfig.FillColor2Position = 0.5F;
            this.pnlConfig.FillColor3 = System.Drawing.Color.Empty;
            this.pnlConfig.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlConfig.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.MouseDownBackColor = System.Drawing.Color.Empty;
            this.pnlConfig.MouseOverBackColor = System.Drawing.Color.Empty;
            this.pnlConfig.MouseWheelEnabled = true;
            this.pnlConfig.Name = "pnlConfig";
            this.pnlConfig.Padding = new System.Windows.Forms.Padding(6);
            this.pnlConfig.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.pnlConfig.SeparatorWidth = 1;
            this.pnlConfig.ShowHSeparator = false;
            this.pnlConfig.ShowVSeparator = false;
            this.pnlConfig.Size = new System.Drawing.Size(327, 589);
            this.pnlConfig.TabIndex = 2;
            this.pnlConfig.UseCurvatureLeftBottom = true;
            this.pnlConfig.UseCurvatureLeftTop = true;
            this.pnlConfig.UseCurvatureRightBottom = true;
            this.pnlConfig.UseCurvatureRightTop = true;
            this.pnlConfig.UseCuttingLeftBottom = true;
            this.pnlConfig.UseCuttingLeftTop = true;
            this.pnlConfig.UseCuttingRightBottom = true;
            this.pnlConfig.UseCuttingRightTop = true;
            // 
            // panel2
            // 
            this.panel2.AutoSize = true;
            this.panel2.Controls.Add(this.pnlMakerUserName);
            this.panel2.Controls.Add(this.pnlMakerCompanyName);
            this.panel2.Controls.Add(this.pnlClientUserName);
            this.panel2.Controls.Add(this.pnlClientCompanyName);
            this.panel2.Controls.Add(this.pnlStateSearch);
            this.panel2.Controls.Add(this.pnlMcSearch);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(6, 6);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(315, 568);
            this.panel2.TabIndex = 0;
            // 
            // pnlMakerUserName
            // 
            this.pnlMakerUserName.AutoSize = true;
            this.pnlMakerUserName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMakerUserName.Controls.Add(this.panel7);
            this.pnlMakerUserName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMakerUserName.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMakerUserName.Location = new System.Drawing.Point(0, 506);
            this.pnlMakerUserName.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMakerUserName.Name = "pnlMakerUserName";
            this.pnlMakerUserName.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMakerUserName.Size = new System.Drawing.Size(315, 62);
            this.pnlMakerUserName.TabIndex = 100;
            this.pnlMakerUserName.Text = "||依頼先担当者名||";
            this.pnlMakerUserName.TitleCheckBoxVisible = true;
            this.pnlMakerUserName.TitleChecked = true;
            this.pnlMakerUserName.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.txtMakerUserName);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel7.Location = new System.Drawing.Point(10, 32);
            this.panel7.Margin = new System.Windows.Forms.Padding(4);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(305, 30);
            this.panel7.TabIndex = 3;
            this.panel7.Visible = false;
            // 
            // txtMakerUserName
            // 
            this.txtMakerUserName.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtMakerUserName.Location = new System.Drawing.Point(0, 0);
            this.txtMakerUserName.Name = "txtMakerUserName";
            this.txtMakerUserName.Size = new System.Drawing.Size(305, 22);
            this.txtMakerUserName.TabIndex = 12;
            this.txtMakerUserName.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlMakerCompanyName
            // 
            this.pnlMakerCompanyName.AutoSize = true;
            this.pnlMakerCompanyName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMakerCompanyName.Controls.Add(this.panel6);
            this.pnlMakerCompanyName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMakerCompanyName.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMakerCompanyName.Location = new System.Drawing.Point(0, 444);
            this.pnlMakerCompanyName.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMakerCompanyName.Name = "pnlMakerCompanyName";
            this.pnlMakerCompanyName.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMakerCompanyName.Size = new System.Drawing.Size(315, 62);
            this.pnlMakerCompanyName.TabIndex = 99;
            this.pnlMakerCompanyName.Text = "||依頼先会社名||";
            this.pnlMakerCompanyName.TitleCheckBoxVisible = true;
            this.pnlMakerCompanyName.TitleChecked = true;
            this.pnlMakerCompanyName.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.txtMakerCompanyName);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel6.Location = new System.Drawing.Point(10, 32);
            this.panel6.Margin = new System.Windows.Forms.Padding(4);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(305, 30);
            this.panel6.TabIndex = 3;
            this.panel6.Visible = false;
            // 
            // txtMakerCompanyName
            // 
            this.txtMakerCompanyName.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtMakerCompanyName.Location = new System.Drawing.Point(0, 0);
            this.txtMakerCompanyName.Name = "txtMakerCompanyName";
            this.txtMakerCompanyName.Size = new System.Drawing.Size(305, 22);
            this.txtMakerCompanyName.TabIndex = 12;
            this.txtMakerCompanyName.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlClientUserName
            // 
            this.pnlClientUserName.AutoSize = true;
            this.pnlClientUserName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlClientUserName.Controls.Add(this.panel5);
            this.pnlClientUserName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlClientUserName.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlClientUserName.Location = new System.Drawing.Point(0, 382);
            this.pnlClientUserName.Margin = new System.Windows.Forms.Padding(0);
            this.pnlClientUserName.Name = "pnlClientUserName";
            this.pnlClientUserName.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlClientUserName.Size = new System.Drawing.Size(315, 62);
            this.pnlClientUserName.TabIndex = 98;
            this.pnlClientUserName.Text = "||依頼元担当者名||";
            this.pnlClientUserName.TitleCheckBoxVisible = true;
            this.pnlClientUserName.TitleChecked = true;
            this.pnlClientUserName.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.txtClientUserName);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(10, 32);
            this.panel5.Margin = new System.Windows.Forms.Padding(4);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(305, 30);
            this.panel5.TabIndex = 3;
            this.panel5.Visible = false;
            // 
            // txtClientUserName
            // 
            this.txtClientUserName.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtClientUserName.Location = new System.Drawing.Point(0, 0);
            this.txtClientUserName.Name = "txtClientUserName";
            this.txtClientUserName.Size = new System.Drawing.Size(305, 22);
            this.txtClientUserName.TabIndex = 12;
            this.txtClientUserName.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlClientCompanyName
            // 
            this.pnlClientCompanyName.AutoSize = true;
            this.pnlClientCompanyName.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlClientCompanyName.Controls.Add(this.panel3);
            this.pnlClientCompanyName.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlClientCompanyName.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlClientCompanyName.Location = new System.Drawing.Point(0, 320);
            this.pnlClientCompanyName.Margin = new System.Windows.Forms.Padding(0);
            this.pnlClientCompanyName.Name = "pnlClientCompanyName";
            this.pnlClientCompanyName.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlClientCompanyName.Size = new System.Drawing.Size(315, 62);
            this.pnlClientCompanyName.TabIndex = 97;
            this.pnlClientCompanyName.Text = "||依頼元会社名||";
            this.pnlClientCompanyName.TitleCheckBoxVisible = true;
            this.pnlClientCompanyName.TitleChecked = true;
            this.pnlClientCompanyName.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.txtClientCompanyName);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(10, 32);
            this.panel3.Margin = new System.Windows.Forms.Padding(4);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(305, 30);
            this.panel3.TabIndex = 3;
            this.panel3.Visible = false;
            // 
            // txtClientCompanyName
            // 
            this.txtClientCompanyName.Dock = System.Windows.Forms.DockStyle.Top;
            this.txtClientCompanyName.Location = new System.Drawing.Point(0, 0);
            this.txtClientCompanyName.Name = "txtClientCompanyName";
            this.txtClientCompanyName.Size = new System.Drawing.Size(305, 22);
            this.txtClientCompanyName.TabIndex = 12;
            this.txtClientCompanyName.Validated += new System.EventHandler(this.ctl_Change);
            // 
            // pnlStateSearch
            // 
            this.pnlStateSearch.AutoSize = true;
            this.pnlStateSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlStateSearch.Controls.Add(this.chkCompletedState);
            this.pnlStateSearch.Controls.Add(this.chkTriedState);
            this.pnlStateSearch.Controls.Add(this.chkTrialState);
            this.pnlStateSearch.Controls.Add(this.chkProposedState);
            this.pnlStateSearch.Controls.Add(this.chkConsultingState);
            this.pnlStateSearch.Controls.Add(this.chkShareWaitState);
            this.pnlStateSearch.Controls.Add(this.chkSettingState);
            this.pnlStateSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlStateSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlStateSearch.Location = new System.Drawing.Point(0, 92);
            this.pnlStateSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlStateSearch.Name = "pnlStateSearch";
            this.pnlStateSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlStateSearch.Size = new System.Drawing.Size(315, 228);
            this.pnlStateSearch.TabIndex = 96;
            this.pnlStateSearch.Text = "||状態||";
            this.pnlStateSearch.TitleCheckBoxVisible = true;
            this.pnlStateSearch.TitleChecked = true;
            this.pnlStateSearch.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // chkCompletedState
            // 
            this.chkCompletedState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkCompletedState.BackgroundImage")));
            this.chkCompletedState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkCompletedState.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkCompletedState.FillColor = System.Drawing.Color.Transparent;
            this.chkCompletedState.FillColor2 = System.Drawing.Color.Transparent;
            this.chkCompletedState.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkCompletedState.Location = new System.Drawing.Point(10, 200);
            this.chkCompletedState.Margin = new System.Windows.Forms.Padding(4);
            this.chkCompletedState.Name = "chkCompletedState";
            this.chkCompletedState.PressColorRate = 80;
            this.chkCompletedState.Size = new System.Drawing.Size(305, 28);
            this.chkCompletedState.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.chkCompletedState.TabIndex = 15;
            this.chkCompletedState.Text = "||コンサル終了||";
            this.chkCompletedState.UseVisualStyleBackColor = true;
            this.chkCompletedState.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkTriedState
            // 
            this.chkTriedState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkTriedState.BackgroundImage")));
            this.chkTriedState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkTriedState.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkTriedState.FillColor = System.Drawing.Color.Transparent;
            this.chkTriedState.FillColor2 = System.Drawing.Color.Transparent;
            this.chkTriedState.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkTriedState.Location = new System.Drawing.Point(10, 172);
            this.chkTriedState.Margin = new System.Windows.Forms.Padding(4);
            this.chkTriedState.Name = "chkTriedState";
            this.chkTriedState.PressColorRate = 80;
            this.chkTriedState.Size = new System.Drawing.Size(305, 28);
            this.chkTriedState.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.chkTriedState.TabIndex = 16;
            this.chkTriedState.Text = "||試削り済み||";
            this.chkTriedState.UseVisualStyleBackColor = true;
            this.chkTriedState.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkTrialState
            // 
            this.chkTrialState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkTrialState.BackgroundImage")));
            this.chkTrialState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkTrialState.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkTrialState.FillColor = System.Drawing.Color.Transparent;
            this.chkTrialState.FillColor2 = System.Drawing.Color.Transparent;
            this.chkTrialState.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkTrialState.Location = new System.Drawing.Point(10, 144);
            this.chkTrialState.Margin = new System.Windows.Forms.Padding(4);
            this.chkTrialState.Name = "chkTrialState";
            this.chkTrialState.PressColorRate = 80;
            this.chkTrialState.Size = new System.Drawing.Size(305, 28);
            this.chkTrialState.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.chkTrialState.TabIndex = 10;
            this.chkTrialState.Text = "||試削り中||";
            this.chkTrialState.UseVisualStyleBackColor = true;
            this.chkTrialState.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkProposedState
            // 
            this.chkProposedState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkProposedState.BackgroundImage")));
            this.chkProposedState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkProposedState.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkProposedState.FillColor = System.Drawing.Color.Transparent;
            this.chkProposedState.FillColor2 = System.Drawing.Color.Transparent;
            this.chkProposedState.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkProposedState.Location = new System.Drawing.Point(10, 116);
            this.chkProposedState.Margin = new System.Windows.Forms.Padding(4);
            this.chkProposedState.Name = "chkProposedState";
            this.chkProposedState.PressColorRate = 80;
            this.chkProposedState.Size = new System.Drawing.Size(305, 28);
            this.chkProposedState.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.chkProposedState.TabIndex = 11;
            this.chkProposedState.Text = "||改善提案||";
            this.chkProposedState.UseVisualStyleBackColor = true;
            this.chkProposedState.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkConsultingState
            // 
            this.chkConsultingState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkConsultingState.BackgroundImage")));
            this.chkConsultingState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkConsultingState.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkConsultingState.FillColor = System.Drawing.Color.Transparent;
            this.chkConsultingState.FillColor2 = System.Drawing.Color.Transparent;
            this.chkConsultingState.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkConsultingState.Location = new System.Drawing.Point(10, 88);
            this.chkConsultingState.Margin = new System.Windows.Forms.Padding(4);
            this.chkConsultingState.Name = "chkConsultingState";
            this.chkConsultingState.PressColorRate = 80;
            this.chkConsultingState.Size = new System.Drawing.Size(305, 28);
            this.chkConsultingState.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.chkConsultingState.TabIndex = 12;
            this.chkConsultingState.Text = "||コンサル中||";
            this.chkConsultingState.UseVisualStyleBackColor = true;
            this.chkConsultingState.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkShareWaitState
            // 
            this.chkShareWaitState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkShareWaitState.BackgroundImage")));
            this.chkShareWaitState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkShareWaitState.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkShareWaitState.FillColor = System.Drawing.Color.Transparent;
            this.chkShareWaitState.FillColor2 = System.Drawing.Color.Transparent;
            this.chkShareWaitState.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkShareWaitState.Location = new System.Drawing.Point(10, 60);
            this.chkShareWaitState.Margin = new System.Windows.Forms.Padding(4);
            this.chkShareWaitState.Name = "chkShareWaitState";
            this.chkShareWaitState.PressColorRate = 80;
            this.chkShareWaitState.Size = new System.Drawing.Size(305, 28);
            this.chkShareWaitState.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.chkShareWaitState.TabIndex = 13;
            this.chkShareWaitState.Text = "||共有・引受待||";
            this.chkShareWaitState.UseVisualStyleBackColor = true;
            this.chkShareWaitState.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // chkSettingState
            // 
            this.chkSettingState.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("chkSettingState.BackgroundImage")));
            this.chkSettingState.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.chkSettingState.Dock = System.Windows.Forms.DockStyle.Top;
            this.chkSettingState.FillColor = System.Drawing.Color.Transparent;
            this.chkSettingState.FillColor2 = System.Drawing.Color.Transparent;
            this.chkSettingState.Font = new System.Drawing.Font("MS UI Gothic", 11.25F);
            this.chkSettingState.Location = new System.Drawing.Point(10, 32);
            this.chkSettingState.Margin = new System.Windows.Forms.Padding(4);
            this.chkSettingState.Name = "chkSettingState";
            this.chkSettingState.PressColorRate = 80;
            this.chkSettingState.Size = new System.Drawing.Size(305, 28);
            this.chkSettingState.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.chkSettingState.TabIndex = 9;
            this.chkSettingState.Text = "||データ設定||";
            this.chkSettingState.UseVisualStyleBackColor = true;
            this.chkSettingState.CheckedChanged += new System.EventHandler(this.ctl_Change);
            // 
            // pnlMcSearch
            // 
            this.pnlMcSearch.AutoSize = true;
            this.pnlMcSearch.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlMcSearch.Controls.Add(this.pnlMcSelect);
            this.pnlMcSearch.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSearch.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.pnlMcSearch.Location = new System.Drawing.Point(0, 0);
            this.pnlMcSearch.Margin = new System.Windows.Forms.Padding(0);
            this.pnlMcSearch.Name = "pnlMcSearch";
            this.pnlMcSearch.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.pnlMcSearch.Size = new System.Drawing.Size(315, 92);
            this.pnlMcSearch.TabIndex = 79;
            this.pnlMcSearch.Text = "||設備||";
            this.pnlMcSearch.TitleCheckBoxVisible = true;
            this.pnlMcSearch.TitleChecked = true;
            this.pnlMcSearch.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctl_Change);
            // 
            // pnlMcSelect
            // 
            this.pnlMcSelect.Controls.Add(this.btnMcSelect);
            this.pnlMcSelect.Controls.Add(this.labelSelectedMc);
            this.pnlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlMcSelect.Location = new System.Drawing.Point(10, 32);
            this.pnlMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.pnlMcSelect.Name = "pnlMcSelect";
            this.pnlMcSelect.Size = new System.Drawing.Size(305, 60);
            this.pnlMcSelect.TabIndex = 3;
            this.pnlMcSelect.Visible = false;
            // 
            // btnMcSelect
            // 
            this.btnMcSelect.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnMcSelect.BackgroundImage")));
            this.btnMcSelect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnMcSelect.BackgroundSize = 0;
            this.btnMcSelect.DisabledImage = null;
            this.btnMcSelect.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnMcSelect.EnabledImage = null;
            this.btnMcSelect.FillColor = System.Drawing.Color.Transparent;
            this.btnMcSelect.FillColor2 = System.Drawing.Color.Transparent;
            this.btnMcSelect.FlatAppearance.BorderSize = 0;
            this.btnMcSelect.Location = new System.Drawing.Point(145, 30);
            this.btnMcSelect.Margin = new System.Windows.Forms.Padding(4);
            this.btnMcSelect.Name = "btnMcSelect";
            this.btnMcSelect.Size = new System.Drawing.Size(160, 30);
            this.btnMcSelect.Style = Ralvero.Common.UI.ButtonStyle.OriginalPress;
            this.btnMcSelect.TabIndex = 0;
            this.btnMcSelect.Text = "||設備選択||";
            this.btnMcSelect.UseVisualStyleBackColor = true;
            this.btnMcSelect.Click += new System.EventHandler(this.btnMcSelect_Click);
            // 
            // labelSelectedMc
            // 
            this.labelSelectedMc.Dock = System.Windows.Forms.DockStyle.Top;
            this.labelSelectedMc.Location = new System.Drawing.Point(0, 0);
            this.labelSelectedMc.Margin = new System.Windows.Forms.Padding(4, 0, 4, 0);
            this.labelSelectedMc.Name = "labelSelectedMc";
            this.labelSelectedMc.Size = new System.Drawing.Size(305, 30);
            this.labelSelectedMc.TabIndex = 3;
            this.labelSelectedMc.Text = "***";
            this.labelSelectedMc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // SearchConditionCtl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlConfig);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "SearchConditionCtl";
            this.Size = new System.Drawing.Size(327, 589);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel2.PerformLayout();
            this.pnlMakerUserName.ResumeLayout(false);
            this.pnlMakerUserName.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.pnlMakerCompanyName.ResumeLayout(false);
            this.pnlMakerCompanyName.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.pnlClientUserName.ResumeLayout(false);
            this.pnlClientUserName.PerformLayout();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.pnlClientCompanyName.ResumeLayout(false);
            this.pnlClientCompanyName.PerformLayout();
            this.panel3.ResumeLayout(false);
            this.panel3.PerformLayout();
            this.pnlStateSearch.ResumeLayout(false);
            this.pnlStateSearch.PerformLayout();
            this.pnlMcSearch.ResumeLayout(false);
            this.pnlMcSearch.PerformLayout();
            this.pnlMcSelect.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion
    }
}
