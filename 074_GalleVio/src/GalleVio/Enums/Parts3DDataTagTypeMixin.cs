using System.Collections.Generic;
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    /// <summary>The 3D part data tags: their names, and the tags a file may take</summary>
    public static class Parts3DDataTagTypeMixin
    {
        public static List<Parts3DDataTagType> GetAll() => Info.GetAll();

        /// <summary>The tags an OBJ (a zip holding one) may take</summary>
        public static List<Parts3DDataTagType> GetAllForObjFile() => new List<Parts3DDataTagType> { Parts3DDataTagType.PartsList };

        public static string Name(this Parts3DDataTagType type) => Info[type].GetName();

        static EnumInfo<Parts3DDataTagType> Info { get; } = new EnumInfo<Parts3DDataTagType>(PipeApp.ResStr, nameof(Parts3DDataTagType));
    }
}
