/*
 * Checks the user's per-group program-span selections and turns them into program details on the
 * edit item. SelectedSpans and DetailChildConfigs must be filled before CheckCondition runs.
 * CheckCondition adds any qualifying spans from the two seconds before each group's selection and
 * stores the result in VerifiedSpans. It then collects errors and warnings per group and shows
 * them in a dialog. Unless the user cancels, it rebuilds EditItem.ProgramDetails from both span
 * sets.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Work;
using EvlaTix.HighSpeedSamplingPlugin;

using GalleVio.SqlServerModel;


using EvlaTix.HighSpeedSamplingPlugin.Edit;

namespace EvlaTix.HighSpeedSamplingPlugin
{
    class PathSelectSeq
    {
        readonly Edit.EditSeq _editSeq;
        public List<ProgramDetailChildConfig> DetailChildConfigs { get; set; }
        public Dictionary<int, List<PrgSpan>> SelectedSpans { get; set; } = new Dictionary<int, List<PrgSpan>>();
        public Dictionary<int, List<PrgSpan>> VerifiedSpans { get; set; } = new Dictionary<int, List<PrgSpan>>();
        public PathSelectSeq(EditSeq editSeq)
        {
            _editSeq = editSeq;
        }

        /// <summary>
        /// Takes the earliest span of src and scans the target path's spans for ones that end no
        /// earlier than two seconds before it. The scan stops at the first span that begins at or
        /// after it. Only the unbroken run of valid candidates at the end survives, because any
        /// failing candidate clears the results. For example, with candidates A, B and C where B
        /// fails, the result is just C. An empty src gives an empty list.
        /// </summary>
        internal static List<PrgSpan> TwoSecBefoSpans(List<PrgSpan> src, bool containsMultiPrg, EditSeq editSeq)
        {
            var results = new List<PrgSpan>();

            if (src.Count <= 0) return results;
            var firstSpan = src.OrderBy(x => x.BeginDate).First();

            bool SpanIsMainPrg(PrgSpan span) => span.PrgName == editSeq.CurrentCutResult.MainPrgName;

            var beginDate = firstSpan.BeginDate;
            var twoSecBefore = firstSpan.BeginDate.AddSeconds(-2);
            var candidates = new List<PrgSpan>();
            foreach (var span in editSeq.CurrentCutResult.TargetPathResult.PrgSpans)
            {
                if (span.EndDate < twoSecBefore) continue;
                if (span.BeginDate >= beginDate) break;
                candidates.Add(span);
            }
            foreach (var span in candidates)
            {
                var isValid = IsValidOperation(List.New(span), editSeq);
                // When the selection holds a single program, the main-program requirement is
                // waived and only the operation check matters.
                var spanIsMainPrg = SpanIsMainPrg(span) || containsMultiPrg.Not();
                if (isValid && spanIsMainPrg)
                {
                    results.Add(span);
                }
                else
                {
                    results.Clear();
                }
            }
            return results;
        }

        public bool CheckCondition()
        {
            // Cleared first so that groups from an earlier call don't linger.
            VerifiedSpans.Clear();
            foreach (var (groupNo, spans) in SelectedSpans)
            {
                var containsMultiPrg = ContainsMultiplePrg(spans);
                // A copy, so the InsertRange below leaves the SelectedSpans list unchanged.
                var plusTimeSpans = new List<PrgSpan>(spans);
                var twoSecBefoSpans = TwoSecBefoSpans(
                    plusTimeSpans,
                    containsMultiPrg,
                    _editSeq);
                // Prepended because these spans precede the selection in time.
                plusTimeSpans.InsertRange(0, twoSecBefoSpans);
                VerifiedSpans[groupNo] = plusTimeSpans;
            }
            var errors = new List<PathSelectPage.HighSamplingPathErrs>();
            foreach (var (groupNo, spans) in VerifiedSpans)
            {
                var errInfo = new PathSelectPage.HighSamplingPathErrs();
                var errList = errInfo.ErrList;

                if (spans.Count <= 0) errList.Add(ResStr(1));
                if (spans.Any())
                {
                    // Decided from the user's own selection, so the spans added before it cannot
                    // change whether the group counts as multi-program.
                    var containsMultiPrg = ContainsMultiplePrg(SelectedSpans[groupNo]);
                    if (IsValidOperation(spans, _editSeq).Not()) errList.Add(ResStr(2));
                    if (containsMultiPrg)
                    {
                        var (errs, warnings) = CheckSpanForMultiPrg(SelectedSpans[groupNo], spans);
                        errList.AddRange(errs);
                        errInfo.WarningList = warnings;
                    }
                    else if (CheckSpanDuplication(
                        spans,
                        VerifiedSpans.Values.Where(x => x != spans).ToList(),
                        forMultiPrg: false).Not())
                        errList.Add(ResStr(3));
                }
                {
                    // DetailChildConfigs is indexed by group number, and this block runs even when
                    // the group has no spans.
                    var childConfig = DetailChildConfigs[groupNo];
                    if (childConfig.IsEnabled)
                    {
                        if (childConfig.PrgInfos.Any().Not() || childConfig
                            .PrgInfos.All(x => x.MeasEnabled.Not()))
                            errList.Add(ResStr(8));

                        if (childConfig.PrgInfos.Any())
                        {
                            // Set when some measurement-enabled program has no span in this group.
                            var exists = false;
                            foreach (var info in childConfig.PrgInfos)
                            {
                                if (info.MeasEnabled.Not()) continue;
                                var prgName = info.PrgName;
                                if (spans.Any(x => x.PrgName == prgName).Not())
                                {
                                    exists = true;
                                    break;
                                }
                            }
                            if (exists) errList.Add(ResStr(9));
                        }
                    }
                }
                errors.Add(errInfo);
            }
            // The dialog appears only when there is an error or a warning. Cancelling returns
            // false and leaves EditItem untouched.
            if (errors.Any(x => x.HasErr || x.HasWarning))
            {
                var frm = new PathSelectPage.ErrInfoFrm() { Errs = errors };
                if (frm.ShowDialogAndDispose().IsCancel()) return false;
            }

            // ProgramDetails is replaced wholesale. Each detail pairs a group's selection with its
            // extended list, and then takes a copy of that group's child config.
            _editSeq.EditItem.ProgramDetails = new List<ProgramDetail>();
            foreach (var (groupNo, selectedSpans) in SelectedSpans)
            {
                var mainPrg = _editSeq.CurrentCutResult.MainPrgName;
                var programDetail = new ProgramDetail(
                    selectedSpans, VerifiedSpans[groupNo], mainPrg);
                _editSeq.EditItem.ProgramDetails.Add(programDetail);
                programDetail.ChildConfig.CopyFrom(DetailChildConfigs[groupNo]);
            }

            return true;
        }

        (List<string>, List<string>) CheckSpanForMultiPrg(List<PrgSpan> selectedSpan, List<PrgSpan> verifiedSpans)
        {
            var errs = new List<string>();
            var warnings = new List<string>();

            // First() is safe here because CheckCondition only calls this for a non-empty verified
            // list, and that requires a non-empty selection.
            if (selectedSpan.First().PrgName != _editSeq.CurrentCutResult.MainPrgName)
            {
                warnings.Add(ResStr(7));
            }

            // Passes the selection rather than the extended list, so the prepended spans are left
            // out of the duplicate check in the multi-program case.
            if (CheckSpanDuplication(
                selectedSpan,
                VerifiedSpans.Values.Where(x => x != verifiedSpans).ToList(),
                forMultiPrg: true).Not())
            {
                errs.Add(ResStr(6));
            }
            return (errs, warnings);
        }

        List<PrgSpan> GetValidSpans(List<PrgSpan> spans)
        {
            return ProgramDetail.GetValidSpans(spans);
        }

        bool ContainsMultiplePrg(List<PrgSpan> spans)
        {
            return ProgramDetail.ContainsMultiplePrg(spans);
        }

        /// <summary>
        /// Expands each span into dates at the trend interval and asks for the operation types on
        /// the target path at those dates. Any pause or stop makes the whole list invalid. An empty
        /// list counts as valid.
        /// </summary>
        static bool IsValidOperation(List<PrgSpan> spans, EditSeq editSeq)
        {
            var curResult = editSeq.CurrentCutResult;

            foreach (var span in spans)
            {
                var dates = span.GetDates(curResult.TrendInterval);

                var opts = editSeq.Operations.GetOperationTypes(dates, curResult.TargetPathNo);

                var badOpts = opts.Where(x => x.IsPause() || x.IsStop()).ToList();

                if (badOpts.Count > 0) return false;
            }
            return true;
        }

        /// <summary>
        /// Returns false when any other group holds a span with the same program name and block
        /// number as one in spans. The first filter on program names ignores case, but the final
        /// match compares names exactly. With no other groups, it returns true.
        /// </summary>
        bool CheckSpanDuplication(List<PrgSpan> spans, List<List<PrgSpan>> otherSpans, bool forMultiPrg = false)
        {
            if (otherSpans.Count <= 0) return true;

            var curPrgNames = spans.Select(x => x.PrgName).Distinct().ToList();
            foreach (var tspans in otherSpans)
            {
                var twSpans = tspans.Where(x => curPrgNames.ContainsIgnoreCase(x.PrgName)).ToList();
                if (twSpans.Count > 0)
                {
                    if (twSpans.Any(x =>
                        spans.Any(y => y.PrgName == x.PrgName && y.BlockNo == x.BlockNo)))
                        return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Looks up the numbered message in the "PathSelectSeq" resource section.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("PathSelectSeq", no);
    }
}
