/*
 * A view-only window that shows a set of tools in a ToolsEditor and can export one path's tools to
 * Excel. The caller sets DisplayTools, McInfo, ToolInfos and, if wanted, PathNo, then calls
 * Initialize, which gives the editor a new Tools filled by CopyFrom rather than DisplayTools
 * itself. On Load the editor's export delegate is pointed at ToolExportDele. Load and SizeChanged
 * keep BefState on the last state that was not minimized, so RestoreMinimizedWindow can bring the
 * window back to Normal or Maximized.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMV.Properties;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    /// <summary>工具情報表示画面</summary>
    public class ToolsViewForm : KmDialogBase
    {
        private IContainer components = null;
        private KmButton btnClose;
        private ToolsEditor toolsEditor;

        /// <summary>ツール情報インスタンス</summary>
        public ToolInfos ToolInfos { get; set; } = new ToolInfos();

        /// <summary>コンストラクタ</summary>
        public ToolsViewForm()
        {
            InitializeComponent();

            // In the designer the method stops here, so the font change, Gui.Init and the resource
            // captions are skipped.
            if (Program.IsDesignMode) return;

            this.ChangeFont();
            Gui.Init(this);

            this.btnClose.Text = ResStr(1);
            this.Text = ResStr(2);
        }

        /// <summary>最小化前の画面状態</summary>
        private FormWindowState BefState { get; set; }

        /// <summary>表示用工具情報</summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public Tools DisplayTools { get; set; }

        /// <summary>機内パス情報</summary>
        [EditorBrowsable(EditorBrowsableState.Never)]
        public MachineInfo McInfo { get; set; }

        /// <summary>選択機内パスNo</summary>
        public int  PathNo { set => this.toolsEditor.PathNo = value; }

        #region イベント
        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>初期化</summary>
        public void Initialize()
        {
            // Call this only after DisplayTools, McInfo and ToolInfos are set, since it reads all
            // three. ViewOnlyMode and the copied tools are in place before the editor's own
            // Initialize runs.
            this.toolsEditor.ViewOnlyMode = true;

            this.toolsEditor.CurrentTools = new Tools();
            this.toolsEditor.CurrentTools.CopyFrom(this.DisplayTools);
            this.toolsEditor.McInfo = this.McInfo;
            this.toolsEditor.Initialize(this.ToolInfos);
        }

        private static string ResStr(int no)
        {
            return Program.ResStr.Get(nameof(ToolsViewForm), no);
        }

        /// <summary>最小化していたら元に戻す</summary>
        public void RestoreMinimizedWindow()
        {
            // Only a minimized window changes; a window that is normal or maximized is left as it
            // is.
            if (WindowState == FormWindowState.Minimized)
            {
                WindowState = this.BefState;
            }
        }

        /// <summary>工具情報EXCEL出力デリゲート</summary>
        /// <param name="filePath"></param>
        /// <param name="tools"></param>
        /// <param name="pathIndex"></param>
        public void ToolExportDele(string filePath, Tools tools, int pathIndex)
        {
            // The export runs inside Skin.Progress with the resource caption 8. The chain takes
            // the tools of pathIndex, builds an Excel export with ToolInfos and writes it to
            // filePath using the editor's McInfo.
            Ralvero.Common.Data.Skin.Progress(ResStr(8), () =>
            {
                var ret = tools.GetPathTools(pathIndex)
                             .Excel(this.ToolInfos)
                             .Export(filePath, this.toolsEditor.McInfo);
                // A false result is not passed back to the caller; Program.ThrowException is
                // called instead.
                if (ret.Not()) Program.ThrowException();
            });    
        }

        private void ToolsViewForm_Activated(object sender, EventArgs e)
        {
        }
        #endregion

        #region フォームイベント

        private void ToolsViewForm_FormClosing(object sender, FormClosingEventArgs e)
        {
        }

        private void ToolsViewForm_Load(object sender, EventArgs e)
        {
            // Once this is set, export requests from the editor come back to ToolExportDele and
            // use this form's ToolInfos.
            this.toolsEditor.ToolExportDelegate = this.ToolExportDele;

            // A form that loads minimized has no earlier state to return to, so Normal is
            // recorded. A form that loads maximized records Maximized.
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.BefState = FormWindowState.Normal;
            }
            else
            {
                this.BefState = this.WindowState;
            }
        }

        private void ToolsViewForm_SizeChanged(object sender, EventArgs e)
        {
            // Minimizing also raises SizeChanged, and skipping it keeps the state from before:
            // going from Maximized to Minimized leaves BefState at Maximized.
            if (WindowState != FormWindowState.Minimized)
            {
                this.BefState = WindowState;
            }
        }
        #endregion

        #region Windows フォーム デザイナによって生成されたコード

        /// <summary> 使用中のリソースをすべてクリーンアップします。</summary>
        /// <param name="disposing">マネージド リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolsViewForm));
            this.btnClose = new EvlaTix.KMLib.Controls.KmButton();
            this.toolsEditor = new EvlaTix.KMLib.ToolRelated.ToolsEditor();
            this.pnlMenu.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMenu
            // 
            this.pnlMenu.Controls.Add(this.btnClose);
            this.pnlMenu.Location = new System.Drawing.Point(0, 641);
            this.pnlMenu.Size = new System.Drawing.Size(1264, 40);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.toolsEditor);
            this.pnlMain.Size = new System.Drawing.Size(1264, 633);
            // 
            // btnClose
            // 
            this.btnClose.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClose.BackgroundImage")));
            this.btnClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnClose.BackgroundSize = 0;
            this.btnClose.DisabledImage = null;
            this.btnClose.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnClose.EnabledImage = null;
            this.btnClose.FillColor = System.Drawing.Color.Transparent;
            this.btnClose.FillColor2 = System.Drawing.Color.Transparent;
            this.btnClose.Image = global::EvlaTix.KMV.Properties.Resources.Cancel15;
            this.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnClose.Location = new System.Drawing.Point(1122, 2);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(140, 36);
            this.btnClose.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnClose.TabIndex = 1;
            this.btnClose.Text = "||閉じる||";
            this.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnClose.UseVisualStyleBackColor = true;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // toolsEditor
            // 
            this.toolsEditor.BeginCellValue = null;
            this.toolsEditor.CurrentTools = null;
            this.toolsEditor.CutDistList = null;
            this.toolsEditor.DgvDistCopyButtonClick = null;
            this.toolsEditor.DgvTypeButtonClick = null;
            this.toolsEditor.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolsEditor.EnabledUsedTools = false;
            this.toolsEditor.Font = new System.Drawing.Font("MS UI Gothic", 12F);
            this.toolsEditor.HeaderCreated = false;
            this.toolsEditor.IsViewer = false;
            this.toolsEditor.Location = new System.Drawing.Point(0, 0);
            this.toolsEditor.McInfo = null;
            this.toolsEditor.MenuVisible = true;
            this.toolsEditor.Name = "toolsEditor";
            this.toolsEditor.PathChangeEnabled = false;
            this.toolsEditor.PathNo = 0;
            this.toolsEditor.Size = new System.Drawing.Size(1264, 633);
            this.toolsEditor.TabIndex = 8;
            this.toolsEditor.ToolExportDelegate = null;
            this.toolsEditor.ValidateCells = null;
            this.toolsEditor.ViewOnlyMode = true;
            // 
            // ToolsViewForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(1264, 681);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Margin = new System.Windows.Forms.Padding(4);
            this.Name = "ToolsViewForm";
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "||工具情報||";
            this.Activated += new System.EventHandler(this.ToolsViewForm_Activated);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.ToolsViewForm_FormClosing);
            this.Load += new System.EventHandler(this.ToolsViewForm_Load);
            this.SizeChanged += new System.EventHandler(this.ToolsViewForm_SizeChanged);
            this.pnlMenu.ResumeLayout(false);
            this.pnlMain.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion
    }
}
