namespace GalleVio.Enums
{
    /// <summary>
    /// Tags that set 3D part data apart by stage.
    /// </summary>
    public enum Parts3DDataTagType
    {
        Material = 0,

        Product = 1,

        ProcessedFigure = 2,
    }
}
