namespace GalleVio
{
    /// <summary>
    /// How the logger configuration page is opened.
    /// </summary>
    public enum LoggerSettingMode
    {
        View = 0,
        Add = 1,
        Edit = 2,
    }
}
