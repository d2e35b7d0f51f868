/*
 * Serializable data-contract type carrying McId and WorkId strings, with IDE1006 naming-style
 * warnings suppressed only for this span.
 */
#pragma warning disable IDE1006

using System.Runtime.Serialization;
using System.Runtime.Serialization.Json;

namespace GalleVio
{
    [DataContract]
    public class Test1
    {
        [DataMember]
        public string McId { get; set; }

        [DataMember]
        public string WorkId { get; set; }
    }
}
#pragma warning restore IDE1006
