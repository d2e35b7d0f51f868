/*
 * Provides a base Windows Forms control for views of a load result, with a path-selection bar (a
 * label and a combo box) that is hidden until a subclass turns it on. The combo and
 * SelectedPathIndex are kept in step through the editor's ConfigToCtl and CtlToConfig handlers.
 * SetSeq must be called before Result is read, because Result goes through LoadResultFormSeq.
 * Draw, ResultOutput and CreateResultSheet call Program.ThrowException unless a subclass overrides
 * them. ResultFileOut asks for a save path, runs ResultOutput under a progress display and shows a
 * toast for the outcome.
 */
using EvlaTix.KMLib.Forms;
using GalleVio.LoadViews;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.LoadResultForms;
using OfficeOpenXml;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls
{
    public class LoadViewBase : UserControl
    {
        #region consts, event, property

        protected const string ModelXlsFileName = @"GraphOutPutList.xlsx";

        /// <summary>
        /// Both events start with an empty handler, so raising them with no subscribers does not
        /// hit a null delegate.
        /// </summary>
        public event EventHandler<PathIndexEventHandler> ConfigChanged =
            (a, b) => { };

        public event EventHandler SelectedPathChange = (a, b) => { };

        protected int GraphWidth { get; set; }

        bool _enabledPathSelect;

        /// <summary>
        /// LoadResultFormSeq stays null until SetSeq runs, so reading this earlier fails.
        /// </summary>
        protected LoadResult Result => LoadResultFormSeq.LoadResult;

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int SelectedPathIndex { get; set; }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public LoadResultFormSeq LoadResultFormSeq { get; private set; }
        #endregion

        private IContainer components;
        private LinerPanel lpSelectPath;
        private ComboBox cboPathNo;
        private Label label2;
        private Editor editor1;

        // Constructor
        protected LoadViewBase()
        {
            InitializeComponent();

            // In design mode the label keeps its designer text and the path bar is left as laid
            // out.
            if (Program.IsDesignMode) return;

            // The path bar starts hidden; a subclass must set EnablePathSelect to true to show it.
            EnablePathSelect = false;
            label2.Text = ResStr(2);
        }

        public virtual void SetSeq(LoadResultFormSeq seq)
        {
            LoadResultFormSeq = seq;
        }

        /// <summary>
        /// 閉じる前の処理
        /// Control側からの終了
        /// </summary>
        public virtual void OnClosed()
        {
        }

        private static string ResStr(int no) => Program.ResStr.Get("LoadViewBase", no);

        #region publicメソッド

        /// <summary>
        /// pathの選択を許可するか
        /// </summary>
        protected bool EnablePathSelect
        {
            set
            {
                _enabledPathSelect = value;
                lpSelectPath.Visible = _enabledPathSelect;
            }
        }

        public virtual ContextMenuStrip FileOutputMenu => null;

        public virtual System.Action ShortcutOutputAct => (() => { });

        public string ModelExcelPath =>
            Program.ExeResourcesPath + @"\" + ModelXlsFileName;

        #endregion
   
        private void cboPathNo_SelectedValueChanged(object sender, EventArgs e)
        {
            // The editor is refreshed before SelectedPathChange subscribers are notified.
            editor1.Update();
            OnSelectedPathChange();
        }

        /// <summary>
        /// 組込用
        /// </summary>
        public virtual void Draw()
        {
            Program.ThrowException("Not Implemente");
        }

        private void editor1_ConfigToCtl(object sender, EventArgs e)
        {
            cboPathNo.SelectItem(SelectedPathIndex);
        }

        private void editor1_CtlToConfig(object sender, EventArgs e)
        {
            SelectedPathIndex = cboPathNo.SelectedItem<int>();
        }

        protected void OnConfigChanged(int currentPath)
        {
            ConfigChanged(this, new PathIndexEventHandler { PathIndex = currentPath });
        }

        protected void OnSelectedPathChange()
        {
            SelectedPathChange(this, EventArgs.Empty);
        }

        /// <summary>
        /// コンボボックス初期化
        /// pathCountの変化が無い場合は何もしない
        /// 変化がある場合はSelectedPathIndexを最小値にする
        /// </summary>
        /// <param name="pathCount">Pathの数</param>
        protected void PathComboInit(int pathCount)
        {
            // For example, a pathCount of 3 gives the items 0, 1 and 2, shown as ResStr(1)
            // formatted with 1, 2 and 3.
            List<int> list = Enumerable.Range(0, pathCount).ToList();
            // The old item count is read before the items are replaced, so the two counts can be
            // compared.
            int count = cboPathNo.Items.Count;

            cboPathNo.Items.Set(list, x => ResStr(1).FormatStr(x + 1));

            //数の変化があった場合、PathNoを0に戻す
            if (count != cboPathNo.Items.Count)
            {
                SelectedPathIndex = list.FirstOrDefault();
            }

            // Runs after SelectedPathIndex is settled, so the editor applies the final index.
            editor1.Update(false);
        }


        /// <summary>
        /// By default a redraw is a full Draw.
        /// </summary>
        public virtual void Redraw()
        {
            Draw();
        }

        /// <summary>
        /// ファイル出力
        /// </summary>
        public virtual bool ResultOutput(string fileFullPath)
        {
            Program.ThrowException("Not Implemented");

            return true;
        }


        /// <summary>
        /// 結果のSheet以降を作成
        /// 既に目的のSheetが存在する場合はExcel側で上書き確認が行われるので、
        /// 再作成の手間は無い。
        /// </summary>
        /// <returns></returns>
        public virtual bool CreateResultSheet(System.Action<ExcelWorksheet> onCreatedAct)
        {
            Program.ThrowException("Not Implemented");
            return true;
        }


        /// <summary>
        /// Result保存
        /// </summary>
        public virtual void ResultFileOut()
        {
            //パス取得
            var writePath = KmSaveFileDialog.ShowAndOpen(
                this,
                new List<string>() { "xlsx" },
                $@"{Program.DocPath}\{LoadGraphTypeMixIn.Name(Result.Config.GraphType, "")}_{DateTime.Now:yyyyMMddHHmmss}");

            // An empty or null path returns here without writing or showing a toast.
            if (writePath.IsNullOrEmpty()) return;

            // The ret value is set inside the lambda passed to Skin.Progress and is checked after
            // that call returns.
            bool ret = false;

            Skin.Progress(ResStr2(1),
                () =>
                {
                    ret = ResultOutput(writePath);
                });

            if (ret.Not())
            {
                Toast.Show(ResStr2(2));
                return;
            }

            Toast.Show(ResStr2(3));
        }

        /// <summary>
        /// Uses the LoadResultForm resource section, unlike ResStr, which uses LoadViewBase.
        /// </summary>
        private static string ResStr2(int no) => Program.ResStr.Get("LoadResultForm", no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.lpSelectPath = new Ralvero.Common.UI.LinerPanel();
            this.cboPathNo = new System.Windows.Forms.ComboBox();
            this.label2 = new System.Windows.Forms.Label();
            this.editor1 = new Ralvero.Common.UI.Editor(this.components);
            this.lpSelectPath.SuspendLayout();
            this.SuspendLayout();
            // 
            // lpSelectPath
            // 
            this.lpSelectPath.Controls.Add(this.cboPathNo);
            this.lpSelectPath.Controls.Add(this.label2);
            this.lpSelectPath.Dock = System.Windows.Forms.DockStyle.Top;
            this.lpSelectPath.Location = new System.Drawing.Point(0, 0);
            this.lpSelectPath.Name = "lpSelectPath";
            this.lpSelectPath.Padding = new System.Windows.Forms.Padding(1);
            this.lpSelectPath.Size = new System.Drawing.Size(1280, 38);
            this.lpSelectPath.TabIndex = 3;
            // 
            // cboPathNo
            // 
            this.cboPathNo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboPathNo.FormattingEnabled = true;
            this.lpSelectPath.SetHorizontalDock(this.cboPathNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboPathNo.Location = new System.Drawing.Point(94, 7);
            this.cboPathNo.Name = "cboPathNo";
            this.cboPathNo.Size = new System.Drawing.Size(121, 24);
            this.cboPathNo.TabIndex = 23;
            this.lpSelectPath.SetVerticalDock(this.cboPathNo, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboPathNo.SelectedValueChanged += new System.EventHandler(this.cboPathNo_SelectedValueChanged);
            // 
            // label2
            // 
            this.lpSelectPath.SetHorizontalDock(this.label2, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.label2.Location = new System.Drawing.Point(1, 1);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(93, 36);
            this.label2.TabIndex = 22;
            this.label2.Text = "||表示系統||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.lpSelectPath.SetVerticalDock(this.label2, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // editor1
            // 
            this.editor1.ConfigToCtl += new System.EventHandler(this.editor1_ConfigToCtl);
            this.editor1.CtlToConfig += new System.EventHandler(this.editor1_CtlToConfig);
            // 
            // LoadViewBase
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.lpSelectPath);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.Name = "LoadViewBase";
            this.Size = new System.Drawing.Size(1280, 520);
            this.lpSelectPath.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }


    public class PathIndexEventHandler : EventArgs
    {
        public PathIndexEventHandler()
        {
            // The default here is 1, but OnConfigChanged always sets PathIndex explicitly.
            PathIndex = 1;
        }
        public int PathIndex { get; set; }
    }
}
