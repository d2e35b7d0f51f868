namespace GalleVio.AzureDb
{
    public partial class AggregateProcessStop
    {
        /// <summary>The stop lies between two processes: a main program ran before it and after it</summary>
        public bool NextAndPrevIsProcess() => !string.IsNullOrEmpty(PrevMainPrgNo) && !string.IsNullOrEmpty(NextMainPrgNo);
    }
}
