/*
 * A data contract for a tool-spec list request; its fixed contract name and namespace fix the
 * serialized names, and both fields default to empty strings rather than null.
 */
#pragma warning disable 1591

namespace Ralvero.Valvario.KMS.ToolUniteds
{
    using System.Runtime.Serialization;

    [DataContract(Name = "GetToolSpecListArgs", Namespace = "http://schemas.datacontract.org/2004/07/Ralvero.VALVARIO.KMS.ToolUniteds")]
    public class GetToolSpecListArgs
    {
        [DataMember]
        public string ArticleNumber { get; set; } = "";

        [DataMember]
        public string CompanyCode { get; set; } = "";
    }
}
#pragma warning restore 1591
