/*
 * Fetches all machine info keys under a cancelable progress display and also stores the IDs of
 * machines with full access in FullAccessMcIds. On failure it shows an error box and calls
 * Program.ThrowCancel. FullAccessMcIds then keeps its previous value, which starts as an empty
 * read-only list.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using GalleVio;
using Ralvero.Common;

namespace EvlaTix.KMV.McInfoViews
{
    class McInfoSeq
    {
        public ReadOnlyCollection<string> FullAccessMcIds { get; set; } = new List<string>().AsReadOnly();

        public List<MachineInfoKey> GetMcInfos()
        {
            try
            {
                return Program.Service.CancelableProgress(ResStrForm(16), () =>
                {
                    var t = Program.Service.GetAllMcInfosAndFullAccessMcIds(true, true);
                    var mcInfoKeys = t.Item1;
                    var fullAccessMcIds = t.Item2;

                    // フルアクセス権限のある設備の FullAccessMcIds を設定
                    FullAccessMcIds = fullAccessMcIds.AsReadOnly();

                    return mcInfoKeys;
                });
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
                Program.ThrowCancel();
            }
            return new List<MachineInfoKey>();
        }

        static string ResStrForm(int no) => Program.ResStr.Get("MachineInfoViewForm", no);
    }
}
