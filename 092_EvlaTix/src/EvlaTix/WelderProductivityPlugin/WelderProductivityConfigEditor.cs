/*
 * Hosts a settings panel that edits a WelderProductivityConfig through three child controls:
 * machine selection, a date range, and a sort column with direction. Seq must be assigned before
 * Init, which takes Config from Seq. After that, ConfigToCtl and CtlToConfig copy values both ways
 * through an EditorFlow. Any change in a child control raises OnCtlChange(true).
 */
using System;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMV.Controls;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.WelderProductivityPlugin
{
    internal class WelderProductivityConfigEditor : ConfigCtlBase
    {
        private IContainer components = null;
        private CheckableDateRangeCtrl dateRangeCtrl;
        private CheckableSortColumnCtrl sortColumnCtrl;
        private CheckableMcSelectCtrl mcSelectCtrl;
        /// <summary>
        /// Supplies the config, the machine list, the currently selected machines and the sortable
        /// columns.
        /// </summary>
        public WelderProductivitySeq Seq { get; set; }

        public WelderProductivityConfigEditor()
        {
            InitializeComponent();
                
            // In the designer, the resource lookups are skipped and the designer's placeholder
            // titles stay.
            if (Program.IsDesignMode)
            {
                return;
            }

            dateRangeCtrl.Text = ResStr(1);
            sortColumnCtrl.Text = ResStr(2);
            mcSelectCtrl.Text = ResStr(3);

            AutoSize = true;
        }

        public WelderProductivityConfig Config
        {
            get => base.Config as WelderProductivityConfig;
            set => base.Config = value;
        }

        public override void Init()
        {
            Config = Seq.Config;
            // The delegate reads Seq.Mcs at the moment it is called, so it sees whatever list Seq
            // holds then, not a snapshot taken here.
            mcSelectCtrl.GetMcInfosFunc = () => Seq.Mcs;
        }

        /// <summary>
        /// Built anew on each access, so it always binds the Config assigned at that moment.
        /// </summary>
        private EditorFlow<WelderProductivityConfig> Flow
        {
            get
            {
                var flow = new EditorFlow<WelderProductivityConfig>(Config);
                flow.AddConfigToCtl(() =>
                {
                    // The machine selection is kept on Seq rather than on Config, in both
                    // directions.
                    mcSelectCtrl.McInfos = Seq.SelectedMcs;

                    dateRangeCtrl.SetValue(Config.FromDate, Config.ToDate);

                    // Each sort choice pairs a column's Header with its DisplayProperty, and the
                    // selected choice is identified by that DisplayProperty through PropertyName.
                    sortColumnCtrl.Columns =
                        Seq.Columns.Select(x => (x.Header, x.DisplayProperty)).ToList();
                    sortColumnCtrl.PropertyName = Config.SortColumn;
                    sortColumnCtrl.Ascending = Config.Acending;
                });
                flow.AddCtlToConfig(() =>
                {
                    Seq.SelectedMcs = mcSelectCtrl.McInfos;

                    Config.FromDate = dateRangeCtrl.Min;
                    Config.ToDate = dateRangeCtrl.Max;

                    Config.SortColumn = sortColumnCtrl.PropertyName;
                    Config.Acending = sortColumnCtrl.Ascending;
                });
                return flow;
            }
        }

        public override void ConfigToCtl() => Flow.ConfigToCtl();

        public override void CtlToConfig() => Flow.CtlToConfig();

        /// <summary>
        /// Validation is left entirely to the config object.
        /// </summary>
        public override void ValidateConfig() => Config.Validate();

        private void mcSelectCtrl_CtlChange(object sender, ConfigCtlChangeEventArgs e) => OnCtlChange(true);
        private void dateRangeCtrl_CtlChange(object sender, ConfigCtlChangeEventArgs e) => OnCtlChange(true);
        private void sortColumnCtrl_CtlChange(object sender, ConfigCtlChangeEventArgs e) => OnCtlChange(true);

        /// <summary>
        /// Numbered strings are looked up under this editor's class name as the key.
        /// </summary>
        private static string ResStr(int no)
            => ViewerPlugin.ResStr.Get("WelderProductivityConfigEditor", no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// All three children dock to the top and are added in reverse order, so the machine list
        /// sits first, then the date range, then the sort column, matching Y positions 0, 75 and
        /// 181.
        /// </summary>
        private void InitializeComponent()
        {
            this.dateRangeCtrl = new CheckableDateRangeCtrl();
            this.sortColumnCtrl = new CheckableSortColumnCtrl();
            this.mcSelectCtrl = new CheckableMcSelectCtrl();
            this.SuspendLayout();
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(0, 75);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2024, 3, 25, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 11, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(391, 106);
            this.dateRangeCtrl.TabIndex = 2;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.dateRangeCtrl_CtlChange);
            // 
            // sortColumnCtrl
            // 
            this.sortColumnCtrl.Ascending = true;
            this.sortColumnCtrl.AutoSize = true;
            this.sortColumnCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.sortColumnCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.sortColumnCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.sortColumnCtrl.Location = new System.Drawing.Point(0, 181);
            this.sortColumnCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.sortColumnCtrl.Name = "sortColumnCtrl";
            this.sortColumnCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.sortColumnCtrl.PropertyName = "";
            this.sortColumnCtrl.Size = new System.Drawing.Size(391, 152);
            this.sortColumnCtrl.TabIndex = 3;
            this.sortColumnCtrl.Text = "||ソート列||";
            this.sortColumnCtrl.TitleCheckBoxVisible = false;
            this.sortColumnCtrl.TitleChecked = true;
            this.sortColumnCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.sortColumnCtrl_CtlChange);
            // 
            // mcSelectCtrl
            // 
            this.mcSelectCtrl.AutoSize = true;
            this.mcSelectCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.mcSelectCtrl.CanMultiSelect = true;
            this.mcSelectCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.mcSelectCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.mcSelectCtrl.Location = new System.Drawing.Point(0, 0);
            this.mcSelectCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.mcSelectCtrl.Name = "mcSelectCtrl";
            this.mcSelectCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.mcSelectCtrl.SelectedUpperLimit = 2147483647;
            this.mcSelectCtrl.Size = new System.Drawing.Size(391, 75);
            this.mcSelectCtrl.TabIndex = 4;
            this.mcSelectCtrl.Text = "||設備||";
            this.mcSelectCtrl.TitleCheckBoxVisible = false;
            this.mcSelectCtrl.TitleChecked = true;
            this.mcSelectCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.mcSelectCtrl_CtlChange);
            // 
            // WelderProductivityConfigEditor
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.Controls.Add(this.sortColumnCtrl);
            this.Controls.Add(this.dateRangeCtrl);
            this.Controls.Add(this.mcSelectCtrl);
            this.Name = "WelderProductivityConfigEditor";
            this.Size = new System.Drawing.Size(391, 571);
            this.ResumeLayout(false);
            this.PerformLayout();
        }
    }
}
