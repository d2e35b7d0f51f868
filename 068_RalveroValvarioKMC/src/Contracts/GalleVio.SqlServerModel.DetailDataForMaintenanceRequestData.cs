// Members of the DetailDataForMaintenanceRequestData data contract (RequestDetailDataForMainte,
// AcceptAndGetDetailDataForMainte), written from their use in the maintenance detail data plug-in (part 048): the
// machine asked for, the kinds of data, who gets them, how many minutes of data, and who asks.
using System.Collections.Generic;
using GalleVio.Enums;

namespace GalleVio.SqlServerModel
{
    public partial class DetailDataForMaintenanceRequestData
    {
        public string TargetMcId { get; set; }
        public List<DetailDataForMaintenanceType> TargetDataList { get; set; } = new List<DetailDataForMaintenanceType>();
        public List<DetailDataForMaintenanceAddressType> SendAddressList { get; set; } = new List<DetailDataForMaintenanceAddressType>();
        public int DataSpan { get; set; } = 1;
        /// <summary>The requester, as the viewer's registration gives them</summary>
        public string RequestUserAddress { get; set; }
        public string RequestCompany { get; set; }
        public string RequestDepartment { get; set; }
        public string RequestDivision { get; set; }
        public string RequestPlace { get; set; }
        public string RequestGroup { get; set; }
        public string RequestPersonalName { get; set; }
        public string RequestPcName { get; set; }
    }
}
