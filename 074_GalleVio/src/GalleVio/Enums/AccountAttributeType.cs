/*
 * Account kinds with two flags each: IsNearGeneral is true for General, MachineMaker and
 * ToolMaker, and IsMaker only for MachineMaker and ToolMaker, so every maker also counts as
 * near-general.
 */
using Ralvero.Common.Data;

namespace GalleVio.Enums
{
    public enum AccountAttributeType
    {
        [KeyValue("Name", 1)]
        [KeyValue("IsNearGeneral", false)]
        [KeyValue("IsMaker", false)]
        Admin = 0,

        [KeyValue("Name", 2)]
        [KeyValue("IsNearGeneral", false)]
        [KeyValue("IsMaker", false)]
        OtherCompany = 1,

        [KeyValue("Name", 3)]
        [KeyValue("IsNearGeneral", true)]
        [KeyValue("IsMaker", false)]
        General = 2,

        [KeyValue("Name", 4)]
        [KeyValue("IsNearGeneral", true)]
        [KeyValue("IsMaker", true)]
        MachineMaker = 3,

        [KeyValue("Name", 5)]
        [KeyValue("IsNearGeneral", true)]
        [KeyValue("IsMaker", true)]
        ToolMaker = 4,

        /// <summary>
        /// OwnerUser (5) sets both flags false, like Admin and OtherCompany.
        /// </summary>
        [KeyValue("Name", 6)]
        [KeyValue("IsNearGeneral", false)]
        [KeyValue("IsMaker", false)]
        OwnerUser = 5
    }
}
