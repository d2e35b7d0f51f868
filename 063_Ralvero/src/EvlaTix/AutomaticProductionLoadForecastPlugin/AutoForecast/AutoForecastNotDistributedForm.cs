/*
 * Shows a read-only grid of forecast rows, one per vendor code and part number pair, with the
 * vendor's country, company and factory followed by one column per value header from the grid
 * source. The constructor replaces the designer captions with resource strings, stores the
 * sequence and source, then calls Init, which appends the value columns and calls Draw to fill the
 * rows. Vendor details come from the sequence's vendor dictionary, so both objects must be
 * supplied before anything is shown. The close button only closes the dialog.
 */
using System;
using System.Windows.Forms;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
    internal partial class AutoForecastNotDistributedForm : KMLib.Forms.KmDialogBase
    {
        /// <summary>
        /// Vendor lookup used by Draw; when it is null, Init does nothing and the grid stays empty.
        /// </summary>
        private AutoForecastSeq _Seq;
        private readonly AutoForecastGridSource _DataSource;

        /// <summary>
        /// Passes null for both arguments, so the form builds its controls but Init returns before
        /// adding any columns or rows.
        /// </summary>
        [Obsolete("Use another constructor!!!")]
        public AutoForecastNotDistributedForm() : this(null, null)
        {
        }

        public AutoForecastNotDistributedForm(AutoForecastSeq seq, AutoForecastGridSource source)
        {
            InitializeComponent();
            // In the designer, stop after building the controls so no resources or data are
            // touched.
            if (ViewerPluginBase.Program.IsDesignMode) return;

            #region 一般的な初期設定
            // 各画面共通の初期化(スキン切替やら何やら)
            KMLib.Controls.Gui.Init(this);
            #endregion
            #region UI共通初期設定
            // フォント適用
            Ralvero.Common.UI.ControlMixIn.ChangeFont(this);
            Ralvero.Common.UI.ControlMixIn.RefreshTabIndex(this);
            #endregion

            #region コントロールの配置

            // Resource numbers 1 to 7 replace the designer's placeholder captions for the button,
            // the five fixed column headers and the window title.
            btnClose.Text = ResStr(1);

            clmVenderCode.HeaderText = ResStr(2);
            clmCountry.HeaderText = ResStr(3);
            clmCompany.HeaderText = ResStr(4);
            clmFactory.HeaderText = ResStr(5);
            clmPartsNo.HeaderText = ResStr(6);

            Text = ResStr(7);

            #endregion
            this._Seq = seq;
            this._DataSource = source;

            // 初期化
            Init();
        }

        public void Init()
        {
            if (_Seq == null) return;

            //dgvの初期化
            dgv.AutoGenerateColumns = false; //列の自動作成はなし
            dgv.ColumnHeadersVisible = true; //列の見出し表示はあり
            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize; //表示は自動サイズ調整

            // Value columns are appended after the five designer columns in header order, so their
            // indices start at 5.
            foreach (var valueHeader in _DataSource.GetValueHeaders())
            {
                //見出しの表示など初期設定
                dgv.Columns.Add(new DataGridViewTextBoxColumn()
                {
                    AutoSizeMode = DataGridViewAutoSizeColumnMode.None, //サイズの自動調整はなし
                    HeaderText = valueHeader,
                    Resizable = DataGridViewTriState.False, //サイズ変更はなし
                    Width = 100, //初期表示は100
                    ReadOnly = true
                });
            }
            Draw();
        }

        private void Draw()
        {
            var forecasts  = _DataSource.GetItems();
            var count      = forecasts.Count;
            var columnSize = _DataSource.HeadersCount;
            // Must equal the number of designer columns: value j goes to grid column 5 + j, so the
            // first value lands in column 5.
            var fixColSize = 5; //固定列

            dgv.Rows.Clear();
            // Setting RowCount after Clear creates exactly one empty row per item before the cells
            // are filled.
            dgv.RowCount = count;

            for (var i = 0; i < count; i++)
            {
                var r                                 = forecasts[i];
                var (venderCode, partsNo)             = ((string, string))r.Key;
                var info                              = _Seq.VenderCodeDic[venderCode];
                dgv[clmVenderCode, i].Value = venderCode;
                dgv[clmCountry, i].Value    = info.Country;
                dgv[clmCompany, i].Value    = info.Company;
                dgv[clmFactory, i].Value    = info.Factory;
                dgv[clmPartsNo, i].Value    = partsNo;

                for (var j = 0; j < columnSize; j++)
                {
                    var value = r.Values[j];
                    // Zero values leave the cell blank, so only nonzero amounts appear.
                    if (value == 0) continue;
                    dgv[fixColSize + j, i].Value = value;
                }
            }

            // Widths are fitted to content after every cell is filled, replacing the width of 100
            // set in Init.
            dgv.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
        }


        private void btnClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("AutoForecastNotDistributedForm", no);
        }
    }
}
