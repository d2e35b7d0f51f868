using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib.Enums;

namespace EvlaTix.KMV.Controls
{
    /// <summary>
    /// One condition of load equalizing (a page of LoadEqualizeTab): the blocks picked in the
    /// program view with their loads, the target load and its value, and how the feeds are limited
    /// and split.
    /// </summary>
    public class LoadEqualizeConditionsCtrl : UserControl
    {
        readonly LoadEqualizePrgCtrl ctrlPrg = new LoadEqualizePrgCtrl { Dock = DockStyle.Fill };
        readonly ComboBox cboTargetLoad = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Width = 180, DisplayMember = nameof(CutResultTrendInfo.NameWithUnit) };
        readonly NumericUpDown numTargetValue = new NumericUpDown { DecimalPlaces = 2, Maximum = 99999, Width = 100 };
        readonly NumericUpDown numMaxFeedRate = new NumericUpDown { DecimalPlaces = 2, Maximum = 99999.99m, Width = 100 };
        readonly CheckBox chkGCodeSplit = new CheckBox { AutoSize = true };
        readonly NumericUpDown numDevideDist = new NumericUpDown { DecimalPlaces = 2, Maximum = 999999, Width = 100 };

        public LoadEqualizeConditionsConfig Config { get; } = new LoadEqualizeConditionsConfig();
        public List<CutResultGraphDisplayItem> DisplayGraphItems { get; set; } = new List<CutResultGraphDisplayItem>();
        public ICutResult Result { get; private set; }
        public int PathIndex { get; }
        public bool IsMultiEqualize { get; }

        /// <summary>The blocks picked in the program view</summary>
        public List<PrgSpan> SelectedSpans => ctrlPrg.SelectedSpans;

        public LoadEqualizeConditionsCtrl(ICutResult result, int pathIndex, bool isMultiEqualize)
        {
            PathIndex = pathIndex;
            IsMultiEqualize = isMultiEqualize;
            var settings = new TableLayoutPanel { Dock = DockStyle.Top, AutoSize = true, ColumnCount = 2 };
            void Row(int resNo, Control ctrl)
            {
                settings.Controls.Add(new Label { Text = ResStr(resNo), AutoSize = true, Anchor = AnchorStyles.Left });
                settings.Controls.Add(ctrl);
            }
            Row(1, cboTargetLoad);
            Row(2, numTargetValue);
            Row(3, numMaxFeedRate);
            Row(4, chkGCodeSplit);
            Row(5, numDevideDist);
            Controls.Add(ctrlPrg);
            Controls.Add(settings);
            Gui.Init(this);
            SetResultAndDraw(result, DisplayGraphItems);
        }

        /// <summary>Shows the cut's program blocks and its load trends to pick from</summary>
        public void SetResultAndDraw(ICutResult result, List<CutResultGraphDisplayItem> items)
        {
            Result = result;
            DisplayGraphItems = items ?? DisplayGraphItems;
            if (result == null || result.IsNull) { return; }
            cboTargetLoad.Items.Clear();
            foreach (var info in result.PathResults[PathIndex].TrendInfos(result).Where(x => x.TrendType.HasValue && x.TrendType.Value.IsCutLoad()))
            {
                cboTargetLoad.Items.Add(info);
            }
            ctrlPrg.Init(new CutResultSeq(result, PathIndex, -1, false));
            ctrlPrg.Draw();
            ConfigToCtl();
        }

        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);
            ConfigToCtl();
        }

        void ConfigToCtl()
        {
            var target = cboTargetLoad.Items.Cast<CutResultTrendInfo>().ToList();
            cboTargetLoad.SelectedIndex = target.Count == 0 ? -1 : Math.Max(0, target.IndexOf(Config.TargetLoad));
            numTargetValue.Value = (decimal)Config.TargetValue.ToBetween(0, 99999);
            numMaxFeedRate.Value = (decimal)Config.MaxFeedRateValue.ToBetween(0, 99999.99);
            chkGCodeSplit.Checked = Config.EnabledGCodeSplit;
            numDevideDist.Value = (decimal)Config.GCodeDevideDist.ToBetween(0, 999999);
        }

        /// <summary>Takes the values of the controls into Config</summary>
        public void UpdateControlStateForced()
        {
            if (cboTargetLoad.SelectedItem is CutResultTrendInfo info)
            {
                Config.TargetLoad = info;
            }
            Config.TargetValue = (double)numTargetValue.Value;
            Config.MaxFeedRateValue = (double)numMaxFeedRate.Value;
            Config.EnabledGCodeSplit = chkGCodeSplit.Checked;
            Config.GCodeDevideDist = (double)numDevideDist.Value;
            Config.Validate();
        }

        /// <summary>Picks the blocks (as a share file or a caller names them)</summary>
        public void SetPrgSpans(List<PrgSpan> spans) => ctrlPrg.SetPrgSpans(spans);

        static string ResStr(int no) => Program.ResStr.Get("LoadEqualizeConditionsCtrl", no);
    }
}
