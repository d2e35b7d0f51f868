using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    /// <summary>
    /// Tags that set 3D part data apart by stage.
    /// </summary>
    public enum Parts3DDataTagType
    {
        [KeyValue("Name", 1)]
        Material = 0,

        [KeyValue("Name", 2)]
        Product = 1,

        [KeyValue("Name", 3)]
        ProcessedFigure = 2,

        /// <summary>A parts list: the tag of a zip holding an OBJ</summary>
        [KeyValue("Name", 4)]
        PartsList = 3,
    }
}
