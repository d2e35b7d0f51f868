using Forms = System.Windows.Forms;
using System;
using System.Collections.Generic;
using System.Drawing;

using Ralvero.Common.Data;
using EvlaTix.KMVL.KaizenApps;

#if THREETIER
using Ralvero.SDM.IXBERIA_153931300_KM.KomMics.ServerModelClient.TypedMessage;
using Ralvero.SDM.IXBERIA_153931300_KM.KomMics.ClientServerTypes;
using Ralvero.SDM.IXBERIA_153931300_KM.KomMics.KOM_MICS_ViewerLib.GraphObjectExchange;
using Ralvero.SDM.IXBERIA_153931300_KM.KomMics.KOM_MICS_ViewerLib.Viewer.ModelGroupInfo;
#endif

namespace EvlaTix.KaizenApp.Controls
{
    public static class StopSortTypeMixIn
    {
        public static List<StopSortType> GetAll()
        {
            return EnumMixIn.GetAll<StopSortType>();
        }

        public static Color GraphColor(this StopSortType type)
        {
            switch (type)
            {
                case StopSortType.SumMonth:
                    return GraphDataTypeMixin.StopWorkTimeColor;
                case StopSortType.Changeover:
                    return Color.RoyalBlue.Blend(Color.Black, 0.25);
                case StopSortType.WorkChange:
                    return Color.SteelBlue;
                default:
                    throw new ArgumentOutOfRangeException("type", type, null);
            }
        }

        public static string Name(this StopSortType type)
        {
            switch (type)
            {
                case StopSortType.SumMonth:
                    return ResStr(6);
                case StopSortType.Changeover:
                    return ResStr(7);
                case StopSortType.WorkChange:
                    return ResStr(8);
                default:
                    throw new ArgumentOutOfRangeException("type", type, null);
            }
        }

        static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("StopWorkTimeCtrl", no);
        }


    }
}
