/*
 * Holds two DataTrends sets, BaseTrends and ThinsTrends, each created empty by the constructor and
 * replaceable through its public setter.
 */
using Ralvero.Common;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.Properties;

namespace EvlaTix.KMV.LoadEqualizeFuncs
{
    public class Trends
    {
        public DataTrends BaseTrends { get; set; }

        public DataTrends ThinsTrends { get; set; }

        public Trends()
        {
            BaseTrends = new DataTrends();
            ThinsTrends = new DataTrends();
        }
    }
}
