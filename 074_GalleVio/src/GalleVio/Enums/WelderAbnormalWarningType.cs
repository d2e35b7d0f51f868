namespace GalleVio.Enums
{
    /// <summary>
    /// None is 3, not 0, so the default value means Normal.
    /// </summary>
    public enum WelderAbnormalWarningType
    {
        Normal = 0,
        Caution = 1,
        Warning = 2,
        None = 3,
    }
}
