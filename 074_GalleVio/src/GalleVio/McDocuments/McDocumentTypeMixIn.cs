/*
 * Lists McDocumentType values and gives their display names. Both come from one static EnumInfo
 * that reads PipeApp.ResStr under the enum's name.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.McDocuments
{
    public static class McDocumentTypeMixIn
    {
        public static List<McDocumentType> GetAll() => Info.GetAll();
        public static string Name(this McDocumentType type) => Info[type].GetName();
        private static EnumInfo<McDocumentType> Info { get; } = new EnumInfo<McDocumentType>(PipeApp.ResStr, nameof(McDocumentType));
    }
}
