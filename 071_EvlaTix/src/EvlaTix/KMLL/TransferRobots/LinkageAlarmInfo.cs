/*
 * Holds Japanese and English alarm message lists and compares two alarm sets by their Japanese
 * entries in any order.
 */
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMLL.TransferRobots
{
    public class LinkageAlarmInfo
    {
        public List<string> AlarmListJp { get; set; } = new List<string>();

        public List<string> AlarmListEn { get; set; } = new List<string>();

        public bool HasAlarm => AlarmListJp.Count > 0 || AlarmListEn.Count > 0;

        public bool EqualsAlarm(LinkageAlarmInfo info)
        {
            if (AlarmListJp.Count != info.AlarmListJp.Count)
            {
                return false;
            }

            // Sorted copies make the check ignore order but count duplicates, so ["b","a"] matches
            // ["a","b"] while ["a","a"] does not; AlarmListEn is never compared.
            var thisAlarm = AlarmListJp.OrderBy(a => a).ToList();
            var infoAlarm = info.AlarmListJp.OrderBy(a => a).ToList();

            return thisAlarm.SequenceEqual(infoAlarm);
        }
    }
}
