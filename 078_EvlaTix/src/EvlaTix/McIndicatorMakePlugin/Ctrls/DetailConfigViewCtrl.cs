/*
 * Shows a read-only summary of one indicator management config. The constructor localizes the row
 * captions, and Init supplies the sequence object used to look up machine info. Draw fills the
 * labels, shows only the row group that matches the target type, and builds a markdown block
 * listing notify values, exclusion limits and, for drilling targets, the program list. Draw stores
 * the config before checking whether Load has fired, and the Load handler replays the stored
 * config, so an early Draw call is not lost.
 */
namespace EvlaTix.McIndicatorMakePlugin.Ctrls {

    using EvlaTix.ViewerPluginBase;

    using Ralvero.Common.UI;
    using Ralvero.Common.Data;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.McIndicators;
    using EvlaTix.KMLib.Controls;
    using GalleVio;

    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Windows.Forms;
    using GalleVio.McIndicators;

    public partial class DetailConfigViewCtrl : UserControl {
        public DetailConfigViewCtrl() {

            this.InitializeComponent();
            // In design mode the constructor stops after the designer layout, skipping Gui setup
            // and resource lookups.
            if (Program.IsDesignMode)
                return;
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            this.label16.Text = DetailConfigViewCtrl.ResStr(NO: 5);
            this.label21.Text = DetailConfigViewCtrl.ResStr(NO: 6);
            this.label8.Text = DetailConfigViewCtrl.ResStr(NO: 7);
            this.label14.Text = DetailConfigViewCtrl.ResStr(NO: 8);
            this.label6.Text = DetailConfigViewCtrl.ResStr(NO: 9);
            this.label4.Text = DetailConfigViewCtrl.ResStr(NO: 10);
            this.label1.Text = DetailConfigViewCtrl.ResStr(NO: 11);
            this.label20.Text = DetailConfigViewCtrl.ResStr(NO: 12);
            this.label7.Text = DetailConfigViewCtrl.ResStr(NO: 18);
            this.markConfigDet.ForeColor = Gui.TextColor;
        }
        private McIndicatorMakeSeq Seq {
            get;
            set;
        }
        /// <summary>
        /// Draw with a non-null config reads Seq for the machine label, so Init must run before
        /// that.
        /// </summary>
        public void Init(McIndicatorMakeSeq seq) {
            this.Seq = seq;
        }
        public void Draw(McIndicatorManageConfig config) {
            this.DrawnConfig = config;
            if (this.CtrlLoaded.Not())
                return;
            // A null config hides the whole root panel rather than clearing each label.
            if (config == null) {
                this.pnlRoot.Visible = false;
                return;
            }
            this.pnlRoot.Visible = true;
            this.lblIndicatorName.Text = config.IndicatorName;
            // When GetMcInfo returns null, the label gets an empty string instead of null.
            this.lblMc.Text = (this.Seq.GetMcInfo(config.McId)?.McStr(", \n")) ?? "";
            this.lblTargetData.Text = IndicatorTargetTypeMixIn.Name(config.TargetType);
            this.lblTargetValue.Text = config.TrendName;
            // Each of the three panels compares TargetType with a different value, so at most one
            // is visible; labels inside hidden panels are still filled.
            this.pnlProcesses.Visible = config.TargetType == IndicatorTargetType.PROCESS;
            this.pnlCalcRange.Visible = config.TargetType == IndicatorTargetType.SINDRILLING;
            this.lblCalcRange.Text = config.CalcRangeForProcessAll.Name();
            this.lblTargetPrgNo.Text = config.TargetPrgName;
            this.lblTargetRow.Text = config.TargetPrgRowNosStr;

            this.pnlSensors.Visible = config.TargetType == IndicatorTargetType.SENSOR;
            this.lblSensorAggregateTarget.Text = config.WillAggregateOnlyOperatingSensorData ? DetailConfigViewCtrl.ResStr(NO: 1) : DetailConfigViewCtrl.ResStr(NO: 2);
            this.lblAggregateType.Text = config.AggregateTypes.Select(x => x.Name()).JoinStr(",");
            // The config details come first, then the program list; for non-drilling targets the
            // second part is empty, so the text ends with a bare newline.
            var mdTxt = this.GetConfigDetMarkDownTxt(config) + "\n" + this.GetMarkDownTxt(config);
            this.markConfigDet.Text = mdTxt;
        }


        /// <summary>
        /// Returns an empty string when no notify entry qualifies and exclusion is disabled.
        /// Example: with aggregate types {A} and enabled notify entries for A and B, only A is
        /// listed; if A's max is valid and its min is not, only the max line is added.
        /// </summary>
        private string GetConfigDetMarkDownTxt(McIndicatorManageConfig config) {

            List<string> lines = new List<string>();
            var aggTypes = config.AggregateTypes;
            // An enabled notify entry is skipped when its aggregate type is not currently
            // aggregated.
            var notifies = config.NotifyConfig.Where(x => aggTypes.Contains(x.Key) && x.Value.NotifyEnabled).ToList();

            if (notifies.Any()) {
                // 通知値。
                lines.Add("*****");
                lines.Add(DetailConfigViewCtrl.ResStr(NO: 19));

                // 集計タイプ別に通知値を列挙する。
                foreach (var (type, config1) in notifies) {
                    lines.Add("");
                    lines.Add(DetailConfigViewCtrl.ResStr(NO: 20).FormatStr(type.Name()));
                    if (McIndicatorNotifyConfig.NotifyValueIsValid(config1.NotifyMaxValue)) {
                        lines.Add(DetailConfigViewCtrl.ResStr(NO: 21).FormatStr(config1.NotifyMaxValue));
                    }
                    if (McIndicatorNotifyConfig.NotifyValueIsValid(config1.NotifyMinValue)) {
                        lines.Add(DetailConfigViewCtrl.ResStr(NO: 22).FormatStr(config1.NotifyMinValue));
                    }
                }
            }

            var exc = config.ExcludeConfig;
            if (exc.IsEnabled) {
                lines.Add("");
                lines.Add("*****");
                lines.Add(DetailConfigViewCtrl.ResStr(NO: 23));
                lines.Add("");

                lines.Add(DetailConfigViewCtrl.ResStr(NO: 24).FormatStr(exc.ExcludeType.Name()));

                // Both checks are independent, so an exclude type that is both upper and lower
                // adds both limit lines.
                var isUpper = exc.ExcludeType.IsUpper();
                var isLower = exc.ExcludeType.IsLower();

                if (isUpper) {
                    lines.Add(DetailConfigViewCtrl.ResStr(NO: 25).FormatStr(exc.UpperLimit));
                }
                if (isLower) {
                    lines.Add(DetailConfigViewCtrl.ResStr(NO: 26).FormatStr(exc.LowerLimit));
                }
            }
            var detDispTxt = lines.JoinStr("\n");

            return detDispTxt;
        }
        private string GetMarkDownTxt(McIndicatorManageConfig config) {
            if (config.TargetType != IndicatorTargetType.SINDRILLING) {
                return "";
            }

            // プログラムの明細を生成する。

            List<String> lis = new List<string>();
            lis.Add("");
            lis.Add("*****");
            lis.Add("**" + DetailConfigViewCtrl.ResStr(NO: 17) + "**");
            lis.Add("");

            int no = 1;
            foreach (var prg in config.ProcessInfos) {
                string txt;
                // The parts and process pair is used only when both are non-empty; for example,
                // PartsNum "A1" with an empty ProcessName falls back to PrgName.
                if (prg.PartsNum.IsNullOrEmpty().Not() && prg.ProcessName.IsNullOrEmpty().Not()) {
                    txt = prg.PartsNum + " : " + prg.ProcessName;
                } else {
                    txt = prg.PrgName;
                }

                lis.Add("");
                lis.Add($"{no}. {txt}");
                lis.Add("");
                no++;
            }

            return lis.JoinStr("\n");
        }
        /// <summary>
        /// Resource strings are looked up by this control's key and a number.
        /// </summary>
        private static string ResStr(int NO) {
            return ViewerPlugin.ResStr.Get("DetailConfigViewCtrl", NO);
        }
        private void DetailConfigViewCtrl_Load(object sender, System.EventArgs e) {
            // The flag must be set before Draw, because Draw returns early while it is false.
            this.CtrlLoaded = true;
            this.Draw(this.DrawnConfig);
        }
        private bool CtrlLoaded {
            get;
            set;
        }
        private McIndicatorManageConfig DrawnConfig {
            get;
            set;
        }
    }
}
