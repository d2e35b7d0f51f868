/*
 * Builds and keeps the alarm aggregate result grid: nine fixed columns, then, for each aggregate
 * type and each of the TopCount ranks, a group of child columns. InitClm creates the groups,
 * records them in AddColumns by DgvClmKey and writes the two frozen header rows. SetClmVisible
 * then shows or hides fixed columns by name and groups by key. Sort and ResetSort share SortInfo,
 * sort the grid and rewrite the headers so the order mark follows the sort column.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.AlarmAnalyzerPlugin {
    class DgvSeq {

        public DgvSeq( DataGridViewEx dgv ) { this.Dgv = dgv; }

        /// <summary>
        /// Column groups made by InitClm, keyed by aggregate type and rank; SetClmVisible looks
        /// keys up here, so it needs InitClm first or the dictionary indexer throws
        /// KeyNotFoundException.
        /// </summary>
        Dictionary<DgvClmKey, List<DataGridViewColumn>> mAddColumns = new Dictionary<DgvClmKey, List<DataGridViewColumn>>();
        public Dictionary<DgvClmKey, List<DataGridViewColumn>> AddColumns {
            get => this.mAddColumns;
            set => this.mAddColumns = value;
        }
        DataGridViewEx Dgv { get; }


        /// <summary>
        /// The first two grid rows act as headers: row 0 holds fixed titles and group titles, row 1
        /// the child titles.
        /// </summary>
        public static int HeaderRowCount = 2;

        /// <summary>
        /// Fixed columns 0 to 8 come before the aggregate groups; SetHeader and SetOrderMark use
        /// this count as the offset of the first group.
        /// </summary>
        static readonly int BaseColumnCount = 9;
        /// <summary>
        /// Width of each rank group in the header spans and index arithmetic; it has to match the
        /// number of child types in DgvClmAggChildTypeMixin.GetAll.
        /// </summary>
        static readonly int TopChildCount = 5;


        public static int TopCount {
            get => AlarmAnalyzeSeq.TopCount;
        }

        DgvSortInfo SortInfo { get; } = new DgvSortInfo();

        /// <summary>
        /// Makes one read-only text column per child type, named clm{type key}_{num}_{child key}
        /// and tagged with its child type; numeric children get a 115-pixel minimum width. The
        /// columns are returned, not yet added to the grid.
        /// </summary>
        List<DataGridViewColumn> CreateColumn( AlarmAggregateType type, int num ) {

            List<DataGridViewColumn> columns = new List<DataGridViewColumn>();
            var clmKey = $"clm{AlarmAggregateTypeMixIn.Key( type )}_{num}";

            foreach (var childType in DgvClmAggChildTypeMixin.GetAll()) {
                DataGridViewTextBoxColumn clm = new DataGridViewTextBoxColumn();
                clm.Name = clmKey + "_" + DgvClmAggChildTypeMixin.Key( childType );
                clm.ReadOnly = true;
                clm.Tag = childType;
                if (DgvClmAggChildTypeMixin.IsNumeric( childType ))
                    clm.MinimumWidth = 115;
                columns.Add( clm );
            };

            return columns;
        }

        /// <summary>各列の表示・非表示状態を持つリストを作成して返す</summary>
        public List<DgvClmVisibleInfo> CreateDefaultVisibleInfo() {
            // Reads the names of the first nine grid columns, so the grid must already have them;
            // group entries carry a ClmKey with no ColumnName, and every entry starts visible.
            List<DgvClmVisibleInfo> ret = new List<DgvClmVisibleInfo>();;

            for (int i = 0; i < BaseColumnCount; i++) {
                var info = new DgvClmVisibleInfo();
                info.ColumnName = Dgv.Columns[i].Name;
                info.Visible = true;
                ret.Add( info );
            }

            foreach (var aggType in AlarmAggregateTypeMixIn.GetAll()) {
                for (int i = 0; i < TopCount; i++) {
                    var info = new DgvClmVisibleInfo();
                    info.ClmKey = new DgvClmKey( aggType, i );
                    info.Visible = true;
                    ret.Add( info );
                }
            }

            return ret;

        }

        /// <summary>
        /// Appends groups in aggregate-type order, then rank order, which is the layout the
        /// leftIndex arithmetic in SetHeader expects.
        /// </summary>
        public void InitClm() {
            AddColumns.Clear();
            foreach (var aggType in AlarmAggregateTypeMixIn.GetAll()) {
                for (int i = 0; i < TopCount; i++) {
                    var clm = CreateColumn( aggType, i );
                    var clmKey = new DgvClmKey( aggType, i );
                    AddColumns[clmKey] = clm;
                    Dgv.Columns.AddRange( clm.ToArray() );
                }
            }

            SetHeader( Dgv );                   // ヘッダーを書き込む(AddColumnによる列追加の後)
        }

        /// <summary>
        /// Trace: Reset sets column 6 ascending, then Sort(6) finds the same column and toggles, so
        /// the grid ends sorted descending on column 6 before the selection is cleared.
        /// </summary>
        public void ResetSort() {
            this.SortInfo.Reset();
            this.Sort(this.SortInfo.SortClmIndex );
            Dgv.ClearSelection();
        }

        /// <summary>
        /// An entry with a non-empty ColumnName targets one fixed column; any other entry must have
        /// its ClmKey in AddColumns.
        /// </summary>
        public void SetClmVisible( List<DgvClmVisibleInfo> visibleList ) {
            foreach (var info in visibleList) {
                // Column名で設定されている固定列
                if (info.ColumnName.IsNullOrEmpty().Not()) {
                    Dgv.Columns[info.ColumnName].Visible = info.Visible;
                    continue;
                }

                // 残りは AlarmAggregateType 単位
                AddColumns[info.ClmKey].ForEach(x=>x.Visible = info.Visible );
            }
        }

        private void SetHeader( DataGridViewEx dgv ) {
            bool init = false;
            // Rows are added and spans set only on the first call; later calls just rewrite texts.
            if (dgv.RowCount < HeaderRowCount) {
                init = true;
                dgv.RowCount = HeaderRowCount;
            }
            var row = dgv.Rows[0];
            var row2 = dgv.Rows[1];

            row.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            row2.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
            row.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            row2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            row.Frozen = true;
            row2.Frozen = true;
            row2.Height = 50;

            // Rewriting the texts on each call drops any mark added earlier, before SetOrderMark
            // appends the current one.
            row.Cell( 0 ).Value = ResStr(1); // 順位
            row.Cell( 1 ).Value = ResStr(2); // 機械
            row.Cell( 2 ).Value = ResStr(3); // 型式
            row.Cell( 3 ).Value = ResStr(4); // 号機
            row.Cell( 4 ).Value = ResStr(5); // 発報
            row.Cell( 5 ).Value = ResStr(6); // 解除
            row.Cell( 6 ).Value = ResStr(7); // 個数
            row.Cell( 7 ).Value = ResStr(8); // 持続時間
            row.Cell( 8 ).Value = ResStr(9); // OpeCode

            if (init) {
                for (int i = 0; i < DgvSeq.BaseColumnCount; i++) {
                    row.Cell( i ).SetSpan( 1, HeaderRowCount );
                }
            }

            foreach (AlarmAggregateType type in AlarmAggregateTypeMixIn.GetAll()) {
                // Example: with TopCount 3 and type.ToInt() 1, the type starts at 1*3*5+9 = 24,
                // and rank i=2 starts at 24+2*5 = 34.
                int leftIndex = type.ToInt() * TopCount * TopChildCount + DgvSeq.BaseColumnCount;
                for (int i = 0; i < TopCount; i++) {
                    var childCell = row.Cell( leftIndex + i * TopChildCount );
                    childCell.Value = $"{AlarmAggregateTypeMixIn.HeaderStr( type )} No.{i + 1}";
                    if (init) {
                        // The title cell spans the rank's five columns in row 0 only, leaving row
                        // 1 for the child titles.
                        childCell.SetSpan( TopChildCount, HeaderRowCount - 1 );
                    }

                    foreach (var childType in DgvClmAggChildTypeMixin.GetAll()) {
                        var childClm = row2.Cell( leftIndex + i * TopChildCount + DgvClmAggChildTypeMixin.ClmIndex( childType ) );
                        childClm.Value = DgvClmAggChildTypeMixin.HeaderStr( childType );
                        if (init) {
                            childClm.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
                            childClm.Style.SelectionBackColor = KMLib.Controls.Gui.BackColor;
                            childClm.Style.SelectionForeColor = KMLib.Controls.Gui.TextColor;
                        }

                    }
                }
            }

            
            // A negative sort index means no column gets a mark.
            if(0 <= this.SortInfo.SortClmIndex ) { SetOrderMark(); }
        }

        void SetOrderMark() {

            var mark = this.SortInfo.SortOrderIsAsc ? ResStr(10) : ResStr(11); // "▲" : "▼"
                                          
            for(int i = 0; i < Dgv.ColumnCount; i++ ) {
                // Fixed columns span both header rows, so their mark goes in row 0; group columns
                // get it on their row-1 child title.
                var headerRow = i < DgvSeq.BaseColumnCount ? 0 : 1; // 基本列は1行目、集計結果部は2行目に付与

                if(0<= SortInfo.SortClmIndex && SortInfo.SortClmIndex == i) {
                    Dgv[i, headerRow].Value =  Dgv[i, headerRow].Value?.ToString() + mark;
                    break;
                }
            }
        }

        /// <summary>
        /// Picking the current column toggles its direction; a different column starts descending.
        /// Headers are rebuilt afterwards so the mark moves.
        /// </summary>
        public void Sort( int clmIndex ) {

            if(SortInfo.SortClmIndex == clmIndex ) {
                SortInfo.SortOrderIsAsc = SortInfo.SortOrderIsAsc.Not();
            } else {
                SortInfo.SortClmIndex = clmIndex;
                SortInfo.SortOrderIsAsc = false;
            }

            Dgv.Sort( Dgv.Columns[SortInfo.SortClmIndex],
                SortInfo.SortOrderIsAsc ? System.ComponentModel.ListSortDirection.Ascending : System.ComponentModel.ListSortDirection.Descending );
            
            SetHeader( Dgv );
        }
        /// <summary>
        /// Gets string number no from the "DgvSeq" section of the plugin's shared resource strings.
        /// </summary>
        private static string ResStr(in int no) => ViewerPlugin.ResStr.Get( "DgvSeq", no );
    }
}
