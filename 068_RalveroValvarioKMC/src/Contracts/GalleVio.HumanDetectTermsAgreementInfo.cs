// Members of the HumanDetectTermsAgreementInfo data contract (AgreeHumanDetectTerms), written from their use in the
// terms form of the human visualization (075 HumanDetectTermsForm): who agreed, when, and the terms as shown; the
// form also keeps it as its local record (Write).
using System;
using Ralvero.Common.Data;

namespace GalleVio
{
    public partial class HumanDetectTermsAgreementInfo : ConfigBase
    {
        public DateTimeOffset Date { get; set; }
        public string TermsHtml { get; set; } = "";
        public string UserName { get; set; } = "";
        public string MailAddress { get; set; } = "";

        private IniFlow<HumanDetectTermsAgreementInfo> Flow
        {
            get
            {
                var flow = new IniFlow<HumanDetectTermsAgreementInfo>(this);
                flow.Add(x => x.Date, new DateTimeOffset());
                flow.Add(x => x.TermsHtml, "");
                flow.Add(x => x.UserName, "");
                flow.Add(x => x.MailAddress, "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
