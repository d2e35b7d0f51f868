using Ralvero.Common.Data;

namespace GalleVio.Chats
{
    /// <summary>
    /// Quote-chat progress. StepNo, not the member order, gives the step sequence; Cancel sits
    /// outside it at step 0.
    /// </summary>
    public enum ChatThreadState
    {
        [KeyValue("NameJp", "||問い合わせ||")]
        [KeyValue("NameEn", "Inquiry")]
        [KeyValue("StepNo", 1)]
        EstimationWait,

        [KeyValue("NameJp", "||見積書連絡||")]
        [KeyValue("NameEn", "Quotation")]
        [KeyValue("StepNo", 2)]
        Estimated,

        [KeyValue("NameJp", "||発注||")]
        [KeyValue("NameEn", "Order")]
        [KeyValue("StepNo", 3)]
        Ordered,

        [KeyValue("NameJp", "||中止||")]
        [KeyValue("NameEn", "Cancel")]
        [KeyValue("StepNo", 0)]
        Cancel,

        /// <summary>
        /// Approval is declared last but carries step 4, after Ordered.
        /// </summary>
        [KeyValue("NameJp", "||承認||")]
        [KeyValue("NameEn", "Approval")]
        [KeyValue("StepNo", 4)]
        Approval,

        // The maker chat form's names of the same steps: its radio button rdoStateN carries the state of step N
        RESPONDED = EstimationWait,
        CHECKING = Estimated,
        TAKING_CARE = Ordered,
        CLOSED = Approval,
        DEPLOY = Cancel,
    }
}
