/*
 * Tracks which program span of the result's target path is selected, and derives that span's
 * program lines and speed settings. Result must be assigned first, because every other member
 * reads Result.TargetPathNo and Result.PathResults from it. GetSpanFromDate maps a time to a span
 * that a caller can pass to SpanChange. SpanChange stores the span, gathers every span with the
 * same program name and block number into SelectedSpans, and raises SpanChanged. GetCurrentPrg and
 * GetSpeedInfo then read from SelectedSpan.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;

namespace EvlaTix.NcProgramEditPlugin
{
    /// <summary>
    /// 加工結果一覧でのプログラムのハイライトを行うプログラム
    /// </summary>
    class HighlightSeq
    {
        /// <summary>
        /// Re-entry guard: while SpanChange runs, a SpanChanged handler that calls SpanChange again
        /// returns at once instead of recursing.
        /// </summary>
        private bool SpanChangedFlag { get; set; }

        /// <summary>
        /// 現在条件に該当するパスの番号
        /// </summary>
        private int PathIndex { get { return Result.TargetPathNo; } }

        /// <summary>
        /// 現在選択されているプログラム名
        /// </summary>
        public string CurrentPrgName
        {
            // Empty string rather than null when nothing is selected.
            get { return SelectedSpan?.PrgName ?? ""; }
        }

        private PathResult PathResult { get { return Result.PathResults[Result.TargetPathNo]; } }

        public int CurrentSpanIndex
        {
            get
            {
                // FindIndex matches with Equals and yields -1 when the span is not in the target
                // path's list, the same value as for no selection.
                if (SelectedSpan != null)
                    return PathResult.PrgSpans.FindIndex(x => x.Equals(SelectedSpan));
                else
                    return -1;
            }
        }

        /// <summary>
        /// 条件に該当するプログラムを取得する
        /// </summary>
        /// <returns></returns>
        public List<string> GetCurrentPrg()
        {
            var res = new List<string>();
            if (SelectedSpan == null)
                return res;

            var prgName = SelectedSpan.PrgName;
            // ToList hands back a new list, so a caller changing it leaves Result.PrgCodes
            // untouched.
            return Result.PrgCodes[PathIndex][prgName].ToList();
        }

        /// <summary>
        /// 選択されたプログラムに適用される速度を取得する。
        /// </summary>
        /// <returns></returns>
        public SpeedInfo GetSpeedInfo()
        {
            if (SelectedSpan == null)
            {
                return new SpeedInfo();
            }

            // Each modal value is the most-detected value of its trend over the span. The unit
            // flags are stored as trends too and count as true at 1.0 or more, so 1.0 means rpm
            // and 0.0 means the other unit.
            return new SpeedInfo
            {
                ModalS = PathResult.GetTrend(CutResultTrendType.ModalS, SelectedSpan).MostDetectValue(),
                ModalF = PathResult.GetTrend(CutResultTrendType.ModalF, SelectedSpan).MostDetectValue(),
                ModalFIsMin = PathResult.GetTrend(CutResultTrendType.ModalFIsMin, SelectedSpan).MostDetectValue() >= 1.0,
                ModalSIsRpm = PathResult.GetTrend(CutResultTrendType.ModalSIsRpm, SelectedSpan).MostDetectValue() >= 1.0,
                Xs = PathResult.GetTrend(CutResultTrendType.X, SelectedSpan),
                IsInch = Result.IsInchInput,
                XptIsRadius = Result.XPtIsRadius,
                MachineIsT = MtTypeMixin.StrToMtType(Result.Mc.FocusType).IsLathe(),
            };
        }

        /// <summary>
        /// 指定の位置に該当するNCプログラムを取得する
        /// </summary>
        /// <param name="dt"></param>
        /// <returns></returns>
        public PrgSpan GetSpanFromDate(DateTime dt)
        {
            var Path = Result.PathResults[Result.TargetPathNo];
            PrgSpan selectedSpan = null;
            // Both ends of a span are inclusive and the loop never breaks, so when spans overlap
            // at dt the last matching one is returned; the result is null when none match.
            for (int PgNo = 0; PgNo < Path.PrgSpans.Count; PgNo++)
            {
                if (Path.PrgSpans[PgNo].BeginDate > dt || Path.PrgSpans[PgNo].EndDate < dt)
                {
                    continue;
                }
                selectedSpan = Path.PrgSpans[PgNo];
            }

            return selectedSpan;
        }

        /// <summary>
        /// Starts with an empty handler, so OnSpanChanged can raise the event without a null check.
        /// </summary>
        public event EventHandler SpanChanged = (e, i) => { };

        protected virtual void OnSpanChanged()
        {
            this.SpanChanged(this, EventArgs.Empty);
        }

        /// <summary>
        /// Spanの変更。
        /// </summary>
        public void SpanChange(PrgSpan span)
        {
            if (this.SpanChangedFlag) { return; }

            try
            {
                this.SpanChangedFlag = true;
                this.SelectedSpan = span;
                if (span != null)
                {
                    // When span is null, only SelectedSpan is cleared and SelectedSpans keeps its
                    // previous list.
                    var res = PathResult.GetPrgSpans(span.PrgName, span.BlockNo);
                    this.SelectedSpans = new List<PrgSpan>(res);
                }
                this.OnSpanChanged();
            }
            finally
            {
                // The finally block clears the guard even if a SpanChanged handler throws, so
                // later calls are not silently ignored.
                this.SpanChangedFlag = false;
            }
        }

        #region Property

        public ICutResult Result { get; set; }
        public PrgSpan SelectedSpan
        {
            get;
            private set;
        }
        public List<PrgSpan> SelectedSpans
        {
            get;
            private set;
        }
        #endregion Property
    }
}
