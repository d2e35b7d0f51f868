/*
 * Collects welding conditions through combo boxes and numeric boxes, binds them to the sequence's
 * config through an EditorFlow, and runs a calculation each time the calc button is pressed. Seq
 * is the shared state: it holds both Config and Results, and the form keeps no result list of its
 * own. Draw rebuilds the whole display from Seq.Results after loading, calculating or deleting.
 * The newest result goes to the labels and the area view, and every result goes to the grid, which
 * can be exported to Excel.
 */
using System;
using System.Drawing;
using System.Linq;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.WeldingAmountCalcPlugin
{
    internal partial class WeldingAmountCalcForm : MdiChildFormBase
    {
        /// <summary>
        /// Set once in the constructor; calculation, validation and deletion all go through it.
        /// </summary>
        private WeldingAmountCalcSeq Seq
        {
            get;
        }

        /// <summary>
        /// Reads through Seq on every access rather than caching, so it reflects whatever config
        /// object Seq holds at that moment.
        /// </summary>
        private CalcConfig Config => Seq.Config;

        private EditorFlow<CalcConfig> Flow
        {
            get;
        }

        /// <summary>
        /// Chains to the main constructor with no sequence.
        /// </summary>
        [Obsolete("Use another constructor!!!")]
        public WeldingAmountCalcForm() : this(null)
        {
        }

        public WeldingAmountCalcForm(WeldingAmountCalcSeq seq)
        {
            InitializeComponent();

            // In design mode the form stops after building its controls, so no resources are read
            // and neither Seq nor Flow is set.
            if (Program.IsDesignMode)
            {
                return;
            }

            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            // 言語リソースの文言を表示します。
            this.btnExcelOutput.Text = ResStr(4);
            this.btnCalc.Text = ResStr(5);
            this.clmWireDiameter.HeaderText = ResStr(6);
            this.clmWireType.HeaderText = ResStr(7);
            this.clmGas.HeaderText = ResStr(8);
            this.clmProtrudingLength.HeaderText = ResStr(9);
            this.clmCurrent.HeaderText = ResStr(10);
            this.clmVolt.HeaderText = ResStr(11);
            this.clmSpeed.HeaderText = ResStr(12);
            this.clmLegLengthRatioV.HeaderText = ResStr(13);
            this.clmLegLengthRatioH.HeaderText = ResStr(14);
            this.clmArea.HeaderText = ResStr(15);
            this.clmLegLengthV.HeaderText = ResStr(16);
            this.clmLegLengthH.HeaderText = ResStr(17);
            this.clmCalorie.HeaderText = ResStr(18);

            caption1.Text = ResStr(19);
            caption2.Text = ResStr(20);
            caption3.Text = ResStr(21);
            label4.Text = ResStr(22);
            label3.Text = ResStr(23);
            label2.Text = ResStr(24);
            label1.Text = ResStr(25);
            label6.Text = ResStr(26);
            label7.Text = ResStr(27);
            label8.Text = ResStr(28);
            label9.Text = ResStr(29);
            label10.Text = ResStr(30);

            label17.Text = ResStr(31);
            label15.Text = ResStr(32);
            label13.Text = ResStr(33);

            label5.Text = ResStr(34);
            this.Text = ResStr(35);

            // Seq has to be assigned before the next line, because creating Flow reads Config,
            // which goes through Seq.
            Seq = seq;

            Flow = new EditorFlow<CalcConfig>(Config);
            // Each combo's item list is registered immediately before the binding of its selected
            // value.
            Flow.Add(() => cboWireDiameter.Items.Set(Config.WireDiameters));
            Flow.Add(cboWireDiameter, x => x.WireDiameter);

            Flow.Add(() => cboWireType.Items.Set(Config.WireTypeNames));
            Flow.Add(cboWireType, x => x.WireTypeName);

            Flow.Add(() => cboGas.Items.Set(Config.GasNames));
            Flow.Add(cboGas, x => x.GasName);

            Flow.Add(() => cboProtrudingLength.Items.Set(Config.ProtrudingLengths));
            Flow.Add(cboProtrudingLength, x => x.ProtrudingLength);

            // Numeric boxes are bound with a value selector and a range selector; the vertical and
            // horizontal ratios share LegLengthRatioRange.
            Flow.Add(numCurrent, x => x.Current, x => x.CurrentRange);
            Flow.Add(numVolt, x => x.Volt, x => x.VoltRange);
            Flow.Add(numSpeed, x => x.Speed, x => x.SpeedRange);

            Flow.Add(numLegLengthRatioV, x => x.LegLengthRatioV, x => x.LegLengthRatioRange);
            Flow.Add(numLegLengthRatioH, x => x.LegLengthRatioH, x => x.LegLengthRatioRange);

            // グリッドを設定します。
            grid.ColumnHeadersVisible = false;
            // The real column headers are hidden and two body rows stand in for them. Row 0 holds
            // group captions and row 1 holds the column titles.
            grid.RowCount = 2;
            grid.InitColumnHeader(2);
            // The span of 9 covers the condition columns from wire diameter through the horizontal
            // ratio. The span of 5 from clmArea covers area, both leg lengths, calorie and the
            // delete column.
            grid[clmWireDiameter, 0].SetSpan(9, 1, ContentAlignment.MiddleLeft);
            grid[clmWireDiameter, 0].Value = ResStr(1);
            grid[clmArea, 0].SetSpan(5, 1, ContentAlignment.MiddleLeft);
            grid[clmArea, 0].Value = ResStr(2);

            // The delete column keeps the empty designer header text, so its cell in row 1 stays
            // blank.
            foreach (var col in grid.Columns.ToList())
            {
                grid[col, 1].Value = col.HeaderText;
            }
        }

        public override string MenuId => ViewerPlugin.MenuId;

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            //// 設定値をConfigから読み込みます
            Flow.ConfigToCtl();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            //// 設定値をConfigへ書き込みます
            Flow.CtlToConfig();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            //// 設定値の入力チェック
            Seq.Validate();
        }

        /// <summary>
        /// Selection changes on the combo boxes and Validated on the numeric boxes all arrive here.
        /// </summary>
        private void ctl_CtlChange(object sender, EventArgs e)
        {
            editor.Update();
        }

        private void btnExcelOutput_Click(object sender, EventArgs e)
        {
            try
            {
                // The default file name is built from the current date and time inside the
                // viewer's document folder.
                var file = $@"{Program.Viewer.DocPath}\{DateTime.Now.ToYYMMDD(true)}_{DateTime.Now.ToHHMMSS(true)}.xlsx".ToFile();
                file = file.SelectWriteFileAndOpen(this, file.Extension);
                // A null file means the user cancelled the save dialog.
                if (file == null)
                {
                    return;
                }

                // The delete buttons are hidden so the export leaves them out. The finally block
                // shows them again after a cancel, a success or an exception.
                clmDelete.Visible = false;
                new DataGridViewToExcel().Write(grid, file);

                Toast.Show(ResStr(3));
            }
            finally
            {
                clmDelete.Visible = true;
            }
        }

        private void Draw()
        {
            editor.Update(false);

            // With no results, both the result panel and the grid are hidden, and the labels fall
            // back to empty text because lastResult is null.
            pnlMain.Visible = Seq.Results.Any();

            var lastResult = Seq.Results.LastOrDefault();
            areaView.Draw(lastResult);
            lblArea.Text = lastResult?.AreaStr ?? "";
            lblLegLengthV.Text = lastResult?.LegLengthVStr ?? "";
            lblLegLengthH.Text = lastResult?.LegLengthHStr ?? "";
            lblCalorie.Text = lastResult?.CalorieStr ?? "";

            grid.Visible = Seq.Results.Any();
            // The 2 matches the two caption rows built in the constructor.
            grid.RefreshRows(Seq.Results, 2, (row, result) =>
            {
                row.Cell(clmWireDiameter).Value = result.Config.WireDiameter.ToDbl();
                row.Cell(clmWireType).Value = result.Config.WireTypeName;
                row.Cell(clmGas).Value = result.Config.GasName;
                row.Cell(clmProtrudingLength).Value = result.Config.ProtrudingLength.ToDbl();
                row.Cell(clmCurrent).Value = result.Config.Current;
                row.Cell(clmVolt).Value = result.Config.Volt;
                row.Cell(clmSpeed).Value = result.Config.Speed;
                row.Cell(clmLegLengthRatioV).Value = result.Config.LegLengthRatioV;
                row.Cell(clmLegLengthRatioH).Value = result.Config.LegLengthRatioH;

                row.Cell(clmArea).Value = result.Area;
                // With "#.0", a value of 12.34 shows as 12.3 and 0.5 shows as .5. With "#,0", a
                // calorie of 12345.6 shows as 12,346.
                row.Cell(clmArea).Style.Format = "#.0";
                row.Cell(clmLegLengthV).Value = result.LegLengthV;
                row.Cell(clmLegLengthV).Style.Format = "#.0";
                row.Cell(clmLegLengthH).Value = result.LegLengthH;
                row.Cell(clmLegLengthH).Style.Format = "#.0";
                row.Cell(clmCalorie).Value = result.Calorie;
                row.Cell(clmCalorie).Style.Format = "#,0";

                row.Cell(clmDelete).AsButtonEx().Image = Properties.Resources.Delete20.Invert();
            });
        }

        private void WelderProductivityForm_Load(object sender, EventArgs e)
        {
            Draw();
        }

        private void btnCalc_Click(object sender, EventArgs e)
        {
            Seq.Calc();
            Draw();
            // Scrolls to the last grid row so the result just added is in view.
            grid.ScrollAt(grid.Rows.ToList().LastOrDefault());
        }

        private void grid_CellContentClick(object sender, System.Windows.Forms.DataGridViewCellEventArgs e)
        {
            if (e.ColumnIndex == clmDelete.Index)
            {
                // The null check skips rows that carry no CalcResult tag.
                var result = grid.Rows[e.RowIndex].TagOrDefault<CalcResult>();
                if (result == null)
                {
                    return;
                }

                // Removes the result from the sequence and then redraws, so the grid and the
                // labels show the remaining results.
                Seq.DeleteResult(result);
                Draw();
            }
        }

        private static string ResStr(int no)
        {
            // Looks up string number no in the WeldingAmountCalcForm section of the plugin's
            // resources.
            return ViewerPlugin.ResStr.Get("WeldingAmountCalcForm", no);
        }
    }
}
