namespace GalleVio.Enums
{
    /// <summary>
    /// None is -1, so the default value 0 means OtherCompany rather than None.
    /// </summary>
    public enum MachineryAttributeType
    {
        None = -1,
        OtherCompany = 0,
        General = 1,
        /// <summary>A cutting machine (the logger's default)</summary>
        Cutting = 2,
    }
}
