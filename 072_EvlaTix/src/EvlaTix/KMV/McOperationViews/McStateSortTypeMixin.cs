/*
 * Maps McStateSortType values to localized names: the enum info is loaded from Program.ResStr
 * under the enum's name, giving the full list and each value's Name entry.
 */
using System.Collections.Generic;

namespace EvlaTix.KMV.McOperationViews
{
    public static class McStateSortTypeMixin
    {
        public static List<McStateSortType> GetAll() => _info.GetAll();

        public static string ToName(this McStateSortType type) => _info[type].GetValue<string>("Name");

        private static Ralvero.Common.Data.EnumInfo<McStateSortType> _info
            = new Ralvero.Common.Data.EnumInfo<McStateSortType>(Program.ResStr, nameof(McStateSortType));
    }
}
