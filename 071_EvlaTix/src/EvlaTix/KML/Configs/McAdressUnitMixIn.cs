/*
 * Helpers for the McAdressUnit enum: the numeric data type and record length for PMC range reads,
 * the list of units with or without the three PLC units, and a display name per unit. Display
 * names are fixed text for Byte, Word and DWord, "CNC" for PLC_MASTER, and strings from the
 * "McConfig" resource section for the alarm and progress units.
 */
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.KMLib;

namespace EvlaTix.KML.Configs
{
    public static class McAdressUnitMixIn
    {
        /// <summary>pmc_rdpmcrng's data type of the unit: 0 byte, 1 word, 2 long, 4 float, 5 double</summary>
        public static short GetDataType(this McAdressUnit type) =>
            type == McAdressUnit.Word ? (short)1 : type == McAdressUnit.DWord ? (short)2 : type == McAdressUnit.Float ? (short)4 : type == McAdressUnit.Double ? (short)5 : (short)0;

        /// <summary>The PMC record's length for one value of the unit: 8 header bytes and the value's</summary>
        public static short GetLength(this McAdressUnit type)
        {
            // Worked lengths: Byte gives 9 (8+1), Word 10, DWord and Float 12, Double 16. Every
            // unit that is not Word, DWord, Float or Double maps to type 0 and gets the byte
            // length, 9.
            var dataType = type.GetDataType();
            return (short)(8 + (dataType == 0 ? 1 : dataType == 1 ? 2 : dataType == 5 ? 8 : 4));
        }

        #region Static Members

        public static List<McAdressUnit> GetAll()
        {
            return EnumMixIn.GetAll<McAdressUnit>();
        }

        public static List<McAdressUnit> GetAllWithoutCnc()
        {
            // Removes PLC_MASTER, PLC_ALARM and PLC_PROGRESS, leaving only the plain data units.
            var ret = GetAll();
            ret.Remove(McAdressUnit.PLC_MASTER);
            ret.Remove(McAdressUnit.PLC_ALARM);
            ret.Remove(McAdressUnit.PLC_PROGRESS);
            return ret;
        }

        /// <summary>
        /// Only the six listed units have names. Any other value, including Float and Double,
        /// throws ArgumentOutOfRangeException.
        /// </summary>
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
                    // Entries 28 and 29 of the "McConfig" resource section.
                    return ResStr(28);
                case McAdressUnit.PLC_PROGRESS:
                    return ResStr(29);
                default:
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
