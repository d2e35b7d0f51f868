namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    /// <summary>
    /// The items of a machine's row that the display settings show or hide; McName to
    /// NextProcessingTime (1 to 5) are the row table's columns 0 to 4.
    /// </summary>
    public enum McStateItemType
    {
        McImage = 0,
        McName = 1,
        TimeToStop = 2,
        WorkDetail = 3,
        EstimatedWorkingTime = 4,
        NextProcessingTime = 5,
        ProcessInfo = 6,
    }
}
