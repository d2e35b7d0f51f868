/*
 * Keeps a bindable list of vendor-code settings and checks them against the machines the user may
 * access. Validate clears any country, company or factory not among the selectable choices, runs
 * each row's own validation, collects duplicate vendor codes, then gives each row up to ten
 * randomly chosen machine IDs. It returns the first failure found: row errors, then duplicates,
 * then rows with no machine IDs. Selectable choices and machine IDs both come from AccessibleMcs,
 * narrowed level by level down to the row's category type.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Threading.Tasks;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.VenderCodePlugin
{
    internal class VenderCodeMng : BindingList<VenderCodeInfoSetting>
    {
        /// <summary>
        /// Sort state; because the name starts empty, the first Sort call keeps the ascending
        /// default.
        /// </summary>
        private string _sortPropertyName = string.Empty;
        private bool _sortIsAscending = true;

        /// <summary>
        /// タイピカル機番リストに保持可能な機種数
        /// </summary>
        private static int _maxStoreTypicalMcIdsCount = 10;

        /// <summary>
        /// Builds a new list on every access.
        /// </summary>
        public List<VenderCodeInfo> Values => this.Select(x => x.Value).ToList();

        /// <summary>
        /// Source for both selectable choices and machine IDs; if it is empty, every row ends with
        /// no machine IDs and Validate fails.
        /// </summary>
        public List<MachineInfo> AccessibleMcs { get; set; } = new List<MachineInfo>();

        /// <summary>
        /// Holds every member of each duplicate group, so two rows with code "A" both appear.
        /// </summary>
        public List<VenderCodeInfoSetting> OverlappedVenderCodes { get; } = new List<VenderCodeInfoSetting>();

        /// <summary>
        /// Materializes the sequence before adding; Sort relies on this to refill the list after
        /// clearing it.
        /// </summary>
        public void AddRange(IEnumerable<VenderCodeInfoSetting> collection) => this.AddMany(collection.ToArray());

        public (bool executable, string errorMessage) Validate()
        {
            // 各アイテムの地区、社、工場を検証
            Parallel.ForEach(this, item =>
            {
                // 地区検証
                if (!this.GetSelectableItems(item, McLocationCategoryType.Country).Contains(item.Country))
                {
                    item.Country = string.Empty;
                }

                // 社検証
                if (!this.GetSelectableItems(item, McLocationCategoryType.Company).Contains(item.Company))
                {
                    // Runs after the country check, so a cleared country makes the company lookup
                    // find nothing and clears the company too; rows whose level is above Company
                    // also get an empty list here.
                    item.Company = string.Empty;
                }

                // 工場検証
                if (!this.GetSelectableItems(item, McLocationCategoryType.Factory).Contains(item.Factory))
                {
                    item.Factory = string.Empty;
                }

                // 行単位の各項目の検証処理を実行
                item.Validate();
            });

            // 各ベンダコードの重複チェック
            this.ValidateOverlappedVenderCodes();

            // 各設定アイテムのタイピカル機番を設定
            this.SetTypicalMcIds();

            // エラーが検出された場合は、エラーメッセージを返す。
            if (this.Any(x => x.HasErrors))
            {
                // Row errors are reported ahead of duplicate and missing-machine errors.
                return (false, ResStr(1));
            }

            if (this.OverlappedVenderCodes.Any())
            {
                return (false, ResStr(2));
            }

            // タイピカル機番が求まらないベンダコードを抽出
            var noData = this
                .Where(x => !x.Value.TypicalMcIds.Any())
                .Select(x => x.Value.VenderCode)
                .ToList();

            // タイピカル機番が取得できないベンダコードが存在した場合も、エラーメッセージを返す。
            if (noData.Any())
            {
                // For codes "A" and "B", the joined text "A, B" is inserted into the resource
                // format.
                return (
                    false,
                    string.Format(ResStr(3), noData.JoinStr(", ")));
            }

            return (true, string.Empty);
        }

        public void ValidateOverlappedVenderCodes()
        {
            // Clearing first keeps repeated calls from piling up entries.
            this.OverlappedVenderCodes.Clear();
            this.OverlappedVenderCodes.AddRange(
                this
                    .GroupBy(x => x.VenderCode)
                    .Where(x => x.Count() >= 2)
                    .SelectMany(x => x));
        }

        public void SetTypicalMcIds()
        {
            Parallel.ForEach(
                this,
                item =>
                {
                    // Each parallel iteration writes only to its own item's Value; the shuffle
                    // means the chosen IDs can differ between calls.
                    item.Value.TypicalMcIds = this
                        .GetMcIds(item)
                        .Select(x => x.McId)
                        .Shuffle()
                        .Take(_maxStoreTypicalMcIdsCount)
                        .ToList();
                });
        }

        public List<string> GetSelectableItems(VenderCodeInfoSetting item, McLocationCategoryType type)
        {
            // Relies on the enum's numeric order: levels deeper than the row's own level have no
            // choices.
            if (type > item.McLocationCategoryType)
            {
                return new List<string>();
            }

            // The tree is rebuilt on every call, nested by country, company, factory, building and
            // line.
            var farm = this.AccessibleMcs.ToTree(x => x.Country, x => x.Company, x => x.Factory, x => x.Building, x => x.LineName);

            if (type == McLocationCategoryType.Country)
            {
                return Extract(farm);
            }

            // A missing key gives a default pair with a null Value, which the null checks below
            // turn into an empty list.
            var l1Items = farm?.FirstOrDefault(x => x.Key == item.Country).Value;
            if (type == McLocationCategoryType.Company)
            {
                return Extract(l1Items);
            }
            
            var l2Items = l1Items?.FirstOrDefault(x => x.Key == item.Company).Value;
            if (type == McLocationCategoryType.Factory)
            {
                return Extract(l2Items);
            }

            var l3Items = l2Items?.FirstOrDefault(x => x.Key == item.Factory).Value;
            if (type == McLocationCategoryType.Building)
            {
                return Extract(l3Items);
            }

            var l4Items = l3Items?.FirstOrDefault(x => x.Key == item.Building).Value;
            if (type == McLocationCategoryType.Line)
            {
                return Extract(l4Items);
            }

            // Reached by any category value not handled above.
            return new List<string>();
        }

        /// <summary>
        /// Returns the keys sorted, or an empty list when the level is null.
        /// </summary>
        internal static List<string> Extract<T>(Dictionary<string, T> dictionary) => dictionary?.Keys.OrderBy().ToList() ?? new List<string>();

        public void Sort(string propertyName)
        {
            // Repeating the same property flips direction; switching to another property keeps the
            // current direction.
            if (this._sortPropertyName == propertyName)
            {
                this._sortIsAscending = !this._sortIsAscending;
            }

            var items = this.ToList();
            var sortFunc = VenderCodeSortFunc.GetSort(propertyName, this._sortIsAscending);
            // List<T>.Sort is unstable, so rows with equal keys may change relative order between
            // calls.
            items.Sort((x, y) => sortFunc.Invoke(x.Value, y.Value));
            if (!this._sortIsAscending)
            {
                items.Reverse();
            }

            // Refilling the BindingList in place raises its change notifications for bound views.
            this.Clear();
            this.AddRange(items);
            this._sortPropertyName = propertyName;
        }

        // プライベートメソッド ==========

        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(VenderCodeMng), no);

        /// <summary>
        /// Filters are cumulative: a Factory-level row matches country, company and factory, while
        /// building and line are ignored.
        /// </summary>
        private List<MachineInfo> GetMcIds(VenderCodeInfoSetting item)
        {
            var locType = item.McLocationCategoryType;
            var team = this
                .AccessibleMcs
                .Where(x => x.Country == item.Country)
                .ToList();
            if (locType == McLocationCategoryType.Country)
            {
                return team;
            }

            // 社設定時は、社で絞り込む
            var division = team
                .Where(x => x.Company == item.Company)
                .ToList();
            if (locType == McLocationCategoryType.Company)
            {
                return division;
            }

            // 工場設定時は、工場で絞り込む
            var plant = division
                .Where(x => x.Factory == item.Factory)
                .ToList();
            if (locType == McLocationCategoryType.Factory)
            {
                return plant;
            }

            // 建屋設定時は、建屋で絞り込む
            var building = plant
                .Where(x => x.Building == item.Building)
                .ToList();
            if (locType == McLocationCategoryType.Building)
            {
                return building;
            }

            // ライン設定時は、ラインで絞り込む
            var line = building
                .Where(x => x.LineName == item.Line)
                .ToList();
            if (locType == McLocationCategoryType.Line)
            {
                return line;
            }

            // An unhandled category yields no machines, so Validate reports that row's vendor
            // code.
            return new List<MachineInfo>();
        }
    }
}
