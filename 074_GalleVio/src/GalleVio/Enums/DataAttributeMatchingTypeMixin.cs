using System.Collections.Generic;
using System.Linq;

namespace GalleVio.Enums
{
    public static class DataAttributeMatchingTypeMixin
    {
        public static List<DataAttributeMatchingType> GetAll() => EnumValues.All<DataAttributeMatchingType>();

        public static string Name(this DataAttributeMatchingType type) => PipeApp.ResStr.Get(nameof(DataAttributeMatchingType), (int)type + 1);
    }
}
