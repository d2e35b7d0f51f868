/*
 * Signal tower models, each with a display Name, the image file shown for it and a ResetSec entry:
 * 150 for the first model, 4200 for the second.
 */
using Ralvero.Common.Data;

namespace GalleVio.EnOceans
{
    public enum EnOceanSignalTowerModelType
    {
        [KeyValue("Name", "Advantech XJNE3-BP4009")]
        [KeyValue("ImageFileName", "EnOceanSignalTower.png")]
        [KeyValue("ResetSec", 150)]
        Xjne3Bp4009 = 0,

        [KeyValue("Name", 1)]
        [KeyValue("ImageFileName", "EnOceanSignalTower_SeSw001A.png")]
        [KeyValue("ResetSec", 4200)]
        SeSw001A = 1,
    }
}
