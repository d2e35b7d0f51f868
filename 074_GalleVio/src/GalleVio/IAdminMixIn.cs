using System;
using System.Collections;
using System.Linq;
using System.Reflection;

namespace GalleVio
{
    /// <summary>Copy and comparison of the members of an administration record (every member of IAdmin)</summary>
    public static class IAdminMixIn
    {
        private static PropertyInfo[] Members { get; } = typeof(IAdmin).GetProperties();

        /// <summary>Takes every member of src; the lists are copied, not shared</summary>
        public static void CopyAdminFrom(this IAdmin admin, IAdmin src)
        {
            foreach (var member in Members)
            {
                var value = member.GetValue(src);
                if (value is IList list) value = Activator.CreateInstance(member.PropertyType, list);
                member.SetValue(admin, value);
            }
        }

        /// <summary>Every member is equal (the lists item by item)</summary>
        public static bool EqualsAdmin(this IAdmin admin, IAdmin other) =>
            Members.All(member =>
            {
                var a = member.GetValue(admin);
                var b = member.GetValue(other);
                return a is IList x && b is IList y ? x.Cast<object>().SequenceEqual(y.Cast<object>()) : Equals(a, b);
            });
    }
}
