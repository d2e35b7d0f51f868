/*
 * Dialog for editing the CSV auto-upload settings: an on/off toggle and a source folder. On load,
 * SrcConfig is copied into Config, and an EditorFlow binds the toggle to Enable and the text box
 * to TargetFolder. The editor component raises ConfigToCtl and CtlToConfig events, and this form
 * forwards them to the flow, so both user edits and code changes pass through editor.Update.
 * SrcConfig is never edited here and serves as the baseline that Cancel compares Config against
 * before asking whether to discard changes.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.CsvAutoUploadFunc {
    /// <summary>
    /// 自動アップロード設定フォーム
    /// </summary>
    public class AutoUploadConfigForm : KmDialogBase {
        private System.ComponentModel.IContainer components;
        private LinerPanel linerPanel1;
        private KmButton btnOK;
        private System.Windows.Forms.Panel panel1;
        private KmButton btnCancel;
        private LinerPanel linerPanel2;
        private BoolBox bolUploadEnabled;
        private System.Windows.Forms.Label label1;
        private LinerPanel linerPanel3;
        private System.Windows.Forms.TextBox txtCsvFolder;
        private System.Windows.Forms.Label label2;
        private KmButton btnSaveFolder;
        private Editor editor;
        private LinerPanel linerPanel4;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;

        ///<summary>フロー</summary>
        internal EditorFlow<CsvAutoUploadConfig> Flow { get; set; } = null;

        ///<summary>設定</summary>
        internal CsvAutoUploadConfig Config { get; set; } = new CsvAutoUploadConfig();

        ///<summary>取込元設定</summary>
        internal CsvAutoUploadConfig SrcConfig { get; set; } = new CsvAutoUploadConfig();

        /// <summary>
        /// <para>新しいインスタンスを作成します。</para>
        /// <para>Creates a new instance of the class.</para>
        /// </summary>
        public AutoUploadConfigForm() {
            // デザイナー初期化
            InitializeComponent();
            // デザイナー時は終了
            if (Program.IsDesignMode) return;

            // フォント変換
            this.ChangeFont();
            // コンポーネントのstyle初期化
            Gui.Init(this);

            // 言語リソース読み込み
            btnCancel.Text        = ResStr(3);
            // The design-mode return above means these texts, keyed 3 to 9, replace the "||...||"
            // placeholders only at run time.
            bolUploadEnabled.FalseText     = ResStr(4);
            bolUploadEnabled.TrueText      = ResStr(5);
            label1.Text            = ResStr(6);
            label2.Text            = ResStr(7);
            label4.Text            = ResStr(8);
            this.Text              = ResStr(9);
        }

        /// <summary>
        /// <para>[保存先フォルダ設定]のクリックイベントです。</para>
        /// <para>This is the click event for [Save Settings Folder].</para>
        /// </summary>
        /// <param name="sender">送信者</param>
        /// <param name="e">イベント引数</param>
        private void btnSaveFolder_Click(object sender, EventArgs e) {
            // フォルダ取得
            var path = Utils.SelectFolder2(this, Config.TargetFolder);
            // A null or empty result, as when the folder dialog is dismissed, leaves TargetFolder
            // unchanged.
            if (path.IsNullOrEmpty()) return;

            // 取得したフォルダに設定
            Config.TargetFolder = path;
            // Config was changed directly rather than through the text box, so false pushes the
            // new path into txtCsvFolder.
            editor.Update(false);
        }

        /// <summary>
        /// <para>ロードイベントです。</para>
        /// <para>This is the load event.</para>
        /// </summary>
        /// <param name="sender">送信者</param>
        /// <param name="e">イベント引数</param>
        private void AutoUploadConfigForm_Load(object sender, EventArgs e) {
            // デザイナー時は終了
            if (Program.IsDesignMode) return;

            // 設定読込
            Config.CopyFrom(SrcConfig);
            // フロー生成
            Flow = new EditorFlow<CsvAutoUploadConfig>(Config);
            // Flow must exist before editor.Update below, because the editor's ConfigToCtl handler
            // calls into it.
            Flow.Add(bolUploadEnabled, x => x.Enable);              // 設定値を表示項目間で共有する為の情報を保持する
            Flow.Add(txtCsvFolder,      x => x.TargetFolder);       // 設定値を表示項目間で共有する為の情報を保持する

            // 初回データ取込/表示ロード
            editor.Update(false); // ★falseは外部設定のConfigからコントロールに反映させる
        }

        /// <summary>
        /// <para>[OK]ボタンのクリックイベントです。</para>
        /// <para>This is the click event for the [OK] button.</para>
        /// </summary>
        /// <param name="sender">送信者</param>
        /// <param name="e">イベント引数</param>
        private void btnOK_Click(object sender, EventArgs e) {
            // Setting DialogResult closes the modal dialog; the edits stay in Config and SrcConfig
            // is not written here.
            DialogResult = DialogResult.OK;
        }

        /// <summary>
        /// <para>[キャンセル]ボタンのクリックイベントです。</para>
        /// <para>This is the click event for [Cancel].</para>
        /// </summary>
        /// <param name="sender">送信者</param>
        /// <param name="e">イベント引数</param>
        private void btnCancel_Click(object sender, EventArgs e) {
            // 設定値が変更されているか？
            if (!Config.Equals(SrcConfig) && MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.YesNo).IsNotOk()) return;

            // Reached when nothing changed or the prompt (resource strings 1 and 2) returned an
            // OK-type answer; otherwise the return above keeps the dialog open.
            DialogResult = DialogResult.Cancel;
        }

        /// <summary>
        /// <para>エディタの設定値 ⇒ コントロールの値イベントです。</para>
        /// <para>Editor configuration values ⇒ control values event.</para>
        /// </summary>
        /// <param name="sender">送信者</param>
        /// <param name="e">イベント引数</param>
        private void editor_ConfigToCtl(object sender, EventArgs e) {
            // Raised by the editor when values must go from Config into the bound controls.
            Flow.ConfigToCtl();
        }

        /// <summary>
        /// <para>エディタのコントロールの値 ⇒ 設定値イベントです。</para>
        /// <para>Editor control value ⇒ Set value event.</para>
        /// </summary>
        /// <param name="sender">送信者</param>
        /// <param name="e">イベント引数</param>
        private void editor_CtlToConfig(object sender, EventArgs e) {
            // Reverse direction: reads the bound controls back into Config.
            Flow.CtlToConfig();
        }

        /// <summary>
        /// コントロールチェンジです。
        /// </summary>
        /// <param name="sender">送信者</param>
        /// <param name="e">イベント引数</param>
        private void ctrl_change(object sender, EventArgs e) {
            // Wired to the Validated events of the toggle and the folder box; it calls Update with
            // its default argument, unlike the false calls that push Config into the controls.
            editor.Update();
        }

        /// <summary>
        /// 多言語対応文字列を返します。
        /// </summary>
        /// <param name="no">番号</param>
        private static string ResStr(int no) {
            // Strings are looked up by this form's key plus the number, so each number used here
            // must exist in the resource table.
            return ViewerPlugin.ResStr.Get("AutoUploadConfigForm", no);
        }

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true</param>
        protected override void Dispose(bool disposing) {
            // components holds the editor, which InitializeComponent creates with this container,
            // so the editor is disposed here as well.
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// Lays out three top-docked rows in pnlMain and the OK/Cancel buttons in pnlMenu; the
        /// bracketed texts are designer placeholders that the constructor overwrites, and label3 is
        /// left without text.
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AutoUploadConfigForm));
            this.linerPanel1 = new LinerPanel();
            this.btnOK = new KmButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.btnCancel = new KmButton();
            this.linerPanel2 = new LinerPanel();
            this.bolUploadEnabled = new BoolBox();
            this.label1 = new System.Windows.Forms.Label();
            this.linerPanel3 = new LinerPanel();
            this.btnSaveFolder = new KmButton();
            this.txtCsvFolder = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.editor = new Editor(this.components);
            this.linerPanel4 = new LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.linerPanel1);
            this.pnlMenu.Location = new Point(0, 134);
            this.pnlMenu.Size = new Size(533, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.AutoSize = true;
            this.pnlMain.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlMain.Controls.Add(this.linerPanel4);
            this.pnlMain.Controls.Add(this.linerPanel3);
            this.pnlMain.Controls.Add(this.linerPanel2);
            this.pnlMain.Dock = DockStyle.Top;
            this.pnlMain.Size = new Size(533, 115);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnOK);
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Controls.Add(this.btnCancel);
            this.linerPanel1.Dock = DockStyle.Right;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(306, 2);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new Size(225, 36);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnOK
            // 
            this.btnOK.BackgroundImage = ((Image)(resources.GetObject("btnOK.BackgroundImage")));
            this.btnOK.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnOK.BackgroundSize = 0;
            this.btnOK.DisabledImage = null;
            this.btnOK.EnabledImage = null;
            this.btnOK.FillColor = Color.Transparent;
            this.btnOK.FillColor2 = Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnOK, LinerPanelHorizontalDock.Right);
            this.btnOK.Location = new Point(15, 0);
            this.btnOK.Name = "btnOK";
            this.btnOK.Size = new Size(100, 36);
            this.btnOK.Style = ButtonStyle.Normal;
            this.btnOK.TabIndex = 0;
            this.btnOK.Text = "OK";
            this.btnOK.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnOK, LinerPanelVerticalDock.Fill);
            this.btnOK.Click += new EventHandler(this.btnOK_Click);
            // 
            // panel1
            // 
            this.linerPanel1.SetHorizontalDock(this.panel1, LinerPanelHorizontalDock.Right);
            this.panel1.Location = new Point(115, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(10, 36);
            this.panel1.TabIndex = 2;
            this.linerPanel1.SetVerticalDock(this.panel1, LinerPanelVerticalDock.Fill);
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = Color.Transparent;
            this.btnCancel.FillColor2 = Color.Transparent;
            this.linerPanel1.SetHorizontalDock(this.btnCancel, LinerPanelHorizontalDock.Right);
            this.btnCancel.Location = new Point(125, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new Size(100, 36);
            this.btnCancel.Style = ButtonStyle.Normal;
            this.btnCancel.TabIndex = 1;
            this.btnCancel.Text = "||キャンセル||";
            this.btnCancel.UseVisualStyleBackColor = true;
            this.linerPanel1.SetVerticalDock(this.btnCancel, LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new EventHandler(this.btnCancel_Click);
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.bolUploadEnabled);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new Point(0, 0);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new Size(533, 40);
            this.linerPanel2.TabIndex = 0;
            this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // bolUploadEnabled
            // 
            this.bolUploadEnabled.FalseText = "||無効||";
            this.linerPanel2.SetHorizontalDock(this.bolUploadEnabled, LinerPanelHorizontalDock.Left);
            this.bolUploadEnabled.IsVertical = false;
            this.bolUploadEnabled.Location = new Point(133, 0);
            this.bolUploadEnabled.Name = "bolUploadEnabled";
            this.bolUploadEnabled.ReversArrange = false;
            this.bolUploadEnabled.Size = new Size(248, 40);
            this.bolUploadEnabled.Style = BoolBoxStyle.Normal;
            this.bolUploadEnabled.TabIndex = 1;
            this.bolUploadEnabled.TrueText = "||有効||";
            this.bolUploadEnabled.Value = true;
            this.linerPanel2.SetVerticalDock(this.bolUploadEnabled, LinerPanelVerticalDock.Fill);
            this.bolUploadEnabled.Validated += new EventHandler(this.ctrl_change);
            // 
            // label1
            // 
            this.linerPanel2.SetHorizontalDock(this.label1, LinerPanelHorizontalDock.Left);
            this.label1.Location = new Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new Size(133, 40);
            this.label1.TabIndex = 0;
            this.label1.Text = "||自動アップロード||";
            this.label1.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.SetVerticalDock(this.label1, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnSaveFolder);
            this.linerPanel3.Controls.Add(this.txtCsvFolder);
            this.linerPanel3.Controls.Add(this.label2);
            this.linerPanel3.Dock = DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new Point(0, 40);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new Size(533, 40);
            this.linerPanel3.TabIndex = 1;
            this.linerPanel3.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnSaveFolder
            // 
            this.btnSaveFolder.BackgroundImage = ((Image)(resources.GetObject("btnSaveFolder.BackgroundImage")));
            this.btnSaveFolder.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnSaveFolder.BackgroundSize = 0;
            this.btnSaveFolder.DisabledImage = null;
            this.btnSaveFolder.EnabledImage = null;
            this.btnSaveFolder.FillColor = Color.Transparent;
            this.btnSaveFolder.FillColor2 = Color.Transparent;
            this.btnSaveFolder.FlatAppearance.BorderSize = 0;
            this.btnSaveFolder.FlatStyle = FlatStyle.Flat;
            this.linerPanel3.SetHorizontalDock(this.btnSaveFolder, LinerPanelHorizontalDock.Left);
            this.btnSaveFolder.Image = Properties.Resources.Folder;
            this.btnSaveFolder.Location = new Point(503, 5);
            this.btnSaveFolder.Name = "btnSaveFolder";
            this.btnSaveFolder.Size = new Size(30, 31);
            this.btnSaveFolder.Style = ButtonStyle.Normal;
            this.btnSaveFolder.TabIndex = 40;
            this.btnSaveFolder.UseVisualStyleBackColor = true;
            this.linerPanel3.SetVerticalDock(this.btnSaveFolder, LinerPanelVerticalDock.Center);
            this.btnSaveFolder.Click += new EventHandler(this.btnSaveFolder_Click);
            // 
            // txtCsvFolder
            // 
            this.linerPanel3.SetHorizontalDock(this.txtCsvFolder, LinerPanelHorizontalDock.Fill);
            this.txtCsvFolder.Location = new Point(133, 9);
            this.txtCsvFolder.Name = "txtCsvFolder";
            this.txtCsvFolder.Size = new Size(370, 23);
            this.txtCsvFolder.TabIndex = 1;
            this.linerPanel3.SetVerticalDock(this.txtCsvFolder, LinerPanelVerticalDock.Center);
            this.txtCsvFolder.Validated += new EventHandler(this.ctrl_change);
            // 
            // label2
            // 
            this.linerPanel3.SetHorizontalDock(this.label2, LinerPanelHorizontalDock.Left);
            this.label2.Location = new Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new Size(133, 40);
            this.label2.TabIndex = 0;
            this.label2.Text = "||CSVフォルダ||";
            this.label2.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel3.SetVerticalDock(this.label2, LinerPanelVerticalDock.Fill);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new EventHandler(this.editor_CtlToConfig);
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.label4);
            this.linerPanel4.Controls.Add(this.label3);
            this.linerPanel4.Dock = DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new Point(0, 80);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new Size(533, 35);
            this.linerPanel4.TabIndex = 2;
            this.linerPanel4.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // label3
            // 
            this.linerPanel4.SetHorizontalDock(this.label3, LinerPanelHorizontalDock.Left);
            this.label3.Location = new Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new Size(133, 35);
            this.label3.TabIndex = 0;
            this.label3.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label3, LinerPanelVerticalDock.Fill);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel4.SetHorizontalDock(this.label4, LinerPanelHorizontalDock.Left);
            this.label4.Location = new Point(133, 4);
            this.label4.Name = "label4";
            this.label4.Size = new Size(304, 26);
            this.label4.TabIndex = 1;
            this.label4.Text = "||※アップロードするCSVはヘッダー含み最大100,000行です\r\n100,000行を超えるCSVはアップロードされません\r\n||";
            this.label4.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel4.SetVerticalDock(this.label4, LinerPanelVerticalDock.Center);
            // 
            // AutoUploadConfigForm
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.ClientSize = new Size(533, 174);
            this.MinimumSize = new Size(549, 0);
            this.Name = "AutoUploadConfigForm";
            this.Text = "||自動アップロード設定||";
            this.Load += new EventHandler(this.AutoUploadConfigForm_Load);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion
    }
}
