/*
 * A wizard page for editing two settings of the image judge config, its name and its enabled flag,
 * on the sequence object stored in Tag. The Editor component drives the cycle through four events:
 * ConfigToCtl and CtlToConfig copy values through the Flow bindings, Validate checks the config,
 * and AfterUpdate redraws. The page load and every control change call editor.Update. The save
 * button runs one last update and then ends the edit on the sequence. Tag must hold a
 * ConfigEditSeqBase before the page loads, because every handler reaches the config through it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq.Expressions;
using System.Windows.Forms;
using Ralvero.Common;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;

// 警告対策(Sonar)
#pragma warning disable CS1591

namespace EvlaTix.RemoteCameraPlugin
{
    //------------------------------------------------------------------------------------
    // ユーザ定義クラス
    //------------------------------------------------------------------------------------
    #region クラス定義

    /// <summary>
    /// 基準ｾｯﾄ 判定条件設定ﾍﾟｰｼﾞ
    /// </summary>
    internal class ParamPage : KmNavigationPage
    {
        //----------------------------------------
        // IDisposable
        //----------------------------------------
        #region IDisposable
        /// <summary>
        /// ﾘｿｰｽｸﾘｰﾝ
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // components is created in InitializeComponent, so the null check only matters if
            // disposal happens before that call.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Owns the Editor component, so the editor is disposed along with the page.
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// Controls docked Top inside panel1 stack in reverse order of adding. The result is panel4
        /// as a 20px spacer at y=0, label1 at 20, the name row at 36, a separator at 81, label9 at
        /// 111, the flag row at 127 and a separator at 172.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.lblDetail = new System.Windows.Forms.Label();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.btnSave = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panelEx4 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.blnJudgeEnabled = new Ralvero.Common.UI.BoolBox();
            this.label9 = new System.Windows.Forms.Label();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.txtName = new System.Windows.Forms.TextBox();
            this.label1 = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pnlMain.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel7);
            this.pnlMain.Controls.Add(this.linerPanel8);
            this.pnlMain.Controls.Add(this.lblDetail);
            this.pnlMain.Size = new System.Drawing.Size(1300, 1000);
            this.pnlMain.TabIndex = 1;
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            this.editor.AfterUpdate += new System.EventHandler(this.editor_AfterUpdate);
            // 
            // lblDetail
            // 
            this.lblDetail.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblDetail.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblDetail.Location = new System.Drawing.Point(0, 0);
            this.lblDetail.Name = "lblDetail";
            this.lblDetail.Size = new System.Drawing.Size(1300, 50);
            this.lblDetail.TabIndex = 4;
            this.lblDetail.Text = "||以下の設定を行ってください。||";
            this.lblDetail.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.btnSave);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 916);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Size = new System.Drawing.Size(1300, 84);
            this.linerPanel8.TabIndex = 5;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // btnSave
            // 
            this.btnSave.BackColor = System.Drawing.Color.Transparent;
            this.btnSave.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel8.SetHorizontalDock(this.btnSave, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnSave.Image = null;
            this.btnSave.Location = new System.Drawing.Point(550, 12);
            this.btnSave.Name = "btnSave";
            this.btnSave.Size = new System.Drawing.Size(200, 60);
            this.btnSave.TabIndex = 0;
            this.btnSave.Text = "||設定終了||";
            this.linerPanel8.SetVerticalDock(this.btnSave, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.panel1);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 50);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(1300, 866);
            this.linerPanel7.TabIndex = 13;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.AutoScroll = true;
            this.panel1.Controls.Add(this.panelEx4);
            this.panel1.Controls.Add(this.linerPanel5);
            this.panel1.Controls.Add(this.label9);
            this.panel1.Controls.Add(this.panelEx2);
            this.panel1.Controls.Add(this.linerPanel2);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.panel4);
            this.linerPanel7.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(350, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 866);
            this.panel1.TabIndex = 1;
            this.linerPanel7.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panelEx4
            // 
            this.panelEx4.AutoScrollControlIntoView = true;
            this.panelEx4.BackColor = System.Drawing.Color.Transparent;
            this.panelEx4.BorderColor = System.Drawing.Color.Black;
            this.panelEx4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx4.BorderWidth = 0;
            this.panelEx4.Curvature = 0;
            this.panelEx4.Cutting = 0;
            this.panelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx4.FillColor = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2Position = 0.5F;
            this.panelEx4.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx4.Location = new System.Drawing.Point(0, 172);
            this.panelEx4.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseWheelEnabled = true;
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx4.SeparatorWidth = 1;
            this.panelEx4.ShowHSeparator = true;
            this.panelEx4.ShowVSeparator = false;
            this.panelEx4.Size = new System.Drawing.Size(600, 30);
            this.panelEx4.TabIndex = 29;
            this.panelEx4.UseCurvatureLeftBottom = true;
            this.panelEx4.UseCurvatureLeftTop = true;
            this.panelEx4.UseCurvatureRightBottom = true;
            this.panelEx4.UseCurvatureRightTop = true;
            this.panelEx4.UseCuttingLeftBottom = true;
            this.panelEx4.UseCuttingLeftTop = true;
            this.panelEx4.UseCuttingRightBottom = true;
            this.panelEx4.UseCuttingRightTop = true;
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.blnJudgeEnabled);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 127);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(600, 45);
            this.linerPanel5.TabIndex = 28;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // blnJudgeEnabled
            // 
            this.blnJudgeEnabled.FalseText = "||無効||";
            this.blnJudgeEnabled.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.SetHorizontalDock(this.blnJudgeEnabled, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.blnJudgeEnabled.IsVertical = false;
            this.blnJudgeEnabled.Location = new System.Drawing.Point(0, 0);
            this.blnJudgeEnabled.Name = "blnJudgeEnabled";
            this.blnJudgeEnabled.ReversArrange = false;
            this.blnJudgeEnabled.Size = new System.Drawing.Size(600, 45);
            this.blnJudgeEnabled.Style = Ralvero.Common.UI.BoolBoxStyle.SelectButton;
            this.blnJudgeEnabled.TabIndex = 20;
            this.blnJudgeEnabled.TrueText = "||有効||";
            this.blnJudgeEnabled.Value = true;
            this.linerPanel5.SetVerticalDock(this.blnJudgeEnabled, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.blnJudgeEnabled.ValueChanged += new System.EventHandler(this.ctrl_Changed);
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Dock = System.Windows.Forms.DockStyle.Top;
            this.label9.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label9.Location = new System.Drawing.Point(0, 111);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(127, 16);
            this.label9.TabIndex = 27;
            this.label9.Text = "||設定有効/無効||";
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BackColor = System.Drawing.Color.Transparent;
            this.panelEx2.BorderColor = System.Drawing.Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 81);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(600, 30);
            this.panelEx2.TabIndex = 19;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.txtName);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 36);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(600, 45);
            this.linerPanel2.TabIndex = 13;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // txtName
            // 
            this.txtName.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.txtName, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.txtName.Location = new System.Drawing.Point(0, 8);
            this.txtName.Name = "txtName";
            this.txtName.Size = new System.Drawing.Size(600, 28);
            this.txtName.TabIndex = 0;
            this.linerPanel2.SetVerticalDock(this.txtName, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.txtName.Validated += new System.EventHandler(this.ctrl_Changed);
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label1.Location = new System.Drawing.Point(0, 20);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(71, 16);
            this.label1.TabIndex = 4;
            this.label1.Text = "||設定名||";
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(600, 20);
            this.panel4.TabIndex = 7;
            // 
            // ParamPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "ParamPage";
            this.Size = new System.Drawing.Size(1400, 1000);
            this.Load += new System.EventHandler(this.TargetSelectPage_Load);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion IDisposable

        //----------------------------------------
        // コンストラクタ
        //----------------------------------------
        #region コンストラクタ
        /// <summary>
        /// コンストラクタ
        /// </summary>
        public ParamPage()
        {
            // Must run first so the controls exist before their texts are replaced below.
            this.InitializeComponent();

            // In the designer this stops here, leaving the literal placeholder texts and skipping
            // Gui initialisation.
            if (Program.IsDesignMode)
                return;

            Gui.Init(this);

            // Replaces each placeholder text with the numbered string that ResStr looks up.
            this.lblDetail.Text = ParamPage.ResStr(1);
            this.btnSave.Text = ParamPage.ResStr(2);
            this.blnJudgeEnabled.FalseText = ParamPage.ResStr(5);
            this.blnJudgeEnabled.TrueText = ParamPage.ResStr(6);
            this.label9.Text = ParamPage.ResStr(7);
            this.label1.Text = ParamPage.ResStr(8);
        }
        #endregion コンストラクタ

        //----------------------------------------
        // プロパティ
        //----------------------------------------
        #region プロパティ
        /// <summary>
        /// 【ｼｰｹﾝｽの取得】
        /// </summary>
        private ConfigEditSeqBase Seq
        {
            // Null when Tag is unset or holds another type.
            get { return Tag as ConfigEditSeqBase; }
        }

        /// <summary>
        /// 【設定の取得】
        /// </summary>
        private IImageJudgeConfig Config
        {
            // Dereferences Seq directly, so it throws when Tag does not hold a ConfigEditSeqBase.
            get { return this.Seq.Config; }
        }
        #endregion プロパティ

        //----------------------------------------
        // ﾒﾝﾊﾞﾒｿｯﾄﾞ
        //----------------------------------------
        #region ﾒﾝﾊﾞﾒｿｯﾄﾞ
        /// <summary>
        /// ﾛｰﾄﾞ時処理
        /// </summary>
        private void TargetSelectPage_Load(object sender, EventArgs e)
        {
            // The first editor update, run on load, so Tag must already be set by the time the
            // page is shown.
            this.editor.Update(false);
        }

        /// <summary>
        /// 描画
        /// </summary>
        protected override void DrawInner()
        {
        }

        /// <summary>
        /// 前へﾎﾞﾀﾝ使用可否
        /// </summary>
        public override bool CanUsePrevButton
        {
            // Going back is always allowed.
            get { return true; }
        }

        /// <summary>
        /// 次へﾎﾞﾀﾝ使用可否
        /// </summary>
        public override bool CanUseNextButton
        {
            // Next is always disabled, so the save button is the only way forward from this page.
            get { return false; }
        }
        #endregion ﾒﾝﾊﾞﾒｿｯﾄﾞ

        //----------------------------------------
        // ｲﾍﾞﾝﾄ処理
        //----------------------------------------
        #region ｲﾍﾞﾝﾄ処理(ctrl_Changed)
        /// <summary>
        /// ｺﾝﾄﾛｰﾙ変更後処理
        /// </summary>
        private void ctrl_Changed(object sender, EventArgs e)
        {
            // Shared by txtName.Validated and blnJudgeEnabled.ValueChanged. The name therefore
            // reaches the editor when focus leaves the box, not on each keystroke.
            this.editor.Update();
        }
        #endregion

        //----------------------------------------
        // Flow
        //----------------------------------------
        #region Flow
        /// <summary>
        /// ﾌﾛｰ定義
        /// </summary>
        protected EditorFlow<ConfigEditSeqBase> Flow
        {
            get
            {
                // A new flow is built on every access, bound to whatever Seq is current. To expose
                // another setting, add one more Add call that maps a control to a config property
                // expression.
                EditorFlow<ConfigEditSeqBase> flow = new EditorFlow<ConfigEditSeqBase>(this.Seq);
                flow.Add(txtName, x => x.Config.Name);
                flow.Add(blnJudgeEnabled, x => x.Config.JudgeEnabled);
                return flow;
            }
        }
        #endregion

        //----------------------------------------
        // イベント定義
        //----------------------------------------
        #region イベント定義
        /// <summary>
        /// ｺﾝﾌｨｸﾞからｺﾝﾄﾛｰﾙ
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // Copies config values into the controls through the bindings above.
            this.Flow.ConfigToCtl();
        }

        /// <summary>
        /// ｺﾝﾄﾛｰﾙからｺﾝﾌｨｸﾞ
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // Copies control values back into the config through the same bindings.
            this.Flow.CtlToConfig();
        }

        /// <summary>
        /// ﾊﾞﾘﾃﾞｰﾄ
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            // When Config is null, validation is skipped.
            this.Config?.Validate();
        }

        /// <summary>
        /// ｺﾝﾄﾛｰﾙ再描画
        /// </summary>
        private void editor_AfterUpdate(object sender, EventArgs e)
        {
            // Redraws the page after each editor update.
            this.Draw();
        }

        /// <summary>
        /// 保存（ｺﾝﾌｨｸﾞへ）
        /// </summary>
        private void btnSave_Click(object sender, EventArgs e)
        {
            // Pushes the latest control values through the editor before EndEdit, even if no
            // change event has fired for them.
            this.editor.Update();
            this.Seq.EndEdit();
        }
        #endregion イベント定義

        //-----------------------------------------------------------------------------------
        // 静的ﾒｿｯﾄﾞ
        //-----------------------------------------------------------------------------------
        #region 静的ﾒｿｯﾄﾞ
        /// <summary>
        /// 言語対応
        /// </summary>
        private static string ResStr(int no)
        {
            // Looks up localised string number no under the "Commons/ParamPage" key.
            return ViewerPlugin.ResStr.Get("Commons/ParamPage", no);
        }
        #endregion 静的ﾒｿｯﾄﾞ

        //-----------------------------------------------------------------------------------
        // フィールド
        //-----------------------------------------------------------------------------------
        #region フィールド
        private Ralvero.Common.UI.Editor editor;
        private Label lblDetail;
        private LinerPanel linerPanel8;
        private PrimaryButton btnSave;
        private LinerPanel linerPanel7;
        private Panel panel1;
        private PanelEx panelEx2;
        private LinerPanel linerPanel2;
        private Label label1;
        private Panel panel4;
        /// <summary>
        /// Bound to Config.Name in Flow.
        /// </summary>
        private TextBox txtName;
        private LinerPanel linerPanel5;
        private Label label9;
        /// <summary>
        /// Bound to Config.JudgeEnabled in Flow.
        /// </summary>
        private BoolBox blnJudgeEnabled;
        private PanelEx panelEx4;
        #endregion フィールド
    }
    #endregion クラス定義
}
