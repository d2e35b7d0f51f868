using System;
using System.Collections.Generic;
using System.Drawing;

namespace EvlaTix.KMLib.WorkerDataLinkages
{
    /// <summary>State of a worker linked to a machine (worker-linkage data)</summary>
    public enum WorkerStateType
    {
        None = 0,
        NoData,
        Work,
        Stop,
        // The names the callers give the same states: the graphs colour only NoData, Work and Stop
        // (a worker in an area, working, joined to the machine, or an operator running it), so each
        // state they draw is one of these
        Area = Work,
        Operate = Work,
        Running = Work,
        Process = Work,
        Joined = Work,
        CutTask = Work,
        NoActive = Stop,
    }

    /// <summary>Kind of work done in a worker's area</summary>
    public enum AreaWorkType
    {
        NoWork = 0,
        WorkingWork,
        Waiting,
        // the names of the areas' kinds of work (in work, out of work, other), as the graphs colour them
        Inside = WorkingWork,
        Outside = NoWork,
        Other = Waiting,
        // the Japanese names of the members above
        作業内 = Inside,
        作業外 = Outside,
        その他 = Other,
    }

    /// <summary>An area a worker's position is linked to: its id, name and kind of work</summary>
    public class LinkAreaInfo
    {
        public WorkerLinkageAreaIdType AreaId { get; set; } = "";
        public string Name { get; set; } = "";
        public AreaWorkType WorkType { get; set; }
        /// <summary>The human-detection camera (its machine id) that watches the area</summary>
        public string HumanDetectMcId { get; set; } = "";
    }

    /// <summary>An area's id: the key of a machine's worker-linkage spans by area</summary>
    public struct WorkerLinkageAreaIdType : IEquatable<WorkerLinkageAreaIdType>, IComparable<WorkerLinkageAreaIdType>
    {
        readonly string id;
        public WorkerLinkageAreaIdType(string id) { this.id = id; }
        public string Id => id ?? "";
        public static implicit operator WorkerLinkageAreaIdType(string id) => new WorkerLinkageAreaIdType(id);
        public static implicit operator string(WorkerLinkageAreaIdType areaId) => areaId.Id;
        public bool Equals(WorkerLinkageAreaIdType other) => Id == other.Id;
        public override bool Equals(object obj) => obj is WorkerLinkageAreaIdType x && Equals(x);
        public override int GetHashCode() => Id.GetHashCode();
        public int CompareTo(WorkerLinkageAreaIdType other) => string.CompareOrdinal(Id, other.Id);
        public static bool operator ==(WorkerLinkageAreaIdType x, WorkerLinkageAreaIdType y) => x.Equals(y);
        public static bool operator !=(WorkerLinkageAreaIdType x, WorkerLinkageAreaIdType y) => !x.Equals(y);
        public override string ToString() => Id;
    }

    public static class AreaWorkTypeMixIn
    {
        /// <summary>The area's kind of work as the worker-linkage graphs and sheets name it</summary>
        public static string GetGraphName(this AreaWorkType type) => App.ResStr.Get(nameof(AreaWorkType), type.GetGraphOrderNo() + 1);

        /// <summary>Order of the kinds in the graphs' legends and the sheets' columns: in-area work first, no work last</summary>
        public static int GetGraphOrderNo(this AreaWorkType type)
        {
            switch (type)
            {
                case AreaWorkType.Inside: return 0;
                case AreaWorkType.Outside: return 1;
                case AreaWorkType.Other: return 2;
                default: return 3;
            }
        }

        /// <summary>The kinds of work the legends list, in their order</summary>
        public static List<AreaWorkType> GetAllForDisplay() => new List<AreaWorkType> { AreaWorkType.Inside, AreaWorkType.Outside, AreaWorkType.Other };
    }

    public static class WorkerStateTypeMixin
    {
        /// <summary>The states the worker graphs' legend lists (Area stands for each kind of area work)</summary>
        public static List<WorkerStateType> GetAllForGraph() => new List<WorkerStateType> { WorkerStateType.Area, WorkerStateType.Stop, WorkerStateType.NoData };

        public static string DisplayName(this WorkerStateType type) => App.ResStr.Get(nameof(WorkerStateType), (int)type);

        /// <summary>The state's colour in the graphs, in-area work for Work</summary>
        public static Color GraphColor(this WorkerStateType type)
        {
            switch (type)
            {
                case WorkerStateType.NoData: return Color.DarkGray;
                case WorkerStateType.Stop: return Color.DimGray;
                default: return Color.DodgerBlue;
            }
        }
    }
}
