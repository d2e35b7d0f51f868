/*
 * Shows a read-only table of electric energy per watt-meter channel taken from Info: a total row,
 * a short blank spacer row, then one row per channel. The constructor replaces the designer texts
 * with localized strings from ResStr. Loading the form calls Draw, which builds name/energy tuples
 * and passes them to dgv.RefreshRows with a callback that fills each grid row.
 */
using Ralvero.Common;
using GalleVio.EnOceans;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Properties;
using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.KMV.HistoryDataSearches
{
    /// <summary>
    /// 電力量
    /// </summary>
    internal partial class EnergyForm : KmDialogBase
    {
        /// <summary>
        /// Read only by Draw, which runs on Load, so it must be set before the form is shown.
        /// </summary>
        public IWattMeterColumns Info { get; set; } = new ProcessEndColumns();

        public EnergyForm()
        {
            InitializeComponent();
            EvlaTix.KMLib.Controls.Gui.Init(this);

            this.RefreshTabIndex();
            this.ChangeFont();

            // String numbers: 1 names the total row, 2 is the close button, 3 to 7 are the column
            // headers and 8 is the title.
            btnClose.Text = ResStr(2);

            clmName.HeaderText = ResStr(3);
            clmSumEnergy.HeaderText = ResStr(4);
            clmNetWorkEnergy.HeaderText = ResStr(5);
            clmStagnationInWorkEnergy.HeaderText = ResStr(6);
            clmStagnationEnergy.HeaderText = ResStr(7);

            Text = ResStr(8);

            // ヘッダーフォント
            dgv.ColumnHeadersDefaultCellStyle.Font = dgv.ColumnHeadersDefaultCellStyle.Font
                .CreateSizeChangedFont(10f);
        }

        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void EnergyForm_Load(object sender, EventArgs e)
        {
            Draw();
        }

        private void Draw()
        {
            var rows = new List<(string? Name, ElectricEnergyCh? Energy)>();
            // 合計
            rows.Add((ResStr(1), Info.TotalEnergy));
            // A row with both parts null is the spacer; the callback gives it height 10 and leaves
            // its cells empty.
            rows.Add((null, null));
            foreach (var no in Info.WattMeterChCount().Times())
            {
                // Falls back to a 1-based number, so an unnamed channel 0 shows as "1".
                var name = Info.WattMeterNameList().ValueOrDefault(no) ?? (no + 1).ToString();
                rows.Add((name, Info.Energies.ValueOrDefault(no, new ElectricEnergyCh())));
            }
            // Counts supported breakdowns; with only NetWorkSupport true the count is 1, so the
            // sum column is hidden.
            clmSumEnergy.Visible = (Info.NetWorkSupport.To01() + Info.StagnationInWorkSupport.To01() + Info.StagnationSupport.To01()) >= 2;
            clmNetWorkEnergy.Visible = Info.NetWorkSupport;
            clmStagnationInWorkEnergy.Visible = Info.StagnationInWorkSupport;
            clmStagnationEnergy.Visible = Info.StagnationSupport;

            dgv.RefreshRows(rows, (row, item) =>
            {
                (var name, var energy) = item;
                row.Height = name == null && energy == null ? 10 : 30;
                (name, energy) = item;
                if (name == null && energy == null)
                {
                    return;
                }

                row.Cell(clmName).Value = item.Item1;
                row.Cell(clmSumEnergy).Value = item.Item2.Sum;
                // Three decimals, so 1.5 kWh shows as "1.500".
                row.Cell(clmSumEnergy).Style.Format = "0.000";
                row.Cell(clmNetWorkEnergy).Value = item.Item2.NetWork;
                row.Cell(clmNetWorkEnergy).Style.Format = "0.000";
                row.Cell(clmStagnationInWorkEnergy).Value = item.Item2.StagnationInWork;
                row.Cell(clmStagnationInWorkEnergy).Style.Format = "0.000";
                row.Cell(clmStagnationEnergy).Value = item.Item2.Stagnation;
                row.Cell(clmStagnationEnergy).Style.Format = "0.000";
            });
        }

        private static string ResStr(int no) => Program.ResStr.Get(nameof(EnergyForm), no);
    }
}
