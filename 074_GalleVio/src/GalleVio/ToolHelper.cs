namespace GalleVio
{
    /// <summary>
    /// Tool numbers as the data contracts carry them.
    /// </summary>
    public static class ToolHelper
    {
        /// <summary>No tool (tool numbers start at 0)</summary>
        public const int InvalidNo = -1;
    }
}
