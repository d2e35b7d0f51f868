// Members of the MailNotificationData data contract (Get/Add/Edit/DeleteMailNotificationData), written from their
// use in the mail notification settings (part 077): an address to notify about a machine, with a remark, the kinds
// of notification it gets and the options of those kinds (NotiTypeControl's values).
using System.Collections.Generic;
using EvlaTix.KMLL.Configs;
using GalleVio.Enums;
using GalleVio.SqlServerModel;

namespace GalleVio
{
    public partial class MailNotificationData
    {
        public string Id { get; set; } = "";
        /// <summary>The login id of the user whose setting it is (set by the server)</summary>
        public string UserId { get; set; } = "";
        public string McId { get; set; } = "";
        public string MailAddress { get; set; } = "";
        public string Remarks { get; set; } = "";
        public List<MailNotificationType> Types { get; set; } = new List<MailNotificationType>();
        public List<string> AlarmNos { get; set; } = new List<string>();
        public List<string> ProcessList { get; set; } = new List<string>();
        public List<EnOceanSensorType> EnOceanSensorTypes { get; set; } = new List<EnOceanSensorType>();
        public int PcOffDays { get; set; }
        public bool AiForUser { get; set; }
        public bool AiForAdmin { get; set; }
        public List<ImageJudgeType> ImageJudgeTypes { get; set; } = new List<ImageJudgeType>();
    }
}
