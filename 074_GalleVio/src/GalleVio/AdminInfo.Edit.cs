using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Runtime.Serialization;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace GalleVio
{
    /// <summary>
    /// What the viewer's editor of the administration record works with: the lists as comma-separated
    /// texts, the correction of the input (Validate), the check before it is saved (Check) and the
    /// change of the administrator password.
    /// </summary>
    public partial class AdminInfo
    {
        /// <summary>The administrator's mail addresses, separated by commas</summary>
        [IgnoreDataMember]
        public string MailAddressesStr
        {
            get => string.Join(",", MailAddresses ?? new List<string>());
            set => MailAddresses = SplitList(value);
        }

        /// <summary>The IP addresses the login is allowed from, separated by commas</summary>
        [IgnoreDataMember]
        public string IpAddressesStr
        {
            get => string.Join(",", IpAddresses ?? new List<string>());
            set => IpAddresses = SplitList(value);
        }

        /// <summary>The machine ids whose events the MES link sends (kept in EventHubTargetMcIdStr, joined by commas)</summary>
        [IgnoreDataMember]
        public List<string> EventHubTargetMcIdList
        {
            get => SplitList(EventHubTargetMcIdStr);
            set => EventHubTargetMcIdStr = string.Join(",", value ?? new List<string>());
        }

        /// <summary>Corrects the input: every list entry trimmed, blank and repeated ones dropped, no text missing</summary>
        public void Validate()
        {
            MailAddresses = SplitList(MailAddressesStr);
            IpAddresses = SplitList(IpAddressesStr);
            AuthorizedDomainList = AuthorizedDomainList.Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            AtcEventHubName = (AtcEventHubName ?? "").Trim();
            AtcEventHubConnectionString = (AtcEventHubConnectionString ?? "").Trim();
            CuttingToolCatalogId = (CuttingToolCatalogId ?? "").Trim();
            CuttingToolCatalogPassword = CuttingToolCatalogPassword ?? "";
        }

        /// <summary>Refuses a record that cannot be saved: a mail or IP address that is none, or the IP restriction without addresses</summary>
        public void Check()
        {
            Validate();
            foreach (var address in MailAddresses)
                if (!IsMailAddress(address)) PipeApp.ThrowException(string.Format(ResStr(1), address));
            foreach (var address in IpAddresses)
                if (!IPAddress.TryParse(address, out _)) PipeApp.ThrowException(string.Format(ResStr(2), address));
            if (IpAddressCheckEnabled && IpAddresses.Count == 0) PipeApp.ThrowException(ResStr(3));
        }

        /// <summary>Asks the new administrator password twice; when both agree it becomes the record's (encrypted) password</summary>
        public void ChangePassword(IWin32Window owner)
        {
            var password = "";
            if (new InputBox { Message = ResStr(4), IsPassword = true, EmptyEnabled = false }.Show(ref password).IsNotOk()) return;
            var again = "";
            if (new InputBox { Message = ResStr(5), IsPassword = true, EmptyEnabled = false }.Show(ref again).IsNotOk()) return;
            if (password != again)
            {
                MsgBox.Show(ResStr(6), "", MsgBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            Password = password.Encrypto();
        }

        static List<string> SplitList(string str) =>
            (str ?? "").Split(',').Select(x => x.Trim()).Where(x => x.Length > 0).Distinct().ToList();

        static bool IsMailAddress(string address) => MailAddressHelper.IsMailAddressFormat(address);

        static string ResStr(int no) => PipeApp.ResStr.Get(nameof(AdminInfo), no);
    }
}
