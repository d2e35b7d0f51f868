namespace GalleVio.Enums
{
    /// <summary>
    /// None is 3, not 0, so the default value means Normal.
    /// Yellow and Red are the colours of Caution and Warning; Orange is the colour of level 2 alone.
    /// </summary>
    public enum WelderAbnormalWarningType
    {
        Normal = 0,
        Caution = 1,
        Warning = 2,
        None = 3,
        Orange = 4,
        Yellow = Caution,
        Red = Warning,
    }
}
