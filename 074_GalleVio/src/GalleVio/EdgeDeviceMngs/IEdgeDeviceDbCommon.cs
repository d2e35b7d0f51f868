/*
 * Declares the fields an edge device's database record shares: the PC's make, model, SKU and
 * removal date, a phone number, write times, the machine's id and location from country down to
 * line, and its controller and communication settings.
 */
using System;

namespace GalleVio.EdgeDeviceMngs
{
    public interface IEdgeDeviceDbCommon
    {
        string PcManufacture { get; set; }

        string PcModel { get; set; }

        DateTimeOffset PcRemovalDate { get; set; }

        string PcSkuNumber { get; set; }

        string PhoneNumber { get; set; }

        string OperationWriteTime { get; set; }

        string OperationWriteUtcTime { get; set; }

        string McId { get; set; }

        string Country { get; set; }

        string Company { get; set; }

        string Factory { get; set; }

        string Building { get; set; }

        string LineName { get; set; }

        string Name { get; set; }

        string RunningPcName { get; set; }

        string Remarks { get; set; }

        /// <summary>
        /// The only get-only member, so callers can read it but never assign it.
        /// </summary>
        string ControllerNameWithGui { get; }

        string ControllerGuiName { get; set; }

        string ControllerGuiCode { get; set; }

        string MachineMaker { get; set; }

        string McType { get; set; }

        int? McTypeId { get; set; }

        string FocusType { get; set; }

        string NcMacAddress { get; set; }

        string SubVer { get; set; }

        string CommType { get; set; }
    }
}
