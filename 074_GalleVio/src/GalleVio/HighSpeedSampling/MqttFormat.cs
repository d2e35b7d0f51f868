/*
 * MQTT formats; GemCpu (0) is the only member, with a Name entry.
 */
using Ralvero.Common.Data;

namespace GalleVio.HighSpeedSampling
{
    public enum MqttFormat
    {
        [KeyValue("Name", "GEM CPU")]
        GemCpu = 0,
    }
}
