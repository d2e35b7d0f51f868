/*
 * Lists the machine's Plug and Play devices by querying the WMI class Win32_PnPEntity, copying six
 * properties of each into a read-only object. Missing properties become empty strings, and devices
 * with an empty name are skipped. GetAll is lazy: the query runs when enumeration starts. The
 * class and instance collection are disposed when enumeration ends or the enumerator is disposed.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public class PcDeviceInfo
    {
        public string Name { get; }
        public string Status { get; }
        public string ServiceName { get; }
        public string ClassName { get; }
        public string Manufacturer { get; }
        public string DeviceId { get; }

        /// <summary>
        /// Private, so instances come only from GetAll.
        /// </summary>
        PcDeviceInfo(System.Management.ManagementBaseObject obj)
        {
            this.Name = obj.GetPropertyValue("Name")?.ToString() ?? "";
            this.Status = obj.GetPropertyValue("Status")?.ToString() ?? "";
            this.ServiceName = obj.GetPropertyValue("Service")?.ToString() ?? "";
            this.ClassName = obj.GetPropertyValue("PNPClass")?.ToString() ?? "";
            this.Manufacturer = obj.GetPropertyValue("Manufacturer")?.ToString() ?? "";
            this.DeviceId = obj.GetPropertyValue("DeviceID")?.ToString() ?? "";
        }
        public override string ToString() => this.Name;

        public static IEnumerable<PcDeviceInfo> GetAll()
        {
            using (var cls = new System.Management.ManagementClass("Win32_PnPEntity"))
            using (var objs = cls.GetInstances())
            {
                foreach (var obj in objs)
                {
                    var dev = new PcDeviceInfo(obj);
                    if (dev.Name.IsNullOrEmpty()) continue;
                    yield return dev;
                }
            }
        }

    }
}
