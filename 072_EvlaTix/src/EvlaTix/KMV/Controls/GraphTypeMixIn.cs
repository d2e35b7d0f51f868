/*
 * Lists GraphType values and gives each a Name extension, both read from one shared EnumInfo built
 * from Program.ResStr.
 */
using System.Collections.Generic;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls
{
    public static class GraphTypeMixIn
    {
        public static IList<GraphType> GetAll()
        {
            return Info.GetAll();
        }

        public static string Name(this GraphType type)
        {
            return Info[type].GetValue<string>("Name");
        }

        /// <summary>
        /// Initialized once, then shared by GetAll and Name.
        /// </summary>
        static Ralvero.Common.Data.EnumInfo<GraphType> Info { get; } = 
            new Ralvero.Common.Data.EnumInfo<GraphType>(Program.ResStr, "CuttingCondGraphCtrl");
    }
}
