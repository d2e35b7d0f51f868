namespace EvlaTix.KMLib.Work
{
    public partial class PathResult
    {
        /// <summary>The path's high-speed samples (empty where none were taken)</summary>
        public HighSamplings.HighSamplingResult HighSamplingResult { get; set; } = new HighSamplings.HighSamplingResult();

        /// <summary>The time the path's cut took</summary>
        public System.TimeSpan Span() => EndDate - BeginDate;
    }
}
