using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;
using GalleVio.Enums;

namespace GalleVio
{
    /// <summary>
    /// A company's administration record (its settings and rights at the server).
    /// </summary>
    public partial class AdminInfo : IAdmin
    {
        public string OperationUser { get; set; } = "";
        public string Password { get; set; } = "";
        public List<string> MailAddresses { get; set; } = new List<string>();
        public bool IpAddressCheckEnabled { get; set; }
        public List<string> IpAddresses { get; set; } = new List<string>();
        public List<string> AccessableUsers { get; set; } = new List<string>();
        public string CompanyName { get; set; } = "";
        public string CountryName { get; set; } = "";
        public string AuthorizedDomain { get; set; } = "";
        public AccountAttributeType AccountAttributeType { get; set; }
        public bool EventHubEnabled { get; set; }
        public int MachineryLimit { get; set; }
        public string AtcEventHubName { get; set; } = "";
        public string AtcEventHubConnectionString { get; set; } = "";
        public string CuttingToolCatalogId { get; set; } = "";
        public string CuttingToolCatalogPassword { get; set; } = "";
        public string Model3DWebLoginId { get; set; } = "";
        public string Model3DWebLoginPassword { get; set; } = "";
        public List<string> AllDataAccessUsers { get; set; } = new List<string>();
        public LengthUnitType LengthUnitType { get; set; }
        public List<int> MachineMakerIds { get; set; } = new List<int>();
        public List<int> ToolMakerIds { get; set; } = new List<int>();
        public string MesEventHubName { get; set; } = "";
        public string MesEventHubConnectionString { get; set; } = "";
        public string DbReplicationCryptoStr { get; set; } = "";
        public bool ToolMakerDisclosureAllOff { get; set; }
        public int RepErrCount { get; set; }
        public DateTimeOffset RepSummaryCountDate { get; set; }
        public DateTimeOffset RepAlarmMailDate { get; set; }
        public bool IsConsultant { get; set; }
        public bool BridavelDistributionEnabled { get; set; }
        public bool Bridavel2DistributionEnabled { get; set; }
        public bool RepIsSnowflake { get; set; }
        public string DbReplicationCryptoStr2 { get; set; } = "";
        public bool Rep2IsSnowflake { get; set; }
        public bool RepEnabled { get; set; }
        public bool Rep2Enabled { get; set; }
        public bool AtcEventHubEnabled { get; set; }
        public string EventHubTargetMcIdStr { get; set; } = "";
        public string AtcTargetMcIdStr { get; set; } = "";

        /// <summary>The authorized mail domains, AuthorizedDomain split at commas, semicolons and blanks (set: joined by commas)</summary>
        [IgnoreDataMember]
        public List<string> AuthorizedDomainList
        {
            get => (AuthorizedDomain ?? "").Split(new[] { ',', ';', ' ', '\t', '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries).ToList();
            set => AuthorizedDomain = string.Join(",", value ?? new List<string>());
        }
    }
}
