/*
 * Copies the machine master fields of one IMcEditForMaintenance onto another in a single
 * field-by-field transfer.
 */
using GalleVio.Ai;

namespace GalleVio
{
    /// <summary>
    /// IMcEditForMaintenanceに機能を追加するMixin
    /// </summary>
    public static class IMcEditForMaintenanceMixin
    {
        /// <summary>
        /// 機械マスタデータをコピーして反映する
        /// </summary>
        /// <param name="src"></param>
        /// <param name="copyData"></param>
        public static void CopyFromIMc(this IMcEditForMaintenance src, IMcEditForMaintenance copyData)
        {
            // The receiver src is the destination and copyData is the source. Only the properties
            // assigned below are overwritten, so anything else on src keeps its value. A property
            // added to the interface is not copied until it is also assigned here.
            src.IsDisable = copyData.IsDisable;
            src.Country = copyData.Country;
            src.Company = copyData.Company;
            src.Factory = copyData.Factory;
            src.Building = copyData.Building;
            src.LineName = copyData.LineName;
            src.Name = copyData.Name;
            src.Remarks = copyData.Remarks;
            src.MachineMakerName = copyData.MachineMakerName;
            src.McType = copyData.McType;
            // McType and McTypeId are both taken from the source, so the destination never ends up
            // holding one from each object.
            src.McTypeId = copyData.McTypeId;
            src.EditUser = copyData.EditUser;
            src.PcRemovalDate = copyData.PcRemovalDate;
            src.MachineDisposalDate = copyData.MachineDisposalDate;
            src.MachineryAttribute = copyData.MachineryAttribute;
            src.AdminAttCheckDate = copyData.AdminAttCheckDate;
            src.AdminAttEnabled = copyData.AdminAttEnabled;

            // The assignments from here on carry the serial numbers, maker contact details, power
            // supply, wire, gas, protruding length, torch and server-connection setting, all
            // overwritten together with the fields above.
            src.SerialNo = copyData.SerialNo;
            src.WelderSerialNo = copyData.WelderSerialNo;
            src.MachineMakerStaffName = copyData.MachineMakerStaffName;
            src.MachineMakerMail = copyData.MachineMakerMail;
            src.MachineMakerTell = copyData.MachineMakerTell;
            src.MachineMakerCountry = copyData.MachineMakerCountry;
            src.MachineMakerCode = copyData.MachineMakerCode;
            src.WeldingPowerSupply = copyData.WeldingPowerSupply;
            src.WireName = copyData.WireName;
            src.WireDiameter = copyData.WireDiameter;
            src.WireType = copyData.WireType;
            src.Gas = copyData.Gas;
            src.ProtrudingLength = copyData.ProtrudingLength;
            src.TorchName = copyData.TorchName;
            src.ServerConnectionDisabled = copyData.ServerConnectionDisabled;
        }


    }
}
