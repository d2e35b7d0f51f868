// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace EvlaTix.KMLib.ToolConsultings
{
    public partial class ToolConsultingRecipientInfo
    {
        public List<string> MailAddresses { get; set; } = new List<string>();
    }
}
