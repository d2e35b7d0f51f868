namespace EvlaTix.KMLib.Work
{
    public partial class PathResult
    {
        /// <summary>The time the path's cut took</summary>
        public System.TimeSpan Span() => EndDate - BeginDate;
    }
}
