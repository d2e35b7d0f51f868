/*
 * Kinds of machine document, Catalog (0) to Other (4), each with a Name entry one above its value.
 */
using Ralvero.Common.Data;

namespace GalleVio.McDocuments
{
    public enum McDocumentType
    {
        [KeyValue("Name", 1)]
        Catalog = 0,

        [KeyValue("Name", 2)]
        Manual = 1,

        [KeyValue("Name", 3)]
        Specification = 2,

        [KeyValue("Name", 4)]
        ElectricalDrawing = 3,

        [KeyValue("Name", 5)]
        Other = 4,
    }
}
