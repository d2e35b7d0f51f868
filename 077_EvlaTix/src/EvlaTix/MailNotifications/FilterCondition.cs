/*
 * Holds three mail-notification filters (McId, mail address, remarks), each an on/off flag paired
 * with a list of selected values. The constructor registers every property with an IniFlow bound
 * to this instance. The ConfigBase read and write overrides hand their work to that flow. Valid
 * rejects any enabled filter that has no selections.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace EvlaTix.MailNotifications
{
    public class FilterCondition : ConfigBase
    {
        public IniFlow<FilterCondition> Flow { get; }

        public bool McIdFilterEnabled { get; set; }
        public List<string> SelectedMcIdList { get; set; } = new List<string>();

        public bool MailAddressFilterEnabled { get; set; }
        public List<string> SelectedMailAddressList { get; set; } = new List<string>();

        public bool RemarksFilterEnabled { get; set; }
        public List<string> SelectedRemarksList { get; set; } = new List<string>();

        public FilterCondition()
        {
            // The flow must exist before the Add calls below, which register each property with
            // its default: false for flags and a new empty list for lists.
            Flow = new IniFlow<FilterCondition>(this);

            Flow.Add(x => x.McIdFilterEnabled, false);
            Flow.Add(x => x.SelectedMcIdList, new List<string>());

            Flow.Add(x => x.MailAddressFilterEnabled, false);
            Flow.Add(x => x.SelectedMailAddressList, new List<string>());

            Flow.Add(x => x.RemarksFilterEnabled, false);
            Flow.Add(x => x.SelectedRemarksList, new List<string>());
        }

        // 必須条件を満たすか
        public bool Valid
        {
            get
            {
                // An enabled McId filter with an empty list returns false here. A disabled filter
                // is skipped, so its list may stay empty.
                if (McIdFilterEnabled && SelectedMcIdList.IsNullOrEmpty()) { return false; }
                if (MailAddressFilterEnabled && SelectedMailAddressList.IsNullOrEmpty()) { return false; }
                if (RemarksFilterEnabled && SelectedRemarksList.IsNullOrEmpty()) { return false; }

                return true;
            }
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            // The all flag and the flow's success result pass through unchanged.
            return Flow.Write(ini, all);
        }
    }
}
