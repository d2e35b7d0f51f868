using Ralvero.Common.Data;

namespace EvlaTix.KMV.DataSources
{
    internal static class ColumnsCloneMixIn
    {
        /// <summary>A row of TColumns holding the record's values (its properties of the same names)</summary>
        public static TColumns Clone<TColumns>(this object source) where TColumns : new() => NameBasedConverter.Clone<TColumns>(source);
    }
}
