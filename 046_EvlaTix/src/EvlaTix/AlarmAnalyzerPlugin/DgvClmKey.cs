/*
 * Holds the key of one aggregate-type and rank column group in the result grid, and the grid's
 * current sort column and direction.
 */
namespace EvlaTix.AlarmAnalyzerPlugin {
    struct DgvClmKey {
        public DgvClmKey (AlarmAggregateType type, int no ) {
            this.Type = type;
            this.No = no;
        }

        public AlarmAggregateType Type { get; set; }
        public int No { get; set; }
    }


    class DgvSortInfo {

        static readonly int DefaultSortClmIndex = 6;

        public int SortClmIndex { get; set; } = DefaultSortClmIndex;

        public bool SortOrderIsAsc { get; set; }

        /// <summary>
        /// Sets column 6 ascending; DgvSeq.ResetSort then calls Sort on that same column, which
        /// flips it to descending.
        /// </summary>
        public void Reset() {
            SortClmIndex = DefaultSortClmIndex;
            SortOrderIsAsc = true;
        }
    }
}
