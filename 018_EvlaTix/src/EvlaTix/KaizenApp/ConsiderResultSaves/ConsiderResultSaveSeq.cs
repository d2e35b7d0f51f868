/*
 * Builds the data behind a dialog that reviews and saves improvement consideration results for one
 * machine. Construction runs Init, which reads the stored results, builds new results from the
 * potential aggregates and merges the two. The merged results are kept by Id as a baseline, and
 * EditedResults holds clones for the dialog to change. An edit is found by comparing a clone with
 * its baseline, and only edited results that are savable get written back.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using EvlaTix.KMVL;
using Program = EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.KaizenApp.ConsiderResultSaves
{
    class ConsiderResultSaveSeq
    {
        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("ConsiderResultSaveSeq", no);
        }

        /// <summary>
        /// Init runs inside the constructor, so the stored results are loaded before the dialog
        /// opens. The dialog takes 80% of the owner's size, and the method returns true only if the
        /// dialog ends with OK.
        /// </summary>
        public static bool ShowAndSave(Form owner, MachineInfo mc, List<PotentialAggregate> potentialAggregates)
        {
            var seq = new ConsiderResultSaveSeq(mc, potentialAggregates);
            return new ConsiderResultSaveForm(seq)
            {
                Width = (int)(owner.Width * 0.8),
                Height = (int)(owner.Height * 0.8)
            }.ShowDialogAndDispose(owner).IsOk();
        }

        private MachineInfo Mc { get; } 
        private List<PotentialAggregate> PotentialAggregates { get; } 

        private List<KaizenConsiderResult> AggregatedResults { get; set; } = new List<KaizenConsiderResult>();
        private List<KaizenConsiderResult> DbResults { get; set; } = new List<KaizenConsiderResult>();
        /// <summary>
        /// This is the unedited baseline, keyed by Id, used to detect edits. EditedResults holds
        /// clones, so changes to them leave it intact.
        /// </summary>
        private Dictionary<string, KaizenConsiderResult> SrcResults { get; set; } = new Dictionary<string, KaizenConsiderResult>();
        public List<KaizenConsiderResult> EditedResults { get; set; } = new List<KaizenConsiderResult>(); 
        public List<KaizenConsiderResult> SavableEditedResults => EditedResults.Where(x => x.IsSavable && CheckResultIsEdited(x)).ToList();

        private ConsiderResultSaveSeq(MachineInfo mc, List<PotentialAggregate> potentialAggregates)
        {
            Mc = mc;
            PotentialAggregates = potentialAggregates;
            Init();
        }

        private void Init()
        {
            Skin.Progress(ResStr(1), () =>
            {
                DbResults = Program.Viewer.Service.SearchDwhKaizenConsiderResults(
                    new KaizenConsiderResultSearchCondition()
                    {
                        SelectedMcIdList = new List<string>() { Mc.McId }, FormName = "||改善検討結果保存||"
                    });
            });

            Skin.Progress(ResStr(2), () =>
            {
                AggregatedResults = AggregateResults(Mc, PotentialAggregates);
                SrcResults = MergeToSrcResults(AggregatedResults, DbResults)
                    .ToDictionary(x => x.Id, x => x);
            });

            // Cloning here is what lets CheckResultIsEdited compare each edited result against its
            // untouched source.
            EditedResults = SrcResults.Values.ToList(x => x.Clone());
        }

        private static List<KaizenConsiderResult> AggregateResults(MachineInfo mc, List<PotentialAggregate> potentialAggregates)
        {
            var potsByType = PotentialItemTypeMixIn.GetAll().ToDictionary(x => x, _ => new List<PotentialAggregate>());
            // Aggregates whose type is not among the pre-seeded keys are dropped by the
            // null-conditional Add.
            potentialAggregates.ForEach(x => potsByType.ValueOrDefault(x.PotentialItemType)?.Add(x));
            return potsByType.ToList(x => CreateConsiderResults(mc, x.Value)).Flat().ToList();
        }

        private static List<KaizenConsiderResult> MergeToSrcResults(List<KaizenConsiderResult> locals, List<KaizenConsiderResult> dbs)
        {
            // Sorts the stored list in place by ascending ConsideredDate, so LastOrDefault below
            // finds the newest matching record.
            dbs.Sort((x, y) => x.ConsideredDate.CompareTo(y.ConsideredDate));
            return locals.ToList(x =>
            {
                var db = dbs.LastOrDefault(d => d.EqualsKey(x));
                // A stored record is used only if it was already considered; otherwise the newly
                // aggregated one is used. Both are cloned with a new Id.
                if (db != null && db.ConsiderResultType.IsConsidered())
                    return db.CloneByNewId();
                return x.CloneByNewId();
            });
        }

        public bool CheckResultIsEdited(KaizenConsiderResult result)
        {
            var src = SrcResults.ValueOrDefault(result.Id);
            return result.HasDiff(src);
        }

        public bool CheckHasEditedResult() => EditedResults.Any(CheckResultIsEdited);

        public List<KaizenConsiderResult> GetSaveableResult() => EditedResults.Where(x => CheckResultIsEdited(x) && x.IsSavable).ToList();

        public (bool isValid, bool isFixed) CheckAndValidateResultsHasNoEditedValue()
        {
            var results = GetSaveableResult();
            // If no savable edited result has an invalid performance value, nothing changes and
            // (false, false) is returned.
            if (results.Any(x => x.HasInvalidImpPerformance).Not()) return (false, false);
            // Only Applied results ask for confirmation; invalid values on other types are reset
            // below without a prompt.
            var hasInvalid = results.Where(x => x.ConsiderResultType.IsApplied()).Any(x => x.HasInvalidImpPerformance);

            // On cancel, (true, false) is returned and no value is changed.
            if (hasInvalid && MsgBox.Show(ResStr(3), ResStr(4), MsgBoxButtons.OKCancel).IsOk().Not())
                return (true, false);

            results.ForEach(x =>
            {
                // Applied takes ImpPotential rounded to one decimal through "0.0" formatting, so
                // 12.345 becomes 12.3. NotConsider and Validated become 0, and any other type
                // throws.
                if (x.HasInvalidImpPerformance) x.ImpPerformance = x.ConsiderResultType switch
                {
                    ConsiderResultType.NotConsider => 0,
                    ConsiderResultType.Applied => x.ImpPotential.ToString("0.0").ToDbl(),
                    ConsiderResultType.Validated => 0,
                    _ => throw new ArgumentOutOfRangeException()
                };
            });

            // (true, true) comes back only when an Applied result was invalid and the user
            // confirmed. If only non-Applied results were reset, it still returns (false, false).
            return hasInvalid.Not()
                ? (false, false)
                : (true, true);
        }

        public void ChangeEditedResultType(ConsiderResultType dstType)
        {
            // NotConsider resets every result. Any other type fills in only the results still at
            // NotConsider and leaves the ones already set.
            if (dstType == ConsiderResultType.NotConsider)
            {
                EditedResults.ForEach(x => x.ConsiderResultType = ConsiderResultType.NotConsider);
            }
            else
            {
                EditedResults.Where(x => x.ConsiderResultType == ConsiderResultType.NotConsider).ToList()
                    .ForEach(x => x.ConsiderResultType = dstType);
            }
        }

        public void SaveEditedResults()
        {
            Program.Viewer.Service.AddKaizenConsiderResults(SavableEditedResults);
        }

        internal static List<KaizenConsiderResult> CreateConsiderResults(MachineInfo mc, List<PotentialAggregate> pots)
        {
            // Builds one result per distinct potential info key, using only the aggregates from
            // that key's latest month. For example, aggregates dated March 5, March 20 and
            // February 10 fall under March 1, and only the two March ones are totalled.
            return pots.Select(x => x.ToKaizenPotentialInfoKey()).Distinct().ToList(x =>
            {
                var aggs = pots.Where(pt => pt.ToKaizenPotentialInfoKey().Equals(x))
                    .ToList(p => p);

                var eqPotsByMonth = new Dictionary<DateTime, List<PotentialAggregate>>();
                aggs.ForEach(p =>
                    eqPotsByMonth.GetOrAdd(p.AggregatedMonth.ToFirstDayOfMonth(), _ => new List<PotentialAggregate>())
                        .Add(p));
                // Each key comes from pots, so aggs is never empty and the default month is never
                // used.
                var eqPotMonth = eqPotsByMonth.Keys.MaxOrDefault(default(DateTime));
                var eqPots = eqPotsByMonth.ValueOrDefault(eqPotMonth, new List<PotentialAggregate>());

                var result = new KaizenConsiderResult().CopyFromMcInfo(mc);
                result.CopyFromKaizenInfo(x);
                result.ImpPotential = eqPots.GetTotalImpPotential();
                return result;
            });
        }
    }
}
