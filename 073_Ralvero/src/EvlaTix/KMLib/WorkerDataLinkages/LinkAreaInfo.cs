namespace EvlaTix.KMLib.WorkerDataLinkages
{
    /// <summary>State of a worker linked to a machine (worker-linkage data)</summary>
    public enum WorkerStateType
    {
        None = 0,
        NoData,
        NoActive,
        Running,
        Operate,
        Work,
        Process,
        Stop,
        Joined,
        CutTask,
        Area,
    }

    /// <summary>Kind of work done in a worker's area</summary>
    public enum AreaWorkType
    {
        NoWork = 0,
        Inside,
        Outside,
        Other,
        Waiting,
        WorkingWork,
        // the Japanese names of the members above
        作業内 = Inside,
        作業外 = Outside,
        その他 = Other,
    }

    /// <summary>An area a worker's position is linked to: its id, name and kind of work</summary>
    public class LinkAreaInfo
    {
        public string AreaId { get; set; } = "";
        public string Name { get; set; } = "";
        public AreaWorkType WorkType { get; set; }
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
                case AreaWorkType.WorkingWork: return 3;
                case AreaWorkType.Waiting: return 4;
                default: return 5;
            }
        }
    }
}
