/*
 * Holds one EPPlusCellReference for each field of a machine record, from name and location through
 * maker contacts, accounting, specifications and crane details, on top of the EPPlusCellReferences
 * base that is built from an EPPlus workbook. Every reference is created empty with the instance.
 * The workbook goes only to the base constructor, so this class does nothing itself to place the
 * references in a sheet.
 */
using Ralvero.Common.Data.EPPlus;

namespace EvlaTix.LoggerConfigManagePlugin.NoLoggerInits
{
    /// <summary>
    /// Internal, so only code in this assembly can build or read these references.
    /// </summary>
    internal class ExcelCellReferences : EPPlusCellReferences
    {
        /// <summary>
        /// Each property is get-only with an initializer, so every instance has its own non-null
        /// objects that can never be replaced. Any setup has to change the existing object instead.
        /// McTypes and MachineMakers are separate from the singular McType and MachineMaker below,
        /// so callers must pick the one they mean.
        /// </summary>
        public EPPlusCellReference McTypes { get; } = new EPPlusCellReference();
        public EPPlusCellReference MachineMakers { get; } = new EPPlusCellReference();
        public EPPlusCellReference Name { get; } = new EPPlusCellReference();
        public EPPlusCellReference Factory { get; } = new EPPlusCellReference();
        public EPPlusCellReference Building { get; } = new EPPlusCellReference();
        public EPPlusCellReference LineName { get; } = new EPPlusCellReference();
        public EPPlusCellReference McType { get; } = new EPPlusCellReference();
        public EPPlusCellReference Remarks { get; } = new EPPlusCellReference();
        public EPPlusCellReference MachineMaker { get; } = new EPPlusCellReference();
        public EPPlusCellReference MachineMakerStaffName { get; } = new EPPlusCellReference();
        public EPPlusCellReference MachineMakerTell { get; } = new EPPlusCellReference();
        public EPPlusCellReference MachineMakerMail { get; } = new EPPlusCellReference();
        public EPPlusCellReference Division { get; } = new EPPlusCellReference();
        public EPPlusCellReference CostCenter { get; } = new EPPlusCellReference();
        public EPPlusCellReference InventoryNo { get; } = new EPPlusCellReference();
        public EPPlusCellReference ManagementCode { get; } = new EPPlusCellReference();
        /// <summary>
        /// ManufactureDate and AcquisitionPrice are plain references like the rest; nothing here
        /// gives them a date or number type.
        /// </summary>
        public EPPlusCellReference ManufactureDate { get; } = new EPPlusCellReference();
        public EPPlusCellReference Model { get; } = new EPPlusCellReference();
        public EPPlusCellReference AcquisitionPrice { get; } = new EPPlusCellReference();
        public EPPlusCellReference PlcManufacturer { get; } = new EPPlusCellReference();
        public EPPlusCellReference PlcModel { get; } = new EPPlusCellReference();
        public EPPlusCellReference Weight { get; } = new EPPlusCellReference();
        public EPPlusCellReference RatedLoad { get; } = new EPPlusCellReference();
        public EPPlusCellReference ElectricCapacity { get; } = new EPPlusCellReference();
        public EPPlusCellReference MaxMainAxisRev { get; } = new EPPlusCellReference();
        public EPPlusCellReference MaxMainAxisTorque { get; } = new EPPlusCellReference();
        public EPPlusCellReference RatedMainAxisTorque { get; } = new EPPlusCellReference();
        public EPPlusCellReference Importance { get; } = new EPPlusCellReference();
        /// <summary>
        /// The crane entries are created for every instance, whether or not a sheet has crane data.
        /// </summary>
        public EPPlusCellReference CraneHoistModelType { get; } = new EPPlusCellReference();
        public EPPlusCellReference CraneHoistType { get; } = new EPPlusCellReference();
        public EPPlusCellReference CraneWireChainDia { get; } = new EPPlusCellReference();
        public EPPlusCellReference CraneSpanLength { get; } = new EPPlusCellReference();
        public EPPlusCellReference CraneActualLiftingHeight { get; } = new EPPlusCellReference();
        public EPPlusCellReference CranePendantMaker { get; } = new EPPlusCellReference();
        public EPPlusCellReference CranePendantType { get; } = new EPPlusCellReference();

        /// <summary>
        /// Property initializers run before this base call, so all references already exist when
        /// the base receives the workbook.
        /// </summary>
        public ExcelCellReferences(OfficeOpenXml.ExcelWorkbook book) : base(book)
        {
        }
    }
}
