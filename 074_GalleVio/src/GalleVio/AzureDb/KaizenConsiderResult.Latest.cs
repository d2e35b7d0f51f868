namespace GalleVio.AzureDb
{
    public partial class KaizenConsiderResult
    {
        /// <summary>Set by the history's graph for the latest applied result of each potential (not a table column)</summary>
        public bool IsLatestResult { get; set; }
    }
}
