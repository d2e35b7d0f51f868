namespace GalleVio.LoadViews
{
    public static class LoadGraphTypeMixIn
    {
        /// <summary>The graph kind's name (file names, lists), followed by suffix</summary>
        public static string Name(this LoadGraphType type, string suffix = "") => type switch
        {
            LoadGraphType.OperationAggeregate => "OperationAggregate",
            LoadGraphType.TimeChart => "TimeChart",
            _ => type.ToString(),
        } + suffix;
    }
}
