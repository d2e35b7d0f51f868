/*
 * Holds the aggregated production figures for one parts number and process, and works out
 * per-machine loads and work sizes from them. Aggregate groups ProcessEnd records under a
 * GroupingPartsNumDataKey made of the plain parts number and the process name. It takes sums and
 * medians for each group, sorts the result by key and gives out graph colors in that order.
 * PrepareDataBeforeAggregate, BeforeAggregate and Err build placeholder entries in the Aggregating
 * or Err state. HasDiff compares two keyed sets to detect edits, and the key type orders by parts
 * number, then by process name.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using Ralvero.Common.Data;
using GalleVio.AzureDb;

namespace EvlaTix.MachineToolsGroupingPlugin
{
    /// <summary>品番ごとのデータを保管するクラス</summary>
    public class GroupingPartsNumData
    {
        public bool VisibleGraph { get; set; }
        
        /// <summary>
        /// Recomputed on each access from the current PartsNum and ProcessName. After either one
        /// changes, this key no longer matches the key an existing dictionary holds the entry
        /// under.
        /// </summary>
        public GroupingPartsNumDataKey Key => new GroupingPartsNumDataKey( PartsNum.ToPlainPartsNum(), ProcessName );
        
        public string PartsNum { get; set; } = "";
        public string PartsName { get; set; } = "";
        /// <summary>
        /// -1 and Color.Empty mean no color has been assigned yet. SetGraphColor sets both
        /// together.
        /// </summary>
        public int GraphColorIndex { get; set; } = -1;
        public Color GraphColor { get; set; } = Color.Empty;
        public string ProcessName { get; set; } = "";
        public int ProductionNum { get; set; }
        
        public double OneProductionProcessTime { get; set; }
        (double Item1, double Item2, double Item3) EstimatedWorkSize { get; set; }
        public GroupingPartsNumDataState State { get; set; }
        /// <summary>
        /// Entries that are Aggregating or in Err are read-only. Only Aggregated entries can be
        /// edited.
        /// </summary>
        public bool IsReadOnly => State != GroupingPartsNumDataState.Aggregated;
        
        /// <summary>
        /// Maps each machine ID to whether this part is planned on that machine. GetProductionLoads
        /// splits ProductionNum over the entries set to true.
        /// </summary>
        public Dictionary<string, bool> WillProductByMcs { get; set; } = new Dictionary<string, bool>();
        public bool IsErr => State == GroupingPartsNumDataState.Err;
        public string ErrDetail { get; set; } = "";
        
        public DateTime DbLastUpdateDate { get; set; }
        
        /// <summary>
        /// A new range is built on each access, with bounds 1 and 1,000,000,000.
        /// </summary>
        public Range<int> ProductionNumRange => new Range<int>( 1, 1000000000, 1 );

        #region コンストラクタなど
        
        public GroupingPartsNumData() { }

        /// <summary>
        /// Every machine given here starts unchecked.
        /// </summary>
        public GroupingPartsNumData( List<string> mcIds) => WillProductByMcs = mcIds.ToDictionary( x => x, _ => false);

        #endregion


        /// <summary>
        /// None and Machining take the first and second sizes, and Lathe takes the first and third.
        /// Any other type throws. Negative values are clamped to zero, so (-1, 25) becomes (0, 25).
        /// </summary>
        public (double EstimatedWorkSizeTotal, double EstimatedWorkSizeUnit) GetEstimatedWorkSize( MachineToolType mcType)
        {
            var (total, unit) = mcType switch
            {
                MachineToolType.None => ( EstimatedWorkSize.Item1, EstimatedWorkSize.Item2),
                MachineToolType.Machining => ( EstimatedWorkSize.Item1, EstimatedWorkSize.Item2),
                MachineToolType.Lathe => ( EstimatedWorkSize.Item1, EstimatedWorkSize.Item3),
                    
                _ => throw new ArgumentOutOfRangeException( nameof( mcType), mcType, null)
            };

            return ( Math.Max( 0, total), Math.Max( 0, unit));
        }

        /// <summary>工作機械ID->想定加工時間リストを作る</summary>
        /// <param name="mcIds">工作機械ID一覧</param>
        public Dictionary<string, double> GetProductionLoads( List<string> mcIds)
        {
            // The divisor counts the true entries in WillProductByMcs, while the loop walks mcIds
            // in their own order. Machines that are not checked keep a load of 0.
            int checkMcCount = WillProductByMcs.Count( y => y.Value);
            var ret = mcIds.ToDictionary( x => x, _ => 0.0);
            mcIds
                .Where( mcId => WillProductByMcs.ValueOrDefault( mcId))
                .AndIndex()
                .ToList()
                .ForEach( x =>
                {
                    var (mcId, idx) = x;
                    var baseProdNum = ProductionNum / checkMcCount;
                    var remainProdNum = ProductionNum % checkMcCount;
                    // Leftover pieces go one each to the first checked machines in mcIds order.
                    // For example, 10 pieces over 3 machines gives a base of 3 and a remainder of
                    // 1, so index 0 makes 4 and indexes 1 and 2 make 3 each. Each load is the
                    // piece count times OneProductionProcessTime.
                    var isRemainDistribute = idx + 1 <= remainProdNum;
                    var processNum = isRemainDistribute ? baseProdNum + 1 : baseProdNum;
                    ret[ mcId] = processNum * OneProductionProcessTime;
                } );

            return ret;
        }

        public void SetGraphColor( int index)
        {
            GraphColorIndex = index;
            GraphColor = MachineToolsGroupingSeq.GetPartsNumColor( index);
        }
        
        public GroupingPartsNumData Copy()
        {
            // MemberwiseClone shares reference members, so the machine flag dictionary is replaced
            // with a new one built from the original's entries.
            var ret = MemberwiseClone() as GroupingPartsNumData;
            ret!.WillProductByMcs = WillProductByMcs.ToDictionary();
            return ret;
        }

        /// <summary>
        /// Copies the aggregated and edited values but leaves PartsNum, PartsName, ProcessName and
        /// the graph color unchanged. WillProductByMcs is assigned by reference, so both objects
        /// then share one dictionary.
        /// </summary>
        public void CopyFrom( GroupingPartsNumData data)
        {
            VisibleGraph = data.VisibleGraph;
            ProductionNum = data.ProductionNum;
            OneProductionProcessTime = data.OneProductionProcessTime;
            EstimatedWorkSize = data.EstimatedWorkSize;
            State = data.State;
            WillProductByMcs = data.WillProductByMcs;
            ErrDetail = data.ErrDetail;
            DbLastUpdateDate = data.DbLastUpdateDate;
        }

        public static GroupingPartsNumData Empty( List<string> mcIds) => new GroupingPartsNumData( mcIds);
        /// <summary>
        /// Placeholder entry with every machine unchecked, marked Err and carrying the message to
        /// show.
        /// </summary>
        public static GroupingPartsNumData Err( List<string> mcIds, string errDetail)
        {
            var ret = Empty( mcIds);
            ret.State = GroupingPartsNumDataState.Err;
            ret.ErrDetail = errDetail;
            return ret;
        }
        
        public static GroupingPartsNumData BeforeAggregate( List<string> mcIds)
        {
            var ret = Empty( mcIds);
            ret.State = GroupingPartsNumDataState.Aggregating;
            return ret;
        }

        /// <summary>
        /// Builds one Aggregated entry per group, with every assignable machine listed. It then
        /// sorts the entries by key and assigns color indexes 0, 1, 2 and so on in that sorted
        /// order.
        /// </summary>
        public static Dictionary<GroupingPartsNumDataKey, GroupingPartsNumData> Aggregate( List<ProcessEnd> processEnds, List<string> assignableMcIds, bool onlyAssignableMcs)
        {
            // 集計対象データと品番ごとのまとまり取得
            var processEndsByDataKey = new Dictionary<GroupingPartsNumDataKey, List<ProcessEnd>>();
            processEnds.ForEach( x =>
            {
                if ( onlyAssignableMcs && !assignableMcIds.Contains( x.McId)) return; // 割り当て対象外のマシンのものを弾く
                
                // This rewrites WorkPartsNo on the caller's ProcessEnd objects when validation
                // returns a normalized number. Numbers that fail validation are kept as given.
                var (newPartsNum, isValid) = x.WorkPartsNo.ValidatePartsNum();
                x.WorkPartsNo = isValid ? newPartsNum : x.WorkPartsNo;

                //空の場合無視
                if ( string.IsNullOrWhiteSpace( x.WorkPartsNo)) return;

                var key = new GroupingPartsNumDataKey( x.WorkPartsNo.ToPlainPartsNum(), x.ProcessName);
                processEndsByDataKey.GetOrAdd( key, new List<ProcessEnd>())
                    .Add( x);
            } );

            var ret = processEndsByDataKey
                .AndIndex()
                .ToDictionary( x => x.Item.Key, x =>
                {
                    var (_, pes) = x.Item;
                    // The first record of a group supplies the parts number, parts name and
                    // process that are shown.
                    var pe = pes.First();

                    // 想定作業物サイズ
                    double getEstWorkSize( List<ProcessEnd> pes, Func<ProcessEnd,double> getEstSizeFunc)
                        => pes.Select( pe => getEstSizeFunc( pe)).Where( es => es >= 0).ToList().Median();

                    // ProductionNum is the sum of CommentCount over the group.
                    // OneProductionProcessTime is the median, across records, of (cut + fast-feed
                    // + other time) divided by that record's CommentCount.
                    var data = new GroupingPartsNumData( assignableMcIds)
                    {
                        State = GroupingPartsNumDataState.Aggregated,
                        VisibleGraph = true,
                        PartsNum = pe.WorkPartsNo,
                        PartsName = pe.WorkPartsName,
                        ProcessName = pe.ProcessName,
                        ProductionNum = pes.Sum( pe => pe.CommentCount),
                        OneProductionProcessTime = pes
                            .ToList( pe => ( pe.CutTime + pe.FastFeedTime + pe.OtherTime) / pe.CommentCount)
                            .Median(),
                        EstimatedWorkSize = ( getEstWorkSize( pes, pe => pe.EstWorkSizeX)
                            , getEstWorkSize( pes, pe => pe.EstWorkSizeY)
                            , getEstWorkSize( pes, pe => pe.EstWorkSizeZ))
                    };

                    // Without onlyAssignableMcs every machine flag stays false, as set by the
                    // constructor. With it, a machine is checked when at least one record in the
                    // group came from it.
                    if ( onlyAssignableMcs)
                    {
                        assignableMcIds.ForEach( mcId => data.WillProductByMcs[ mcId] = pes.Select( pe => pe.McId).Contains( mcId));
                    }

                    return data;
                } )
                .OrderBy( x => x.Key)
                .ToDictionary( x => x.Key, x => x.Value);

            // Colors follow the key order, so the same set of keys always gets the same colors.
            ret.Values
                .AndIndex()
                .ToList()
                .ForEach( x => x.Item.SetGraphColor( x.Index));
            
            return ret;
        }

        static bool HasDiffData( GroupingPartsNumData src, GroupingPartsNumData edited)
        {
            // The dump strings of the whole objects are compared, and then those of the machine
            // flag dictionaries separately.
            return Ralvero.Common.Data.ObjectMixIn.GetDump( src) != Ralvero.Common.Data.ObjectMixIn.GetDump( edited)
                   || Ralvero.Common.Data.ObjectMixIn.GetDump( src.WillProductByMcs) != Ralvero.Common.Data.ObjectMixIn.GetDump( edited.WillProductByMcs);
        }

        /// <summary>
        /// Reports a change when the counts differ, when the sorted key lists differ, or when any
        /// entry's dump differs.
        /// </summary>
        public static bool HasDiff( Dictionary<GroupingPartsNumDataKey,GroupingPartsNumData> srcs, Dictionary<GroupingPartsNumDataKey,GroupingPartsNumData> editeds)
        {
            //数の増減あり
            if ( srcs.Count != editeds.Count)
                return true;

            //keyのどれかが違う
            if ( !srcs.Keys.OrderBy().SequenceEqual( editeds.Keys.OrderBy()))
                return true;

            // This is reached only when both key sets match, so indexing editeds cannot miss.
            return srcs.Keys.Any( x => HasDiffData( srcs[ x], editeds[ x]));
        }


        /// <summary>前処理用データを呼び出される前に用意する初期データを作る</summary>
        public static Dictionary<GroupingPartsNumDataKey, GroupingPartsNumData> PrepareDataBeforeAggregate( List<SearchPartsNums> partsNums, int startIdx, List<string> assignableMcIds)
        {
            // Placeholder entries in the Aggregating state with every machine unchecked.
            // ProcessName stays empty, so each key holds only the plain parts number.
            var showDatas = partsNums
                .AndIndex()
                .Select( x => new GroupingPartsNumData( assignableMcIds)
                {
                    PartsNum = x.Item.PartsNum,
                    PartsName = x.Item.PartsName,
                    State = GroupingPartsNumDataState.Aggregating
                } );

            // ToDictionary throws on duplicate keys, so two parts numbers with the same plain form
            // cannot both be listed.
            return showDatas.ToDictionary( x => x.Key, x => x);
        }
    }

    public static class GroupingPartsNumDataStateMixIn
    {
        /// <summary>
        /// Maps each state to resource string 0, 1 or 2. Any other value throws.
        /// </summary>
        public static string GetName( this GroupingPartsNumDataState state)
            => state switch
            {
                GroupingPartsNumDataState.Aggregated => ResStr(0),
                GroupingPartsNumDataState.Aggregating => ResStr(1),
                GroupingPartsNumDataState.Err => ResStr(2),
                _ => throw new ArgumentOutOfRangeException(nameof(state), state, null)
            };
        
        public static bool IsAggregated( this GroupingPartsNumDataState state) => state == GroupingPartsNumDataState.Aggregated;
        
        private static string ResStr( int no) => ViewerPlugin.ResStr.Get( "GroupingPartsNumData", no);
    }

    /// <summary>データ判別する鍵となるデータ欄のクラス</summary>
    public class GroupingPartsNumDataKey : IEquatable<GroupingPartsNumDataKey>, IComparable<GroupingPartsNumDataKey>
    {
        public string PlainPartsNum { get; }
        public string ProcessName { get; }

        public GroupingPartsNumDataKey( string plainPartsNum, string processName)
        {
            PlainPartsNum = plainPartsNum;
            ProcessName = processName;
        }

        public GroupingPartsNumDataKey Copy() => new GroupingPartsNumDataKey( PlainPartsNum, ProcessName);

        /// <summary>
        /// The static Equals covers the cases where both sides are null or are the same instance.
        /// Otherwise left.Equals(right) compares the fields, and it returns false when right is
        /// null.
        /// </summary>
        public static bool operator ==( GroupingPartsNumDataKey left, GroupingPartsNumDataKey right)
            => Equals( left, right) || ( left is not null && left.Equals( right));

        public static bool operator !=( GroupingPartsNumDataKey left, GroupingPartsNumDataKey right) => !( left == right);

        /// <summary>
        /// String == compares ordinally, so equality is case-sensitive and exact on both fields.
        /// </summary>
        public bool Equals( GroupingPartsNumDataKey other)
        {
            if ( other is null) return false;

            return PlainPartsNum == other.PlainPartsNum
                   && ProcessName == other.ProcessName;
        }

        /// <summary>
        /// The hash is built from the same two fields that Equals uses, so equal keys hash alike.
        /// </summary>
        public override int GetHashCode() => ( PlainPartsNum, ProcessName).GetHashCode();

        /// <summary>
        /// Null sorts before any key. Otherwise keys compare by PlainPartsNum, then by ProcessName,
        /// using string CompareTo, which is culture-sensitive and may order differently from the
        /// ordinal equality above.
        /// </summary>
        public int Compare( GroupingPartsNumDataKey x, GroupingPartsNumDataKey y)
            => x is null
                ? ( y is null ? 0 : -1)
                : ( y is null
                    ? 1
                    : Skin.Invoke( () =>
                    {
                        // 品番で昇順
                        var pnRet = x.PlainPartsNum.CompareTo( y.PlainPartsNum);
                        if ( pnRet != 0) return pnRet;

                        // 工程名で昇順
                        var pnRet2 = x.ProcessName.CompareTo( y.ProcessName);
                        if ( pnRet2 != 0) return pnRet2;

                        return 0;
                    } ));
        
        // IComparable<T> Member

        public int CompareTo( GroupingPartsNumDataKey other) => Compare( this, other);

        // Public Method
        public override bool Equals( object obj) => Equals( obj as GroupingPartsNumDataKey);
    }
}
