namespace GalleVio.CutResults
{
    /// <summary>
    /// Selects which string is used for cut result trends.
    /// </summary>
    public enum CutResultTrendStrType
    {
        [Ralvero.Common.Data.KeyValue("Name", 1)]
        LabelComment = 0,

        [Ralvero.Common.Data.KeyValue("Name", 2)]
        CurrentJobName = 1,
    }
}
