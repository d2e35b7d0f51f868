/*
 * Thermometer models, each with a display Name and the image file shown for it; values 0 and 1.
 */
using Ralvero.Common.Data;

namespace GalleVio.EnOceans
{
    public enum EnOceanThermometerModelType
    {
        [KeyValue("Name", "ERMINE ETB-RHT")]
        [KeyValue("ImageFileName", "EnOceanThermometer.png")]
        Ermine_EtbRht = 0,

        [KeyValue("Name", "WATTY HYHU-3J-V")]
        [KeyValue("ImageFileName", "EnOceanThermometer_Hyhu3JV.png")]
        Watty_Hyhu3JV = 1,
    }
}
