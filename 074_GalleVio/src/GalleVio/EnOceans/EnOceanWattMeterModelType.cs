/*
 * Watt-meter models, each with a Name, an image file and an IsCtv3 flag.
 */
using Ralvero.Common.Data;

namespace GalleVio.EnOceans
{
    public enum EnOceanWattMeterModelType
    {
        [KeyValue("Name", "U_RD CWD-3-1+CTT-CLS-WLS")]
        [KeyValue("ImageFileName", "EnOceanWattMeter.png")]
        [KeyValue("IsCtv3", false)]
        Cwd31 = 0,

        /// <summary>
        /// The three CTV3 models share one image file and set IsCtv3 true; only Cwd31 (0) sets it
        /// false, so a test on that flag separates it from the rest.
        /// </summary>
        [KeyValue("Name", "CTV3_xxx_3CH_060A")]
        [KeyValue("ImageFileName", "EnOceanWattMeter_Ctv3.png")]
        [KeyValue("IsCtv3", true)]
        Ctv3_060A = 1,

        [KeyValue("Name", "CTV3_xxx_3CH_200A")]
        [KeyValue("ImageFileName", "EnOceanWattMeter_Ctv3.png")]
        [KeyValue("IsCtv3", true)]
        Ctv3_200A = 2,

        [KeyValue("Name", "CTV3_xxx_3CH_600A")]
        [KeyValue("ImageFileName", "EnOceanWattMeter_Ctv3.png")]
        [KeyValue("IsCtv3", true)]
        Ctv3_600A = 3,
    }
}
