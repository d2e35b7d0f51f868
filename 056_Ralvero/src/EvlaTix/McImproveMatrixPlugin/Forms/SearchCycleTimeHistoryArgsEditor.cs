using System;
using System.Linq;
using System.Windows.Forms;
using GalleVio.ServiceArgses;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.UI;

namespace EvlaTix.McImproveMatrixPlugin.Forms
{
    /// <summary>
    /// The matrix's search condition (DataForm's left panel, and the Excel linkage's editor of the data search): the
    /// machines, picked through MainSeq.McSelect, and the months from and to
    /// </summary>
    public class SearchCycleTimeHistoryArgsEditor : ConfigCtlBase
    {
        internal MainSeq Seq { get; set; }

        public new SearchCycleTimeHistoryArgs Config
        {
            get => base.Config as SearchCycleTimeHistoryArgs;
            set => base.Config = value;
        }

        readonly ListBox lstMcs = new ListBox { Dock = DockStyle.Top, Height = 160 };
        readonly Button btnMcSelect = new Button { Name = nameof(btnMcSelect), Dock = DockStyle.Top, Height = 30 };
        readonly DateTimePicker dtpFrom = NewMonthPicker(nameof(dtpFrom));
        readonly DateTimePicker dtpTo = NewMonthPicker(nameof(dtpTo));

        public SearchCycleTimeHistoryArgsEditor()
        {
            // Docked at the top: the last added stands first
            Controls.AddRange(new Control[] { dtpTo, NewLabel(4), dtpFrom, NewLabel(3), lstMcs, btnMcSelect, NewLabel(1) });
            if (Program.IsDesignMode) return;
            btnMcSelect.Text = ResStr(2);
            btnMcSelect.Click += (s, e) =>
            {
                Seq.McSelect(FindForm());
                OnCtlChange(false);
            };
            dtpFrom.ValueChanged += ctl_Change;
            dtpTo.ValueChanged += ctl_Change;
        }

        static DateTimePicker NewMonthPicker(string name) =>
            new DateTimePicker { Name = name, Dock = DockStyle.Top, Format = DateTimePickerFormat.Custom, CustomFormat = "yyyy/MM" };

        static Label NewLabel(int no) => new Label { Dock = DockStyle.Top, Height = 24, TextAlign = System.Drawing.ContentAlignment.BottomLeft, Text = Program.IsDesignMode ? "" : ResStr(no) };

        /// <summary>The controls show the condition (the editors' first Update takes the controls before it shows them)</summary>
        bool shown;

        public override void ConfigToCtl()
        {
            shown = true;
            lstMcs.DataSource = Seq.SelectedMcInfos.Select(x => x.Name).ToList();
            dtpFrom.Value = Within(Config.SearchStart);
            dtpTo.Value = Within(Config.SearchEnd);
        }

        public override void CtlToConfig()
        {
            if (!shown) return;
            Config.SearchStart = new DateTime(dtpFrom.Value.Year, dtpFrom.Value.Month, 1);
            Config.SearchEnd = new DateTime(dtpTo.Value.Year, dtpTo.Value.Month, 1);
        }

        static DateTime Within(DateTime date) => date < DateTimePicker.MinimumDateTime ? DateTime.Today : date;

        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SearchCycleTimeHistoryArgsEditor), no);
    }
}
