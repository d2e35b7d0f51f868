using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.KML.Configs
{
    /// <summary>
    /// Extension helpers for McAdressUnit: listing its values and giving each one a display name.
    /// </summary>
    public static class McAdressUnitMixIn
    {
        #region Static Members

        public static List<McAdressUnit> GetAll()
        {
            return EnumMixIn.GetAll<McAdressUnit>();
        }

        /// <summary>
        /// Lists only the plain data widths; the three PLC_ entries are dropped from the full list.
        /// </summary>
        public static List<McAdressUnit> GetAllWithoutCnc()
        {
            var ret = GetAll();
            ret.Remove(McAdressUnit.PLC_MASTER);
            ret.Remove(McAdressUnit.PLC_ALARM);
            ret.Remove(McAdressUnit.PLC_PROGRESS);
            return ret;
        }

        public static string Name(this McAdressUnit type)
        {
            switch (type)
            {
                case McAdressUnit.Byte:
                    return "Byte";
                case McAdressUnit.Word:
                    return "Word";
                case McAdressUnit.DWord:
                    return "DWord";
                case McAdressUnit.PLC_MASTER:
                    return "CNC";
                case McAdressUnit.PLC_ALARM:
                    return ResStr(28);
                case McAdressUnit.PLC_PROGRESS:
                    return ResStr(29);
                default:
                    // Any value not listed throws, so adding a new enum member needs a case here
                    // too.
                    throw new System.ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        private static string ResStr(int no)
        {
            return EvlaTix.KMLL.Program.ResStr.Get("McConfig", no);
        }
        #endregion
    }
}
