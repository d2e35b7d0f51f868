/*
 * Extension methods that copy and compare the descriptive fields of IToolsUnitedMaterial values.
 */
namespace GalleVio.SqlServerModel
{
    public static class IToolsUnitedMaterialMixin
    {
        /// <summary>
        /// The receiver is the target: the fields of value are written into src.
        /// </summary>
        public static void CopyFrom(this IToolsUnitedMaterial src, IToolsUnitedMaterial value)
        {
            src.Name = value.Name;
            src.Standard = value.Standard;
            src.Category = value.Category;
            src.Group = value.Group;
        }

        /// <summary>
        /// Compares Standard, Category and Group only, so two materials with different names can
        /// still be equal.
        /// </summary>
        public static bool InfoEquals(this IToolsUnitedMaterial src, IToolsUnitedMaterial value)
        {
            if (src.Standard != value.Standard) { return false; }
            if (src.Category != value.Category) { return false; }
            if (src.Group != value.Group) { return false; }
            return true;
        }

        /// <summary>
        /// Compares only Name and Standard; Category and Group are ignored.
        /// </summary>
        public static bool MaterialNameEquals(this IToolsUnitedMaterial src, IToolsUnitedMaterial value)
        {
            if (src.Name != value.Name) { return false; }
            if (src.Standard != value.Standard) { return false; }
            return true;
        }
    }
}
