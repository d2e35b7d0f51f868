/*
 * Holds plain data classes for a mobile device's identity and for an APNs push payload, whose
 * lowercase property names are kept as the payload's own keys.
 */
namespace Ralvero.Valvario.KMS.Mobile
{
    public class DeviceInfo
    {
        public string DeviceId { get; set; }
        public string DeviceToken { get; set; }
        public DeviceType DeviceType { get; set; }
    }

    //iOS APNS仕様必須
    public class ApnsObject
    {
        /// <summary>
        /// The alert defaults to an empty ApsAlert, so a new Aps never has a null alert; badge and
        /// contentavailable stay null until set.
        /// </summary>
        public Aps aps { get; set; }
        public string mcid { get; set; }
    }

    public class Aps
    {
        public string sound { get; set; }
        public int? badge { get; set; }
        public int? contentavailable { get; set; }
        public ApsAlert alert { get; set; } = new ApsAlert();
    }

    public class ApsAlert
    {
        public string title { get; set; } = "";
        public string body { get; set; } = "";
        public string subtitle { get; set; } = "";
    }
}
