/*
 * A legend control that keeps a list of LegendViewItem entries and draws them as cells of one
 * embedded DataGridViewEx. Item changes and appearance setters all go through the private
 * Invalidate, which raises the ItemUpdated flag and requests a repaint. OnPaint rebuilds the grid
 * for the current ItemAlignment only while that flag is set, then clears it. The three single-row
 * layouts place items side by side in columns, and Top gives each item its own row with mark,
 * check and name columns. Each item is stored in its cells' Tag, so the click handlers and
 * ScrollAt can map a cell back to its item.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

using Font = System.Drawing.Font;
using Steema.TeeChart.Styles;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// 凡例用UserControl
    /// </summary>
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class LegendView : UserControl
    {
        /// <summary>
        /// 表示するアイテムの配置
        /// </summary>
        private LegendItemAlignment _ItemAlignment;
        
        /// <summary>
        /// 各アイテムの横幅
        /// </summary>
        private int _ItemWidth = 100;
        
        /// <summary>
        /// 各アイテムの高さ
        /// </summary>
        private int _ItemHeight = 30;
        
        /// <summary>
        /// 各アイテム間の間隔の幅
        /// </summary>
        private int _ItemSeparatorSize = 4;

        /// <summary>
        /// 項目の数値を表示する場合の、項目に対する数値を表示する部分の幅
        /// </summary>
        private int _MarkWidth = 20;

        /// <summary>
        /// テキストの折り返しの有無
        /// </summary>
        private bool _WordWrap;

        /// <summary>
        /// 表示するアイテムのリスト
        /// </summary>
        private List<LegendViewItem> _Items { get; }

        /// <summary>
        /// 表示の有無チェックの有無
        /// </summary>
        private bool _checkVisible;

        /// <summary>
        /// 表示する情報が更新されたフラグ
        /// </summary>
        private bool ItemUpdated { get; set; }

        /// <summary>
        /// チェックを切り替えるのを、ボックスのみにするか
        /// </summary>
        private bool _CheckIsSwitchOnlyByGlyph;

        /// <summary>
        /// テキスト内容を色付けするか
        /// </summary>
        private bool _ColorTextEnabled;

        /// <summary>
        /// ハイライトされているアイテムの前景色を特定の色に設定
        /// </summary>
        private Color _HighlightForeColor = Color.Empty;

        /// <summary>
        /// インビジブルの凡例を表示可能にするか
        /// </summary>
        public bool CanContainInvisibleSeries { get; set; }

        /// <summary>
        /// 文字列が入る部分をクリックした際に発生するイベント。
        /// </summary>
        public event EventHandler<LegendViewItemClickEventArgs> ItemClick = (a, b) => { };
        
        /// <summary>
        /// 文字列が入る部分をダブルクリックした際に発生するイベント。
        /// </summary>
        public event EventHandler<LegendViewItemClickEventArgs> ItemDoubleClick = (a, b) => { };
        
        /// <summary>
        /// 文字列が入る部分を右クリックした際に発生するイベント。
        /// </summary>
        public event EventHandler<LegendViewItemClickEventArgs> ItemRightClick = (a, b) => { };

        /// <summary>
        /// 初期化
        /// </summary>
        public LegendView()
        {
            // Runs first because it creates dgvLegend and attaches the grid and control event
            // handlers that every later method depends on.
            InitializeComponent();

            // _Items is a get-only property, so it can only be set here; SetItems passes new
            // content to this same instance through Initialize instead of replacing it.
            _Items = new List<LegendViewItem>();

            // Sets ItemUpdated so the first paint builds the grid even if no item or property is
            // ever changed.
            Invalidate();
        }

        /// <summary>
        /// 表示/非表示を編集できる
        /// </summary>
        public bool CheckVisible
        {
            get
            {
                return this._checkVisible;
            }

            set
            {
                // Passes the private Invalidate as the callback. OnPaint itself assigns false here
                // for the HorizonFill, Left and LeftSmall layouts, so a true value only takes
                // effect in the Top layout.
                Property.Set(ref this._checkVisible, value, this.Invalidate);
            }
        }

        /// <summary>
        /// 表示するアイテムの一覧
        /// </summary>
        public IEnumerable<LegendViewItem> Items
        {
            get
            {
                // Returns the live list as IEnumerable, so callers see later changes. These are
                // the same LegendViewItem objects stored in cell Tags, so IsChecked values written
                // back by the click handler show up here too.
                return _Items;
            }
        }

        /// <summary>
        /// アイテム表示用のリストをクリアする
        /// </summary>
        public void ClearItem()
        {
            // Empties the list in place and flags a rebuild; the next paint recreates the grid
            // with no item cells.
            _Items.Clear();

            Invalidate();
        }

        /// <summary>
        /// 現在アイテム表示に登録されているアイテム数
        /// </summary>
        public int ItemCount { get { return _Items.Count; } }

        /// <summary>
        /// アイテム表示用のリストにアイテムを追加する
        /// </summary>
        /// <param name="name">表示名</param>
        /// <param name="color">表示用の色</param>
        public void AddItem(String name, Color color)
        {
            // Items added this way have no Series and start neither highlighted nor checked, so
            // ScrollAt(Series) cannot locate them by a series.
            _Items.Add(new LegendViewItem(name, color, null, false, false));

            Invalidate();
        }

        /// <summary>
        /// アイテム表示用のリストに、空のアイテムを追加する
        /// </summary>
        public void AddEmptyItem()
        {
            // An empty name with Color.Empty still takes up a full slot (columns or rows) like any
            // other item, which leaves a blank gap in the legend.
            AddItem("", Color.Empty);
        }

        /// <summary>
        /// アイテム表示用のリストに、対象のシリーズコレクションの情報を登録する
        /// </summary>
        /// <param name="chart">登録するシリーズコレクション</param>
        public void SetItems(TChartEx chart)
        {
            // Delegates with the chart's series list; every SetItems overload ends in the one that
            // takes LegendViewItem objects.
            SetItems(chart.GetSeriesList());
        }

        /// <summary>
        /// アイテム表示用のリストに、ハイライトするシリーズコレクションを登録する
        /// </summary>
        /// <param name="chart">登録するシリーズコレクション</param>
        /// <param name="highlightSeries">ハイライトするシリーズコレクション</param>
        public void SetItems(TChartEx chart, IEnumerable<Series> highlightSeries)
        {
            // Same as the single-argument chart overload, with a set of series to draw in bold or
            // HighlightForeColor.
            SetItems(chart.GetSeriesList(), highlightSeries);
        }

        /// <summary>
        /// アイテム表示用のリストに、ハイライトするシリーズコレクションを登録する
        /// </summary>
        /// <param name="chart">登録するシリーズコレクション</param>
        /// <param name="highlightSeries">ハイライトするシリーズコレクション</param>
        public void SetItems(TChartEx chart, IEnumerable<Series> highlightSeries, IEnumerable<Series> checkedSeries)
        {
            // Also passes the series whose items start checked; the check state is shown only in
            // the Top layout with CheckVisible on.
            SetItems(chart.GetSeriesList(), highlightSeries, checkedSeries);
        }

        /// <summary>
        /// アイテム表示用のリストに、対象のシリーズコレクションの情報を登録する
        /// </summary>
        /// <param name="series">登録するシリーズコレクション</param>
        public void SetItems(IEnumerable<Series> series)
        {
            // An empty highlight list means no item is highlighted.
            SetItems(series, new List<Series>());
        }

        /// <summary>
        /// アイテム表示用のリストに、ハイライトするシリーズコレクションを登録する
        /// </summary>
        /// <param name="series">登録するシリーズコレクション</param>
        /// <param name="highlightSeries">ハイライトするシリーズコレクション</param>
        public void SetItems(IEnumerable<Series> series, IEnumerable<Series> highlightSeries)
        {
            // An empty checked list means every item starts unchecked.
            SetItems(series, highlightSeries, new List<Series>());
        }

        /// <summary>
        /// アイテム表示用のリストに、ハイライトするシリーズコレクションを登録する
        /// </summary>
        /// <param name="series">登録するシリーズコレクション</param>
        /// <param name="highlightSeries">ハイライトするシリーズコレクション</param>
        public void SetItems(IEnumerable<Series> series, IEnumerable<Series> highlightSeries, IEnumerable<Series> checkedSeries)
        {
            // Both sequences are turned into lists once, so they are enumerated a single time and
            // then searched with Contains for each series.
            List<Series> highlights = highlightSeries.ToList();
            List<Series> checks = checkedSeries.ToList();
            List<LegendViewItem> items = new List<LegendViewItem>();

            foreach (Series x in series)
            {
                // A series is kept only if it is visible (or CanContainInvisibleSeries is true)
                // and ShowInLegend is true. For example, a hidden series with ShowInLegend true is
                // dropped unless CanContainInvisibleSeries is set.
                if (CanContainInvisibleSeries || x.Visible)
                {
                    if (x.ShowInLegend)
                    {
                        // The item keeps a reference to its Series, which ScrollAt(Series) later
                        // compares against. Highlight and check flags come from membership in the
                        // lists built above.
                        items.Add(new LegendViewItem(x.Title, x.Color, x, highlights.Contains(x), checks.Contains(x)));
                    }
                }
            }

            // Passes the filtered list on, so the item list is replaced in one step instead of
            // item by item.
            SetItems(items);
        }

        /// <summary>
        /// アイテム表示用のリストに、表示するアイテムを登録する
        /// </summary>
        /// <param name="items">表示するアイテムの一覧</param>
        public void SetItems(IEnumerable<LegendViewItem> items)
        {
            // Replaces the content through Initialize on the existing list; the following
            // Invalidate flags the grid for a rebuild.
            _Items.Initialize(items);
            Invalidate();
        }

        /// <summary>
        /// 表示を更新中フラグを設定する
        /// </summary>
        private void Invalidate()
        {
            // Forces each MinimumSize dimension to at least 1 before repainting; for example,
            // MinimumSize (0, 20) becomes (1, 20), and (0, 0) becomes (1, 1) over the two checks.
            if (this.MinimumSize.Width <= 0)
            {
                this.MinimumSize = new Size(1, this.MinimumSize.Height);
            }
            if (this.MinimumSize.Height <= 0)
            {
                this.MinimumSize = new Size(this.MinimumSize.Width, 1);
            }

            // OnPaint reads this flag and rebuilds the grid only while it is true, so several
            // changes before one paint cost only one rebuild.
            ItemUpdated = true;

            // Calls the base Control.Invalidate explicitly; a plain Invalidate() here would
            // resolve to this private method and call itself without end.
            base.Invalidate();
        }

        /// <summary>
        /// 表示するアイテムの配置を取得/設定
        /// </summary>
        public LegendItemAlignment ItemAlignment
        {
            get
            {
                return _ItemAlignment;
            }
            set
            {
                // Like the other appearance setters, it hands Invalidate to Property.Set so that a
                // new value can lead to a rebuild of the grid.
                Property.Set(ref _ItemAlignment, value, this.Invalidate);
            }
        }

        /// <summary>
        /// 各アイテムの横幅を取得/設定
        /// </summary>
        public int ItemWidth
        {
            get
            {
                return _ItemWidth;
            }
            set
            {
                // In the Left layout the name column gets ItemWidth minus MarkWidth. In the Top
                // layout a positive value fixes the grid width and turns auto width off.
                Property.Set(ref _ItemWidth, value, this.Invalidate);
            }
        }

        /// <summary>
        /// 各アイテムの高さを取得/設定
        /// </summary>
        public int ItemHeight
        {
            get
            {
                return _ItemHeight;
            }
            set
            {
                // Used as the grid's single-row height in Left and LeftSmall, and as each item
                // row's height in Top.
                Property.Set(ref _ItemHeight, value, this.Invalidate);
            }
        }

        /// <summary>
        /// 各アイテム間の間隔の幅を取得/設定
        /// </summary>
        public int ItemSeparatorSize
        {
            get
            {
                return _ItemSeparatorSize;
            }
            set
            {
                // Sets the separator column width in Left and LeftSmall and the separator row
                // height in Top; HorizonFill has no separators.
                Property.Set(ref _ItemSeparatorSize, value, this.Invalidate);
            }
        }

        /// <summary>
        /// 項目の数値を表示する場合の、項目に対する数値を表示する部分の幅を取得/設定する
        /// </summary>
        public int MarkWidth
        {
            get
            {
                return _MarkWidth;
            }
            set
            {
                // Width of the colored swatch column in HorizonFill, Left and Top; LeftSmall has
                // no swatch column.
                Property.Set(ref _MarkWidth, value, this.Invalidate);
            }
        }

        /// <summary>
        /// テキストの折り返しの有無を取得/設定
        /// </summary>
        public bool WordWrap
        {
            get
            {
                return _WordWrap;
            }
            set
            {
                // Each layout maps this to the name column's WrapMode, True or False.
                Property.Set(ref _WordWrap, value, this.Invalidate);
            }
        }

        /// <summary>
        /// テキスト内容を色付けするか
        /// </summary>
        public bool ColorTextEnabled
        {
            get
            {
                return _ColorTextEnabled;
            }
            set
            {
                // Changes both GetForeColor and the LeftSmall coloring, where it chooses between
                // colored text on the background and text on a colored cell.
                Property.Set(ref _ColorTextEnabled, value, this.Invalidate);
            }
        }

        /// <summary>
        /// ハイライトされているアイテムの前景色を特定の色に設定
        /// </summary>
        public Color HighlightForeColor
        {
            get
            {
                return _HighlightForeColor;
            }
            set
            {
                // Color.Empty means no override; GetForeColor tests IsEmpty before using this
                // value.
                Property.Set(ref _HighlightForeColor, value, this.Invalidate);
            }
        }

        /// <summary>
        /// チェックを切り替えるのを、ボックスのみにするか
        /// </summary>
        public bool CheckIsSwitchOnlyByGlyph
        {
            get
            {
                return _CheckIsSwitchOnlyByGlyph;
            }
            set
            {
                // When true, clicking the name cell in the Top layout no longer toggles the check
                // box, so only the check cell itself changes it.
                Property.Set(ref _CheckIsSwitchOnlyByGlyph, value, this.Invalidate);
            }
        }

        /// <summary>
        /// 外観や配置が変更されるたびに呼び出される。
        /// </summary>
        /// <param name="e">イベント情報</param>
        protected override void OnLoad(EventArgs e)
        {
            base.OnLoad(e);

            // Hands Skin.Async a delegate that queues this control's Invalidate through
            // ControlMixIn.BeginInvoke, so a rebuild is requested after that asynchronous work.
            Skin.Async(new Action(delegate
            {
                ControlMixIn.BeginInvoke(this, new Action(this.Invalidate));
            }));
        }
        
        /// <summary>
        /// オーナー描画されるたびに呼び出される。
        /// </summary>
        /// <param name="e">イベント情報</param>
        protected override void OnPaint(PaintEventArgs e)
        {
            // Skips the whole grid rebuild when nothing has changed since the last paint;
            // base.OnPaint still runs either way.
            if (ItemUpdated)
            {
                // These three layouts have no check column, so CheckVisible is forced off; that
                // also keeps the click handler from toggling or syncing checks in them.
                if (ItemAlignment.EqualsAny(LegendItemAlignment.HorizonFill, LegendItemAlignment.Left, LegendItemAlignment.LeftSmall))
                {
                    CheckVisible = false;
                }

                // Colors whose alpha is not 255 are replaced with the system defaults. For
                // example, a transparent BackColor becomes SystemColors.Control, so the grid
                // always gets opaque colors.
                Color bColor = this.BackColor.A != 255 ? SystemColors.Control : this.BackColor;
                Color fColor = this.ForeColor.A != 255 ? SystemColors.ControlText : this.ForeColor;

                dgvLegend.DefaultCellStyle.SetColors(fColor, bColor);
                // Border, background and grid lines all use the background color, so only the cell
                // contents stand out.
                dgvLegend.BorderColor = bColor;
                dgvLegend.BackgroundColor = bColor;
                dgvLegend.GridColor = bColor;
                dgvLegend.DefaultCellStyle.Font = this.Font;

                // Picks one layout branch per alignment value: HorizonFill, Left, LeftSmall or
                // Top. Any other value matches no case and leaves the grid as it was.
                this.ItemAlignment.Switch()
                    .Case(LegendItemAlignment.HorizonFill, () =>
                {
                    // データグリッドが編集できないように設定
                    dgvLegend.ReadOnly = true;
                    dgvLegend.Dock = DockStyle.Fill;
                    this.SetScrollBars(ScrollBars.None);

                    // Two columns per item, a mark and a name; for 3 items that is 6 columns, and
                    // item 1 uses columns 2 and 3.
                    dgvLegend.ColumnCount = _Items.Count * 2;

                    dgvLegend.RowCount = 1;
                    // The single row takes the whole grid height because the grid is docked to
                    // fill the control.
                    dgvLegend.Rows[0].Height = dgvLegend.Height;

                    foreach (var i in _Items.Indexes())
                    {
                        LegendViewItem x = _Items[i];

                        var mark = dgvLegend[i * 2, 0];
                        var name = dgvLegend[i * 2 + 1, 0];

                        // Mark columns get a fixed MarkWidth, while name columns stay NotSet so
                        // AutoResizeColumn shares the leftover width equally among them.
                        mark.OwningColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
                        mark.OwningColumn.Width = this.MarkWidth;
                        // Fore and back colors both match the item color, which makes the mark
                        // cell a solid swatch.
                        mark.Style.SetColors(x.Color, x.Color);
                        // Both cells of the item hold it in their Tag, so a click on either one
                        // reports the same item.
                        mark.Tag = x;

                        name.OwningColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet;
                        name.OwningColumn.Visible = true;
                        name.OwningColumn.DefaultCellStyle.WrapMode = this.WordWrap ? DataGridViewTriState.True : DataGridViewTriState.False;
                        name.Value = x.Name;
                        name.Style.SetForeColors(GetForeColor(x, fColor));
                        name.Style.Font = this.Font.CreateBoldChangedFont(x.IsHighlight);
                        name.Tag = x;
                    }
                })
                    .Case(LegendItemAlignment.Left, () =>
                {
                    // データグリッドが編集できないように設定
                    dgvLegend.ReadOnly = true;
                    // Auto width applies only when AutoSize is on and Dock.IsVertical() is false;
                    // otherwise the grid fills the control.
                    var isAutoWidth = this.AutoSize && this.Dock.IsVertical().Not();
                    dgvLegend.Dock = this.AutoSize ? this.Dock : DockStyle.Fill;
                    dgvLegend.Height = this.ItemHeight;
                    this.SetScrollBars(ScrollBars.None);

                    // Three columns per item: mark, name and separator; item 2 therefore uses
                    // columns 6, 7 and 8.
                    dgvLegend.ColumnCount = _Items.Count * 3;

                    dgvLegend.RowCount = 1;
                    dgvLegend.Rows[0].Height = dgvLegend.Height;

                    foreach (var i in _Items.Indexes())
                    {
                        LegendViewItem x = _Items[i];

                        var mark = dgvLegend[i * 3, 0];
                        var name = dgvLegend[i * 3 + 1, 0];
                        var separator = dgvLegend[i * 3 + 2, 0];

                        mark.OwningColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
                        mark.OwningColumn.Width = this.MarkWidth;
                        mark.Style.SetColors(x.Color, x.Color);
                        mark.Tag = x;

                        name.OwningColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
                        // With the defaults this gives 100 - 20 = 80, so each item spans ItemWidth
                        // plus the separator, 104 pixels in total.
                        name.OwningColumn.Width = (this.ItemWidth - MarkWidth).ToOver(0);
                        name.OwningColumn.Visible = true;
                        name.OwningColumn.DefaultCellStyle.WrapMode = this.WordWrap ? DataGridViewTriState.True : DataGridViewTriState.False;
                        name.Value = x.Name;
                        name.Style.SetForeColors(GetForeColor(x, fColor));
                        name.Style.Font = this.Font.CreateBoldChangedFont(x.IsHighlight);
                        name.Tag = x;

                        // The separator cell gets no Tag, so clicks on it raise no item event.
                        separator.OwningColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
                        // Mono throws below MinimumWidth, where .NET takes the minimum
                        separator.OwningColumn.Width = Math.Max(this.ItemSeparatorSize, separator.OwningColumn.MinimumWidth);
                    }

                    if (isAutoWidth)
                    {
                        // Resizes the grid to its content first, and the control then takes the
                        // grid's width.
                        dgvLegend.ResizeAutoWidth();
                        this.Width = dgvLegend.Width;
                    }
                })
                    .Case(LegendItemAlignment.LeftSmall, () =>
                {
                    // データグリッドが編集できないように設定
                    dgvLegend.ReadOnly = true;
                    var isAutoWidth = this.AutoSize && this.Dock.IsVertical().Not();
                    dgvLegend.Dock = this.AutoSize ? this.Dock : DockStyle.Fill;
                    dgvLegend.Height = this.ItemHeight;
                    this.SetScrollBars(ScrollBars.None);

                    // Two columns per item, name and separator, with no swatch; the name cell
                    // itself carries the item color.
                    dgvLegend.ColumnCount = _Items.Count * 2;

                    dgvLegend.RowCount = 1;
                    dgvLegend.Rows[0].Height = dgvLegend.Height;

                    foreach (var i in _Items.Indexes())
                    {
                        LegendViewItem x = _Items[i];

                        var name = dgvLegend[i * 2, 0];
                        var separator = dgvLegend[i * 2 + 1, 0];

                        // With ColorTextEnabled the text is drawn in the item color on the
                        // background color. Otherwise the cell background is the item color and
                        // the text color comes from BackToFore.
                        name.Style.SetForeColors(this.ColorTextEnabled ? x.Color : x.Color.BackToFore());
                        name.Style.SetBackColors(this.ColorTextEnabled ? bColor : x.Color);
                        // Each name column is sized to its text, so item widths vary and ItemWidth
                        // is not used in this layout.
                        name.OwningColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells;
                        name.OwningColumn.DefaultCellStyle.WrapMode = this.WordWrap ? DataGridViewTriState.True : DataGridViewTriState.False;
                        name.Value = x.Name;
                        name.Style.Font = this.Font.CreateBoldChangedFont(x.IsHighlight);
                        name.Tag = x;

                        separator.OwningColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
                        // Mono throws below MinimumWidth, where .NET takes the minimum
                        separator.OwningColumn.Width = Math.Max(this.ItemSeparatorSize, separator.OwningColumn.MinimumWidth);
                        // A separator size below 1 hides the column, because the width assignment
                        // above never drops below MinimumWidth.
                        separator.OwningColumn.Visible = this.ItemSeparatorSize >= 1;
                    }

                    if (isAutoWidth)
                    {
                        dgvLegend.ResizeAutoWidth();
                        this.Width = dgvLegend.Width;
                    }
                })
                    .Case(LegendItemAlignment.Top, () =>
                {
                    // データグリッドの編集モードを解除
                    dgvLegend.ReadOnly = false;
                    // Auto width also requires ItemWidth to be 0 or less, so with the default 100
                    // the grid width is always fixed to ItemWidth. Auto height depends on
                    // Dock.IsHorizontall() instead.
                    var isAutoWidth = this.AutoSize && this.Dock.IsVertical().Not() && !(this.ItemWidth > 0);
                    var isAutoHeight = this.AutoSize && this.Dock.IsHorizontall().Not();
                    dgvLegend.Dock = this.AutoSize ? this.Dock : DockStyle.Fill;
                    if (isAutoWidth.Not())
                    {
                        dgvLegend.Width = this.ItemWidth;
                    }
                    // Only this layout scrolls, vertically, because items stack in rows that may
                    // outgrow the control.
                    this.SetScrollBars(ScrollBars.Vertical);

                    // The middle column is a check-box column only while CheckVisible is true;
                    // otherwise a text column fills that slot and is hidden.
                    var checkCellType = CheckVisible ? typeof(DataGridViewCheckBoxExColumn) : typeof(DataGridViewTextBoxColumn);

                    // 列処理が3列ではない場合、データグリッドの列をクリアして作り直し
                    if (dgvLegend.ColumnCount != 3
                        || dgvLegend.Columns[0].GetType() != typeof(DataGridViewTextBoxColumn)
                        || dgvLegend.Columns[1].GetType() != checkCellType
                        || dgvLegend.Columns[2].GetType() != typeof(DataGridViewTextBoxColumn))
                    {
                        // Reached, for example, when coming from a single-row layout with many
                        // columns or when CheckVisible changes the middle column's type; otherwise
                        // the existing columns are reused.
                        dgvLegend.Columns.Clear();

                        dgvLegend.Columns.Add(new DataGridViewTextBoxColumn());
                        dgvLegend.Columns.Add((DataGridViewColumn)checkCellType.CreateInstance());
                        dgvLegend.Columns.Add(new DataGridViewTextBoxColumn());
                    }
                    // Two rows per item, an item row at an even index and a separator row after
                    // it; item 2 uses rows 4 and 5.
                    dgvLegend.RowCount = _Items.Count * 2;

                    var mark = dgvLegend.Columns[0];
                    mark.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
                    mark.Width = MarkWidth;
                    mark.ReadOnly = true;

                    var check = dgvLegend.Columns[1];
                    check.AutoSizeMode = DataGridViewAutoSizeColumnMode.None;
                    check.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    // Fixed 22-pixel check column; it stays in place but hidden when CheckVisible
                    // is false, so the name column keeps index 2.
                    check.Width = 22;
                    check.Visible = CheckVisible;
                    check.ReadOnly = false;

                    var name = dgvLegend.Columns[2];
                    // The name column takes the remaining width, or fits its cells (headers
                    // excluded) when auto width is on.
                    name.AutoSizeMode = isAutoWidth ? DataGridViewAutoSizeColumnMode.AllCellsExceptHeader : DataGridViewAutoSizeColumnMode.Fill;
                    name.DefaultCellStyle.WrapMode = this.WordWrap ? DataGridViewTriState.True : DataGridViewTriState.False;
                    name.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft;
                    name.ReadOnly = true;

                    foreach (var i in _Items.Indexes())
                    {
                        LegendViewItem x = _Items[i];

                        // The separator row gets ItemSeparatorSize as its height and never
                        // receives a Tag, so clicks there raise no item event.
                        dgvLegend.Rows[i * 2].Height = this.ItemHeight;
                        dgvLegend.Rows[i * 2 + 1].Height = this.ItemSeparatorSize;
                        dgvLegend[0, i * 2].Style.SetColors(x.Color, x.Color);
                        dgvLegend[0, i * 2].Tag = x;
                        // Loads the check value from IsChecked; the click handler later writes the
                        // cell values back into the items.
                        dgvLegend[1, i * 2].Value = x.IsChecked;
                        dgvLegend[1, i * 2].Tag = x;
                        dgvLegend[2, i * 2].Value = x.Name;
                        dgvLegend[2, i * 2].Style.Font = this.Font.CreateBoldChangedFont(x.IsHighlight);
                        dgvLegend[2, i * 2].Style.SetForeColors(GetForeColor(x, fColor));
                        dgvLegend[2, i * 2].Tag = x;
                    }

                    if (isAutoHeight)
                    {
                        // Height is fitted first, then width, and the control copies each new grid
                        // size.
                        dgvLegend.ResizeAutoHeight();
                        this.Height = dgvLegend.Height;
                    }
                    if (isAutoWidth)
                    {
                        dgvLegend.ResizeAutoWidth();
                        this.Width = dgvLegend.Width;
                    }
                });

                // Redraws the rebuilt grid right away, then gives any NotSet columns their share
                // of the free width.
                dgvLegend.Refresh();
                AutoResizeColumn();

                // Cleared last, so later paints skip the rebuild until the next Invalidate.
                ItemUpdated = false;
            }

            base.OnPaint(e);
        }

        /// <summary>
        /// 指定したシリーズの情報があるセルにスクロールする
        /// </summary>
        /// <param name="series">スクロール先のシリーズ</param>
        public void ScrollAt(Series series)
        {
            // Goes through every grid cell. Several cells can carry the same item (mark, check,
            // name), and the loop does not stop at a match, so the scroll made for the last
            // matching cell is the final one.
            foreach (DataGridViewCell x in dgvLegend)
            {
                var item = x.TagOrDefault<LegendViewItem>();
                if (item != null)
                {
                    if (item.Series == series)
                    {
                        dgvLegend.ScrollAt(x.ColumnIndex, x.RowIndex);
                    }
                }
            }
        }

        /// <summary>
        /// 指定したアイテムの情報があるセルにスクロールする
        /// </summary>
        /// <param name="items">スクロール先のアイテム</param>
        public void ScrollAt(LegendViewItem items)
        {
            // Same scan as the Series overload, but compares the Tag with the given item using ==.
            foreach (DataGridViewCell x in dgvLegend)
            {
                var item = x.TagOrDefault<LegendViewItem>();
                if (item != null)
                {
                    if (item == items)
                    {
                        dgvLegend.ScrollAt(x.ColumnIndex, x.RowIndex);
                    }
                }
            }
        }
        
        /// <summary>
        /// 凡例アイテムの項目名の文字色を取得する
        /// </summary>
        /// <param name="item">凡例アイテム</param>
        /// <param name="baseColor">基本となる色</param>
        /// <returns>色</returns>
        private Color GetForeColor(LegendViewItem item, Color baseColor)
        {
            // かるら色付けするか
            var fColor = ColorTextEnabled ? item.Color : baseColor;

            // ハイライトの場合
            if (item.IsHighlight)
            {
                // ハイライトの文字色が設定されていた場合
                if (HighlightForeColor.IsEmpty.Not())
                {
                    // For example, with ColorTextEnabled off, a highlighted item and
                    // HighlightForeColor Red give Red; with HighlightForeColor empty they give
                    // baseColor.
                    fColor = HighlightForeColor;
                }
            }

            // Non-highlighted items always get the item color or the base color, depending on
            // ColorTextEnabled.
            return fColor;
        }

        /// <summary>
        /// スクロールバーの表示範囲を変更する
        /// </summary>
        /// <param name="value">変更が必要なスクロールバーの表示範囲</param>
        private void SetScrollBars(ScrollBars value)
        {
            // Assigns only when the value differs, so repeated rebuilds leave the grid's
            // ScrollBars setting untouched.
            if (dgvLegend.ScrollBars == value)
            {
                return;
            }

            dgvLegend.ScrollBars = value;
        }

        /// <summary>
        /// サイズが変更された際に発生
        /// </summary>
        /// <param name="sender">送信元のコントロール</param>
        /// <param name="e">イベント情報</param>
        private void LegendView_Resize(object sender, EventArgs e)
        {
            // Shares out column widths at once for the current layout, then flags a full rebuild
            // for the next paint.
            AutoResizeColumn();
            Invalidate();
        }

        /// <summary>
        /// データグリッドの幅をリサイズする
        /// </summary>
        private void AutoResizeColumn()
        {
            // Adds up the widths of every column whose AutoSizeMode is not NotSet and subtracts
            // that from the grid width; the rest is shared by the NotSet columns.
            var fixedSized = dgvLegend.Columns.ToList().Where(x => x.AutoSizeMode != DataGridViewAutoSizeColumnMode.NotSet).Sum(x => x.Width);
            fixedSized = dgvLegend.Width - fixedSized;
            var fillCells = dgvLegend.Columns.ToList().Where(x => x.AutoSizeMode == DataGridViewAutoSizeColumnMode.NotSet).ToList();
            // Example: a 300-wide grid with 2 HorizonFill items has 40 fixed (two 20-wide marks),
            // leaving 260, so each name column gets 130. Among the layouts built in OnPaint, only
            // HorizonFill leaves columns NotSet.
            var width = fixedSized.Div(fillCells.Count, 0).ToOver(0);
            fillCells.ForEach(x => { x.Width = width; });
        }

        /// <summary>
        /// アイテムのクリックイベント
        /// </summary>
        /// <param name="sender">送信元のコントロール</param>
        /// <param name="e">クリック情報</param>
        private void dgvLegend_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // CheckVisible can only be true in the Top layout, where column 2 holds names and
            // column 1 holds check boxes.
            if (CheckVisible)
            {
                // 値が設定されているセルをクリックした際に、
                // チェックの有効無効の制限が無いか、チェック対象のセルをクリックした場合
                if (dgvLegend.ContainsCell(e.ColumnIndex, e.RowIndex)
                    && CheckIsSwitchOnlyByGlyph.Not()
                    && e.ColumnIndex == 2)
                {
                    // A click on the name cell flips the check in the same row, unless switching
                    // is limited to the check glyph.
                    dgvLegend[1, e.RowIndex].Value = dgvLegend[1, e.RowIndex].GetValue(false).Not();
                }

                // Copies the value of every check-box cell back into its tagged item, so IsChecked
                // is current before ItemClick is raised below.
                foreach (DataGridViewCell x in dgvLegend)
                {
                    var c = x as DataGridViewCheckBoxCellEx;
                    if (c != null)
                    {
                        var item = x.TagOrDefault<LegendViewItem>();
                        if (item != null)
                        {
                            item.IsChecked = c.GetValue(false);
                        }
                    }
                }
            }

            if (dgvLegend.ContainsCell(e.ColumnIndex, e.RowIndex))
            {
                var cell = dgvLegend[e];
                var item = cell.TagOrDefault<LegendViewItem>();
                if (item == null)
                {
                    return;
                }
                // The events start with an empty handler, so they can be raised without a null
                // check. The second argument tells whether the click was on the check-box cell.
                ItemClick(this, new LegendViewItemClickEventArgs(item, cell is DataGridViewCheckBoxCellEx));
            }
        }

        /// <summary>
        /// アイテムのダブルクリックイベント
        /// </summary>
        /// <param name="sender">送信元のコントロール</param>
        /// <param name="e">クリック情報</param>
        private void dgvLegend_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            // ContainsCell is checked before the cell is read, and untagged cells such as
            // separators raise nothing.
            if (dgvLegend.ContainsCell(e.ColumnIndex, e.RowIndex))
            {
                var cell = dgvLegend[e];
                var item = cell.TagOrDefault<LegendViewItem>();
                if (item == null)
                {
                    return;
                }
                ItemDoubleClick(this, new LegendViewItemClickEventArgs(item, cell is DataGridViewCheckBoxCellEx));
            }
        }

        /// <summary>
        /// 表示状態が変更された際に発生
        /// </summary>
        /// <param name="sender">送信元のコントロール</param>
        /// <param name="e">イベント情報</param>
        private void LegendView_VisibleChanged(object sender, EventArgs e)
        {
            // Showing or hiding the control reshares the column widths and flags a rebuild, the
            // same as a resize.
            AutoResizeColumn();
            Invalidate();
        }

        /// <summary>
        /// アイテムの右クリックイベント
        /// </summary>
        /// <param name="sender">送信元のコントロール</param>
        /// <param name="e">クリック情報</param>
        private void dgvLegend_CellMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // Only right-button clicks on a valid cell raise ItemRightClick; the item is found
            // through the cell Tag as in the other handlers.
            if (e.Button == MouseButtons.Right && dgvLegend.ContainsCell(e.ColumnIndex, e.RowIndex))
            {
                var cell = dgvLegend[e];
                var item = cell.TagOrDefault<LegendViewItem>();
                if (item == null)
                {
                    return;
                }
                ItemRightClick(this, new LegendViewItemClickEventArgs(item, cell is DataGridViewCheckBoxCellEx));
            }
        }
        
        /// <summary>
        /// 使用中のリソースをすべてクリーンアップする。
        /// </summary>
        /// <param name="disposing">マネージド リソースを破棄する場合は true。破棄しない場合は false。</param>
        protected override void Dispose(bool disposing)
        {
            // components is disposed only when disposing is true and it has been assigned.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            // The base Dispose also disposes the child controls in Controls, which includes
            // dgvLegend.
            base.Dispose(disposing);
        }

        #region コンポーネント デザイナで生成されたコード

        /// <summary>
        ///  デザイナ サポートに必要なメソッドです。このメソッドの内容を
        ///  コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle3 = new DataGridViewMouseOverCellStyle();
            DataGridViewSortOption dataGridViewSortOption1 = new DataGridViewSortOption();
            this.dgvLegend = new Ralvero.Common.UI.DataGridViewEx();
            ((System.ComponentModel.ISupportInitialize)(this.dgvLegend)).BeginInit();
            this.SuspendLayout();
            // 
            // dgvLegend
            // 
            this.dgvLegend.AllowUserToAddRows = false;
            this.dgvLegend.AllowUserToDeleteRows = false;
            this.dgvLegend.AllowUserToResizeColumns = false;
            this.dgvLegend.AllowUserToResizeRows = false;
            this.dgvLegend.BackgroundColor = System.Drawing.Color.WhiteSmoke;
            this.dgvLegend.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvLegend.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvLegend.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            this.dgvLegend.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.White;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgvLegend.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle5;
            this.dgvLegend.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvLegend.ColumnHeadersVisible = false;
            dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle7.BackColor = System.Drawing.Color.WhiteSmoke;
            dataGridViewCellStyle7.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.WhiteSmoke;
            dataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black;
            dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvLegend.DefaultCellStyle = dataGridViewCellStyle7;
            this.dgvLegend.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgvLegend.DoubleBuffered = true;
            this.dgvLegend.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dgvLegend.HideSelection = false;
            this.dgvLegend.Location = new System.Drawing.Point(0, 0);
            this.dgvLegend.Margin = new System.Windows.Forms.Padding(0);
            dataGridViewMouseOverCellStyle3.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle3.Target = DataGridViewMouseOverCellStyleTarget.None;
            this.dgvLegend.MouseOverCellStyle = dataGridViewMouseOverCellStyle3;
            this.dgvLegend.MultiSelect = false;
            this.dgvLegend.Name = "dgvLegend";
            this.dgvLegend.ReadOnly = true;
            this.dgvLegend.ReadOnlyCellSkip = false;
            this.dgvLegend.RowHeadersVisible = false;
            this.dgvLegend.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.dgvLegend.RowTemplate.Height = 17;
            this.dgvLegend.ScrollBars = System.Windows.Forms.ScrollBars.None;
            this.dgvLegend.Size = new System.Drawing.Size(687, 91);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvLegend.SortOption = dataGridViewSortOption1;
            this.dgvLegend.TabIndex = 2;
            this.dgvLegend.UseEditMenu = false;
            this.dgvLegend.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvLegend_CellClick);
            this.dgvLegend.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvLegend_CellDoubleClick);
            this.dgvLegend.CellMouseClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgvLegend_CellMouseClick);
            // 
            // LegendView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.dgvLegend);
            this.Margin = new System.Windows.Forms.Padding(0);
            this.Name = "LegendView";
            this.Size = new System.Drawing.Size(687, 91);
            this.VisibleChanged += new System.EventHandler(this.LegendView_VisibleChanged);
            this.Resize += new System.EventHandler(this.LegendView_Resize);
            ((System.ComponentModel.ISupportInitialize)(this.dgvLegend)).EndInit();
            this.ResumeLayout(false);
        }
        #endregion

        /// <summary>
        /// コンポーネント デザイナで使われます。
        /// </summary>
        private System.ComponentModel.IContainer components;

        /// <summary>
        /// 表示するデータグリッド
        /// </summary>
        private DataGridViewEx dgvLegend;
    }
}
