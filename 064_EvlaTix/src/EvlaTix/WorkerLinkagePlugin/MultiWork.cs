/*
 * Splits the time worked by several machines and their workers into slices and labels each slice.
 * The constructor stores the per-machine WorkUnits and the worker spans, and finds the common
 * interval in which every unit is running. It then builds Result. CreateResult cuts the timeline
 * at every begin and end of a worker or an operation. For each machine it classifies every slice
 * by the machine's operation, the worker present, and whether the slice lies in the common
 * interval.
 */
using Ralvero.Common.Data;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Operation = EvlaTix.KMLib.Operation;

namespace EvlaTix.WorkerLinkagePlugin {
    /// <summary>
    /// 可動・稼動・作業時間の内訳がどうであるかの可動区間の内部のビューからなる。
    /// </summary>
    public class MultiWork {
        /// <summary>
        /// 機械ごとの稼動・作業時間のリストをマシンIDで引くための辞書
        /// </summary>
        public Dictionary<string, WorkUnit> WorkUnitDic { get; }

        /// <summary>
        /// その可動区間にかかわった作業者のIDと作業者が作業していた時間
        /// </summary>
        public List<ManInfo> ManInfoList { get; }

        /// <summary>
        /// 可動区間の始まり
        /// </summary>
        public DateTime MultiBeginDate { get; }

        /// <summary>
        /// 可動区間の終わり
        /// </summary>
        public DateTime MultiEndDate { get; }

        /// <summary>
        /// 可動区間の長さ
        /// </summary>
        public TimeSpan MultiDuration => MultiEndDate - MultiBeginDate;

        /// <summary>
        /// Holds the slice list and that unit's full duration for each key of WorkUnitDic, filled
        /// once in the constructor.
        /// </summary>
        public Dictionary<string, ManMachineResult> Result { get; }

        /// <summary>
        /// An empty workUnitDic makes Max and Min throw InvalidOperationException, because they run
        /// over non-nullable DateTime values.
        /// </summary>
        public MultiWork(Dictionary<string, WorkUnit> workUnitDic, List<ManInfo> manInfoList) {
            WorkUnitDic = workUnitDic;
            ManInfoList = manInfoList;
            // すべての機械ごとの作業開始時間の中で最も遅い時間
            MultiBeginDate = WorkUnitDic.Values.Max(x => x.BeginDate);
            // すべての機械ごとの作業終了時間の中で最も早い時間
            MultiEndDate = WorkUnitDic.Values.Min(x => x.EndDate);
            // Must run after both interval bounds are set, because CreateResult reads them. If the
            // units never overlap, MultiEndDate precedes MultiBeginDate and no slice is flagged as
            // inside.
            Result = CreateResult();
        }

        /// <summary>
        /// keyは作業者名
        /// 全体の作業時間と可動区間の全体の長さは違うので、作業者名から時間を与えると、それが属している機械種の全体の長さに応じた時間が返ってくる。
        /// ワーカー
        ///  フォークリフト: 部位が右手で5分
        ///  エンジン: 部位が左手で3分
        ///   部位が左手で2分
        ///  ↓
        ///  ワーカー　からフォークリフト　右手で5分
        ///  Workerがたまたま3つ以上に分けた時間を持っていた場合
        ///  ワーカー　からエンジン　左手で5分
        /// になる。
        /// </summary>
        private Dictionary<string, ManMachineResult> CreateResult() {
            Dictionary<string, ManMachineResult> result = new Dictionary<string, ManMachineResult>();
            // DateTimeのリスト(重複なし): すべてのマシーンのすべての作業可動時間 + すべてworkunitのすべての作業可動時間 + すべてのマシーンのすべての作業時間(区間のはじめ)　すべてのマシーンのすべての作業時間(区間のをわり)
            //  時間の切れ目を取るために、DateTimeを取る。
            //  あるマシーンの可動時間（動いている時間）がはじめから終わりまで、
            //  ここまで作業をやりました。といったときに
            //  切れ目がわからないと作業時間がわからない。
            //  なので、マシーンは可動時間（マシンの長さ）で区切る。
            //  区間×　マシーンは動く　→　マシーンが動きました。時間にしたらこれから1時間
            //  　ワーカーは作業をする　→　作業者が作業を10分　→　作業者がマシーンを操作するのに、可動時間（動いた時間）のすべてを操作するのかというとそうではない。
            //  区間つき　
            //  ○　→　変な時間
            //        ↓
            //        作業者　↓のように区間をあらかじめ分けておく。
            //  区間◎
            //  マシーンは動く　→　マシーンが動きました。
            //  作業区間【作業者が作業を10分】○→作業者が作業をはじめ、10分後に作業をやめる→この作業を操作している時間
            //  【切れ目】
            //  かつ
            //  切れ目【】切れ目
            //   この区間だけの作業をしている
            //   なので、作業者が作業をやめて、10分後に作業していることになる。
            List<DateTime> timeLists = ManInfoList.Select(x => x.BeginDate)
                                                  .Concat(ManInfoList.Select(x => x.EndDate))
                                                  .ToList();
            // Unit bounds need no separate entry, because a WorkUnit's BeginDate and EndDate are
            // its first and last operation's dates, which are collected here.
            IEnumerable<DateTime> keyTimeLists = WorkUnitDic.SelectMany(x => x.Value).Select(x => x.BeginDate);
            IEnumerable<DateTime> valueTimeLists = WorkUnitDic.SelectMany(x => x.Value).Select(x => x.EndDate);
            // Example: operations 10:00–10:30 and 10:40–11:00 with a worker at 10:20–10:50 give
            // the cuts 10:00, 10:20, 10:30, 10:40, 10:50 and 11:00.
            List<DateTime> times = timeLists.Concat(keyTimeLists).Concat(valueTimeLists).Distinct().OrderBy().ToList();

            foreach (var (workId, unit) in WorkUnitDic) {
                // マシーンIDでマシーンとWorkUnitの紐づけ
                List<ManMachineElement> manMachines = new List<ManMachineElement>();

                // Each adjacent pair forms the half-open slice [tBegin, tEnd). With fewer than two
                // cuts the body never runs and the machine gets an empty list.
                for (int i = 0; i < times.Count - 1; i++) {
                    DateTime tBegin = times[i];
                    DateTime tEnd = times[i + 1];
                    // Only the slice start is tested against the unit's overall span, so slices in
                    // gaps between operations are kept with a null operation. In the example,
                    // 10:30–10:40 is kept.
                    if(unit.IsInside(tBegin).Not()) {
                        continue;
                    }
                    Operation.Operation operation = unit.IsInsideFirstOrDefault(tBegin);
                    // When several workers cover the slice, only the first is used; when none
                    // does, op is null.
                    ManInfo op = ManInfoList.FirstOrDefault(x => x.IsInside(tBegin));
                    bool inIntervalFlag = MultiBeginDate <= tBegin && tBegin < MultiEndDate;
                    var type = ManMachineTypeMixin.SelectType(workId, operation, op, inIntervalFlag);
                    // Looks up the machine the worker is linked to, which can differ from workId.
                    // A placeholder key stands in when op has no McId.
                    WorkUnit u = WorkUnitDic.ValueOrDefault(op?.McId ?? "InvalidKey");
                    Operation.Operation operation1 = u?.FirstOrDefault(x => (x.BeginDate <= tBegin) && (tBegin < x.EndDate));
                    var thisType = operation1?.Type;
                    var t = new ManMachineElementKey(type, op?.McId, op?.McName, op?.LinkAreaInfo, thisType);
                    // Each element's length is the slice itself, so the example yields five
                    // elements totalling the unit's 60 minutes.
                    manMachines.Add(new ManMachineElement(t, tEnd - tBegin));
                }
                // The stored total is the unit's own span, not MultiDuration.
                result[workId] = new ManMachineResult(manMachines, unit.Duration);
            }

            return result;
        }
    }
}
