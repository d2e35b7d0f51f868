using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;
using EvlaTix.KMV.Forms;

namespace EvlaTix.KMV
{
    /// <summary>What the neck process search looks for: one part number's processes in a period, on the chosen machines or on all</summary>
    public class NeckProcessSearchConfig
    {
        /// <summary>Whether the search keeps to TargetMc</summary>
        public bool McSearchEnabled { get; set; }
        public List<MachineInfo> TargetMc { get; set; } = new List<MachineInfo>();
        public string TargetPartsNo { get; set; } = "";
        public DateTime BeginDate { get; set; } = DateTime.Today.AddDays(-30);
        public DateTime EndDate { get; set; } = DateTime.Today;
        /// <summary>The process result the caller came from</summary>
        public DateTime SelectedBeginDate { get; set; }

        public void CopyFrom(NeckProcessSearchConfig src)
        {
            McSearchEnabled = src.McSearchEnabled;
            TargetMc = src.TargetMc?.ToList() ?? new List<MachineInfo>();
            TargetPartsNo = src.TargetPartsNo;
            BeginDate = src.BeginDate;
            EndDate = src.EndDate;
            SelectedBeginDate = src.SelectedBeginDate;
        }

        /// <summary>Cuts the dates to whole days; an end before the begin is raised to the begin</summary>
        public void Validated()
        {
            BeginDate = BeginDate.Date;
            EndDate = EndDate.Date;
            if (EndDate < BeginDate)
            {
                EndDate = BeginDate;
            }
        }

        /// <summary>The chosen machines as the database lists them (those it no longer lists dropped); all of them while none is chosen</summary>
        public void ComplementTargetMc(List<MachineInfo> dbMcs)
        {
            var ids = (TargetMc ?? new List<MachineInfo>()).Select(x => x.McId).ToList();
            TargetMc = ids.Count == 0 ? dbMcs.ToList() : dbMcs.Where(x => ids.Contains(x.McId)).ToList();
        }

        /// <summary>Opens the search with these settings (fromMenu: the menu's screen, which keeps its settings when closed and waits for its button)</summary>
        public void Show(bool fromMenu)
        {
            var form = new NeckProcessSearchForm(fromMenu);
            form.NeckProcessSearchConfig.CopyFrom(this);
            Program.AddChildForm(form);
        }
    }
}
