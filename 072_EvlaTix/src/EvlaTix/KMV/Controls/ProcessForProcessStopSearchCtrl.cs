/*
 * A WinForms user control that edits a ProcessForProcessStopSearchCondition through five checkable
 * string-list selectors under a caption. SetConfig stores the condition and a begin date, then
 * pushes the condition's values into the selectors. GetConfig copies the selectors' checked state
 * and items back into that same object and returns it. Both directions go through a flow built by
 * CreateFlow, with Config as the state they share. A change in any selector is raised again as
 * this control's CtlChange event.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb.SearchConditions;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;

#nullable disable



// ProcessForProcessStopSearchCtrl
namespace EvlaTix.KMV.Controls
{
    public class ProcessForProcessStopSearchCtrl : UserControl
    {
        private IContainer components;
        private CheckableStringsSelectCtrl mainPrgNosCtrl;
        private CheckableStringsSelectCtrl workPartsNamesCtrl;
        private CheckableStringsSelectCtrl workPartsNosCtrl;
        private CheckableStringsSelectCtrl processNamesCtrl;
        private CheckableStringsSelectCtrl workIdsCtrl;
        private Caption caption;
        private Panel panel1;

        // ********************************
        // プロパティ
        // ********************************

        public bool IsPlacedOnNonMainForm { get; set; } // PartsNumAddFormのためのもの

        // パラメータ格納用構造体
        ProcessForProcessStopSearchCondition Config { get; set; } = new ProcessForProcessStopSearchCondition();

        // 開始日時
        DateTime BeginDate { get; set; } = 1.Year().Ago();

        // イベント
        public event EventHandler CtlChange = (_, __) => { };

        // ********************************
        // コンストラクタ
        // ********************************

        public ProcessForProcessStopSearchCtrl()
        {
            InitializeComponent();

            // DesignMode
            if (Program.IsDesignMode) return;

            // 選択取得メソッドをセット
            workIdsCtrl.Text = ResStr(1);
            processNamesCtrl.Text = ResStr(2);
            workPartsNosCtrl.Text = ResStr(3);
            workPartsNamesCtrl.Text = ResStr(4);
            mainPrgNosCtrl.Text = ResStr(5);

            // workPartsNosCtrl is left out here because PartsNumAddForm.SetSelectFunc below sets
            // its select function. That call gets BeginDate and IsPlacedOnNonMainForm through
            // getters, so values changed later by SetConfig or by the property are still seen.
            var ctrls = new CheckableStringsSelectCtrl[] { mainPrgNosCtrl, workPartsNamesCtrl, processNamesCtrl, workIdsCtrl };
            foreach (var ctrl in ctrls)
            {
                // The foreach variable is fresh on each pass, so each lambda uses its own
                // selector's title and current items.
                ctrl.SelectFunc = () => AnyClass.SelectItems<string>(this, ctrl.Text, ctrl.GetItems(), null);
            }
            PartsNumAddForm.SetSelectFunc(workPartsNosCtrl, () => BeginDate, () => IsPlacedOnNonMainForm);
        }

        // ********************************
        // プロパティ
        // ********************************

        /// <summary>
        /// テキスト
        /// </summary>
        [Browsable(true)]
        [EditorBrowsable(EditorBrowsableState.Always)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get => base.Text;
            set
            {
                // The setter and callback are handed to Property.Set; the callback refreshes the
                // caption and all selectors from Config.
                Property.Set(base.Text, value,
                    v => base.Text = v,
                    () => CreateFlow().ConfigToCtl());
            }
        }

        /// <summary>
        /// A new flow is built on each call, so it always wraps the Config object current at that
        /// moment, even after SetConfig has replaced it.
        /// </summary>
        EditorFlow<ProcessForProcessStopSearchCondition> CreateFlow()
        {
            var flow = new EditorFlow<ProcessForProcessStopSearchCondition>(Config);
            flow.AddConfigToCtl(() =>
            {
                caption.Text = Text;

                mainPrgNosCtrl.TitleChecked = Config.MainPrgNoEnabled;
                mainPrgNosCtrl.SetItems(Config.MainPrgNos);

                workPartsNamesCtrl.TitleChecked = Config.WorkPartsNameEnabled;
                workPartsNamesCtrl.SetItems(Config.WorkPartsNames);

                workPartsNosCtrl.TitleChecked = Config.WorkPartsNoEnabled;
                workPartsNosCtrl.SetItems(Config.WorkPartsNos);

                processNamesCtrl.TitleChecked = Config.ProcessNameEnabled;
                processNamesCtrl.SetItems(Config.ProcessNames);

                workIdsCtrl.TitleChecked = Config.WorkIdEnabled;
                workIdsCtrl.SetItems(Config.WorkIds);
            });
            flow.AddCtlToConfig(() =>
            {
                Config.MainPrgNoEnabled = mainPrgNosCtrl.TitleChecked;
                // An unchecked title stores null instead of the items. For example, unchecking
                // process names gives ProcessNameEnabled false and ProcessNames null.
                Config.MainPrgNos = mainPrgNosCtrl.TitleChecked ? mainPrgNosCtrl.GetItems() : null;

                Config.WorkPartsNameEnabled = workPartsNamesCtrl.TitleChecked;
                Config.WorkPartsNames = workPartsNamesCtrl.TitleChecked ? workPartsNamesCtrl.GetItems() : null;

                Config.WorkPartsNoEnabled = workPartsNosCtrl.TitleChecked;
                Config.WorkPartsNos = workPartsNosCtrl.TitleChecked ? workPartsNosCtrl.GetItems() : null;

                Config.ProcessNameEnabled = processNamesCtrl.TitleChecked;
                Config.ProcessNames = processNamesCtrl.TitleChecked ? processNamesCtrl.GetItems() : null;

                Config.WorkIdEnabled = workIdsCtrl.TitleChecked;
                Config.WorkIds = workIdsCtrl.TitleChecked ? workIdsCtrl.GetItems() : null;
            });
            return flow;
        }

        // ********************************
        // メソッド
        // ********************************

        public void SetConfig(ProcessForProcessStopSearchCondition config, DateTime beginDate)
        {
            // The caller's object is kept by reference, and GetConfig later writes into this same
            // instance.
            Config = config;
            BeginDate = beginDate;
            CreateFlow().ConfigToCtl();
        }

        public ProcessForProcessStopSearchCondition GetConfig()
        {
            // Current control values are written into Config first, so the returned object matches
            // what the user sees.
            CreateFlow().CtlToConfig();
            return Config;
        }

        private void ctrl_CtlChange(object sender, ConfigCtlChangeEventArgs e)
        {
            // The sending selector is passed on, but the ConfigCtlChangeEventArgs details are
            // replaced by EventArgs.Empty.
            CtlChange(sender, EventArgs.Empty);
        }

        /// <summary>
        /// Localized strings are looked up by this class name and numbers 1 to 5, one for each
        /// selector title.
        /// </summary>
        static string ResStr(int no) => Program.ResStr.Get(nameof(ProcessForProcessStopSearchCtrl), no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Top-docked controls stack from the end of the Controls collection. panel1 is added last,
        /// so it sits at the top as a 3-pixel strip. The caption comes next, then the selectors
        /// from main program down to work IDs.
        /// </summary>
        private void InitializeComponent()
        {
            this.workIdsCtrl = new CheckableStringsSelectCtrl();
            this.processNamesCtrl = new CheckableStringsSelectCtrl();
            this.workPartsNosCtrl = new CheckableStringsSelectCtrl();
            this.workPartsNamesCtrl = new CheckableStringsSelectCtrl();
            this.mainPrgNosCtrl = new CheckableStringsSelectCtrl();
            this.caption = new Caption();
            this.panel1 = new Panel();
            this.SuspendLayout();
            //
            // workIdsCtrl
            //
            this.workIdsCtrl.AutoSize = true;
            this.workIdsCtrl.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.workIdsCtrl.Dock = DockStyle.Top;
            this.workIdsCtrl.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.workIdsCtrl.Location = new Point(0, 396);
            this.workIdsCtrl.Margin = new Padding(0);
            this.workIdsCtrl.Name = "workIdsCtrl";
            this.workIdsCtrl.Padding = new Padding(10, 32, 0, 0);
            this.workIdsCtrl.Size = new Size(200, 92);
            this.workIdsCtrl.TabIndex = 87;
            this.workIdsCtrl.Text = "||ワークID||";
            this.workIdsCtrl.TitleCheckBoxVisible = true;
            this.workIdsCtrl.TitleChecked = true;
            this.workIdsCtrl.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>(this.ctrl_CtlChange);
            //
            // processNamesCtrl
            //
            this.processNamesCtrl.AutoSize = true;
            this.processNamesCtrl.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.processNamesCtrl.Dock = DockStyle.Top;
            this.processNamesCtrl.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.processNamesCtrl.Location = new Point(0, 304);
            this.processNamesCtrl.Margin = new Padding(0);
            this.processNamesCtrl.Name = "processNamesCtrl";
            this.processNamesCtrl.Padding = new Padding(10, 32, 0, 0);
            this.processNamesCtrl.Size = new Size(200, 92);
            this.processNamesCtrl.TabIndex = 86;
            this.processNamesCtrl.Text = "||工程名||";
            this.processNamesCtrl.TitleCheckBoxVisible = true;
            this.processNamesCtrl.TitleChecked = true;
            this.processNamesCtrl.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>(this.ctrl_CtlChange);
            //
            // workPartsNosCtrl
            //
            this.workPartsNosCtrl.AutoSize = true;
            this.workPartsNosCtrl.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.workPartsNosCtrl.Dock = DockStyle.Top;
            this.workPartsNosCtrl.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.workPartsNosCtrl.Location = new Point(0, 212);
            this.workPartsNosCtrl.Margin = new Padding(0);
            this.workPartsNosCtrl.Name = "workPartsNosCtrl";
            this.workPartsNosCtrl.Padding = new Padding(10, 32, 0, 0);
            this.workPartsNosCtrl.Size = new Size(200, 92);
            this.workPartsNosCtrl.TabIndex = 85;
            this.workPartsNosCtrl.Text = "||ワーク品番||";
            this.workPartsNosCtrl.TitleCheckBoxVisible = true;
            this.workPartsNosCtrl.TitleChecked = true;
            this.workPartsNosCtrl.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>(this.ctrl_CtlChange);
            //
            // workPartsNamesCtrl
            //
            this.workPartsNamesCtrl.AutoSize = true;
            this.workPartsNamesCtrl.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.workPartsNamesCtrl.Dock = DockStyle.Top;
            this.workPartsNamesCtrl.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.workPartsNamesCtrl.Location = new Point(0, 120);
            this.workPartsNamesCtrl.Margin = new Padding(0);
            this.workPartsNamesCtrl.Name = "workPartsNamesCtrl";
            this.workPartsNamesCtrl.Padding = new Padding(10, 32, 0, 0);
            this.workPartsNamesCtrl.Size = new Size(200, 92);
            this.workPartsNamesCtrl.TabIndex = 84;
            this.workPartsNamesCtrl.Text = "||ワーク品名||";
            this.workPartsNamesCtrl.TitleCheckBoxVisible = true;
            this.workPartsNamesCtrl.TitleChecked = true;
            this.workPartsNamesCtrl.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>(this.ctrl_CtlChange);
            //
            // mainPrgNosCtrl
            //
            this.mainPrgNosCtrl.AutoSize = true;
            this.mainPrgNosCtrl.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.mainPrgNosCtrl.Dock = DockStyle.Top;
            this.mainPrgNosCtrl.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(128)));
            this.mainPrgNosCtrl.Location = new Point(0, 28);
            this.mainPrgNosCtrl.Margin = new Padding(0);
            this.mainPrgNosCtrl.Name = "mainPrgNosCtrl";
            this.mainPrgNosCtrl.Padding = new Padding(10, 32, 0, 0);
            this.mainPrgNosCtrl.Size = new Size(200, 92);
            this.mainPrgNosCtrl.TabIndex = 83;
            this.mainPrgNosCtrl.Text = "||メインプログラム||";
            this.mainPrgNosCtrl.TitleCheckBoxVisible = true;
            this.mainPrgNosCtrl.TitleChecked = true;
            this.mainPrgNosCtrl.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>(this.ctrl_CtlChange);
            //
            // caption
            //
            this.caption.CaptionBackColor = Color.Empty;
            this.caption.Dock = DockStyle.Top;
            this.caption.Location = new Point(0, 3);
            this.caption.Name = "caption";
            this.caption.Size = new Size(200, 25);
            this.caption.Style = CaptionStyle.Line;
            this.caption.TabIndex = 15;
            this.caption.TabStop = false;
            this.caption.Text = "***";
            //
            // panel1
            //
            this.panel1.Dock = DockStyle.Top;
            this.panel1.Location = new Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(200, 3);
            this.panel1.TabIndex = 88;
            //
            // ProcessForProcessStopSearchCtrl
            //
            this.AutoScaleMode = AutoScaleMode.None;
            this.AutoSize = true;
            this.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.workIdsCtrl);
            this.Controls.Add(this.processNamesCtrl);
            this.Controls.Add(this.workPartsNosCtrl);
            this.Controls.Add(this.workPartsNamesCtrl);
            this.Controls.Add(this.mainPrgNosCtrl);
            this.Controls.Add(this.caption);
            this.Controls.Add(this.panel1);
            this.MinimumSize = new Size(200, 0);
            this.Name = "ProcessForProcessStopSearchCtrl";
            this.Size = new Size(200, 488);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
