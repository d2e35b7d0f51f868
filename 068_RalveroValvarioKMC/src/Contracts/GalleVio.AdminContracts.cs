// The members of the data contracts of the administrator functions, written from their use in the viewer
// (AdminEditForm, PcAuthenticationsViewCtrl) and GalleVio's IPcAuthenticationInfo.
using System;

namespace GalleVio
{
    /// <summary>An approved PC with its user (the members of IPcAuthenticationInfo)</summary>
    public partial class PcAuthenticationInfo : IPcAuthenticationInfo
    {
        public string AuthenticationKey { get; set; } = "";
        public string OperationUser { get; set; } = "";
        public DateTime AuthenticationDate { get; set; }
        public string Token { get; set; } = "";
        public DateTime LastAccessDate { get; set; }
        public string ClientIpAddress { get; set; } = "";
        public string Country { get; set; } = "";
        public string PcName { get; set; } = "";
        public string IpAddress { get; set; } = "";
        public string WirelessIpAddress { get; set; } = "";
        public string PcKey { get; set; } = "";
        public DateTime ApprovalDate { get; set; }
        public string MsgToAdmin { get; set; } = "";
        public DateTime RequestDate { get; set; }
        public string DataEdited { get; set; } = "";
        public bool IsInternalConnection { get; set; }
        public string PcOsVersionNo { get; set; } = "";
        public string PcOsVersion { get; set; } = "";
        public string UserCompanyName { get; set; } = "";
        public string Place { get; set; } = "";
        public string Department { get; set; } = "";
        public string Group { get; set; } = "";
        public string Division { get; set; } = "";
        public string PersonalName { get; set; } = "";
        public string UserMailAddress { get; set; } = "";
    }

    public partial class PublicLoginInfo
    {
        /// <summary>The address the server sees the login's requests come from</summary>
        public string ClientIpAddress { get; set; } = "";
    }
}

namespace GalleVio.ServiceArgses
{
    /// <summary>The tool catalog (ToolsUnited) login that the server tries</summary>
    public partial class ToolsUnitedApiTestArgs
    {
        public string LoginId { get; set; } = "";
        public string LoginPass { get; set; } = "";
    }
}
