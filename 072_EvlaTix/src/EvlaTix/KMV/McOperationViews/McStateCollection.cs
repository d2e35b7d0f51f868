/*
 * Holds the ordered list of machine view models and keeps one McState per McId alive across
 * refreshes, so a machine listed again keeps its object and loaded image while only MachineInfo is
 * swapped. RefreshCollection rebuilds the list from machine info and starts a background image
 * load. UpdateState pulls current states and elapsed times from Program.Service for the listed ids
 * and records in BefoIsErr whether that failed. UpdateImages fetches images only for entries still
 * lacking one and falls back to a per-type default image cached under a lock. GetMcStates returns
 * copies of the list, optionally without NoCommunication machines and sorted through
 * McStateSortFunc.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Media.Imaging;

namespace EvlaTix.KMV.McOperationViews
{
    public class McStateCollection
    {
        private List<McState> Items { get; set; } = new List<McState>();

        /// <summary>
        /// Never pruned: a machine dropped from a later list keeps its entry and returns with its
        /// earlier state and image.
        /// </summary>
        private readonly Dictionary<string, McState> Cache = new Dictionary<string, McState>();

        private readonly Dictionary<MachineMajorType, BitmapImage> DefaultImageCache = new Dictionary<MachineMajorType, BitmapImage>();

        public McStateCollection(IList<MachineInfo> machineInfos = null)
        {
            RefreshCollection(machineInfos: machineInfos);
        }

        public void RefreshCollection(IEnumerable<MachineInfo> machineInfos = null)
        {
            // VMオブジェクトのキャッシュ。毎回、してしまうと、画像が毎回リロードされてしまう。
            if (machineInfos == null) return;

            var items = new List<McState>();
            foreach (var mi in machineInfos)
            {
                var mcId = mi.McId;
                // A new id gets a fresh McState, and a known id keeps its object with only
                // MachineInfo replaced, so Image stays set. A duplicate id in the input puts the
                // same object into the list twice.
                if (Cache.ContainsKey(mcId).Not() == true)
                {
                    Cache[mcId] = new McState(mi);
                }
                else
                {
                    Cache[mcId].MachineInfo = mi;
                }
                items.Add(Cache[mcId]);
            }
            // The list is replaced as a whole rather than edited, so code still holding the
            // previous list keeps seeing its old contents.
            this.Items = items;

            // IMPORTANT : 初回、UI描画のため
            Task.Run(() => this.UpdateImages());
        }

        private BitmapImage GetDefaultImage(MachineMajorType type)
        {
            // Locked because UpdateImages runs on thread-pool tasks that can overlap; each type's
            // image is converted at most once.
            lock (this.DefaultImageCache)
            {
                if (this.DefaultImageCache.ContainsKey(type).Not() == true)
                {
                    var image = type.SmallImage().TryConvertFrom();
                    this.DefaultImageCache[type] = image;
                }

                return this.DefaultImageCache[type];
            }
        }

        public void UpdateState()
        {
            // machineInfoに入っている柵の情報から、稼働状況を更新する。
            try
            {
                // Reset before the calls so that a later success clears an earlier failure. Any
                // exception, from the service calls or from Update, sets it back to true, and
                // states applied before the exception stay applied.
                this.BefoIsErr = false;
                var mcStates = Program.Service.GetMcStateDetailList(mcIdList: McIds);
                var elapsedTimeDic = Program.Service.GetCurrentElapsedTimes(mcIds: McIds);
                foreach (var mcState in mcStates)
                {
                    var mcId = mcState.McId;
                    // A machine without an elapsed-time entry gets -1. States for ids not in Items
                    // are skipped by the null-conditional call.
                    var elapsedTime = elapsedTimeDic.ContainsKey(mcId) ? elapsedTimeDic[mcId] : -1;
                    this[mcId]?.Update(mcState, elapsedTime);
                }
            }
            catch
            {
                this.BefoIsErr = true;
            }
        }

        public bool BefoIsErr { get; private set; }

        public void UpdateImages()
        {
            // Only entries without an image are requested, so a call after a later
            // RefreshCollection fetches just the newly added machines.
            var mcids = this.Items.Where(x => x.Image == null).ToList();

            try
            {
                var images = new McImage().GetImages(mcIds: mcids.Select(x => x.McId).ToList(), useReadCache: false);
                foreach (var mc in mcids)
                {
                    var image = images[mc.McId].TryConvertFrom();
                    // A null conversion result falls back to the default image for the machine's
                    // major type.
                    mc.Image = image ?? GetDefaultImage(mc.MachineInfo.MajorType);
                }
            }
            catch
            {
                // When retrieval fails, machines still without an image get the default image.
                foreach (var mc in mcids.Where(x => x.Image == null))
                {
                    mc.Image = GetDefaultImage(mc.MachineInfo.MajorType);
                }
            }
        }

        public List<McState> GetMcStates(bool pcOnOnly = false)
        {
            // pcOnOnly leaves out machines whose OperationType is NoCommunication.
            if (pcOnOnly == true)
            {
                return this.Items
                    .Where(x => x.OperationType != OperationType.NoCommunication)
                    .ToList();
            }
            // Returns a copy so callers can sort or change it without altering Items.
            return new List<McState>(this.Items);
        }

        public List<McState> GetMcStates(
            bool pcOnOnly,
            McStateSortType sortType,
            bool isAscending)
        {
            var items = this.GetMcStates(pcOnOnly);
            var sortFunc = McStateSortFunc.GetSortUsingSubType(sortType, isAscending);
            items.Sort((x, y) => sortFunc(x, y));
            // Descending results are produced by reversing the list after it has been sorted with
            // that comparer.
            if (isAscending.Not()) items.Reverse();
            return items;
        }

        public int Count(bool pcOnOnly = false)
        {
            return this.GetMcStates(pcOnOnly: pcOnOnly).Count;
        }
        /// <summary>
        /// Builds a fresh list on each access; UpdateState reads it twice.
        /// </summary>
        public List<string> McIds => new List<string>(this.Items.Select(x => x.MachineInfo.McId));

        /// <summary>
        /// Linear search where the first match wins; returns null for an unknown id.
        /// </summary>
        public McState this[string mcId] => this.Items.FirstOrDefault(x => x.MachineInfo.McId == mcId);
    }
}
