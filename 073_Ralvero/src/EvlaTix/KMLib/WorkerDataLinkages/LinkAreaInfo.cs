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
}
