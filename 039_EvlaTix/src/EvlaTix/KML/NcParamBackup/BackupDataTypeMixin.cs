/*
 * Maps BackupDataType values to Excel sheet names, Upstart type numbers and an Excel write order,
 * and lists the types that apply to a given controller. Sheet names come from FanucApp.ResStr
 * under the enum's name with indices 1 to 7. Each switch-based mapping throws
 * ArgumentOutOfRangeException for a value it has no case for.
 */
using EvlaTix.KMLib;
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using EvlaTix.FanucLib;
using EvlaTix.KML.Machine.Focas;

namespace EvlaTix.KML.NcParamBackup
{
    public static class BackupDataTypeMixin
    {
        public static List<BackupDataType> GetAll() => EnumMixIn.GetAll<BackupDataType>();
        /// <summary>
        /// Starts from every enum value and removes RotaryTableOffset unless the controller's
        /// CncType.Is3x is true; info must not be null.
        /// </summary>
        public static List<BackupDataType> GetAllWithFocasInfo(FocasInfo info)
        {
            var all = GetAll();
            if(!info.CncType.Is3x)
            {
                all.Remove(BackupDataType.RotaryTableOffset);
            }

            return all;
        }

        public static string ExcelSheetName(this BackupDataType type)
        {
            switch (type)
            {
                case BackupDataType.NcPg:
                    return  ResStr(1);
                case BackupDataType.ToolOffset:
                    return  ResStr(2);
                case BackupDataType.NcParameter:
                    return  ResStr(3);
                case BackupDataType.PitchError:
                    return  ResStr(4);
                case BackupDataType.CustomMacroValue:
                    return  ResStr(5);
                case BackupDataType.WorkOriginOffset:
                    return  ResStr(6);
                case BackupDataType.RotaryTableOffset:
                    return  ResStr(7);
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Linear search over all values. A number with no match, such as 6, falls back to NcPg,
        /// while 18 gives RotaryTableOffset. A value missing from GetUpstartTypeNo would throw
        /// during the scan.
        /// </summary>
        public static BackupDataType FromUpstartDataType(short dataType)
        {
            var types = GetAll();

            foreach (var type in types)
            {
                if (type.GetUpstartTypeNo().Equals(dataType))
                {
                    return type;
                }
            }

            return BackupDataType.NcPg;
        }

        /// <summary>
        /// Numbers are not contiguous: 0 to 5, then 18 for RotaryTableOffset.
        /// </summary>
        public static short GetUpstartTypeNo(this BackupDataType type)
        {
            switch (type)
            {
                case BackupDataType.NcPg:
                    return 0;
                case BackupDataType.ToolOffset:
                    return 1;
                case BackupDataType.NcParameter:
                    return 2;
                case BackupDataType.PitchError:
                    return 3;
                case BackupDataType.CustomMacroValue:
                    return 4;
                case BackupDataType.WorkOriginOffset:
                    return 5;
                case BackupDataType.RotaryTableOffset:
                    return 18;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        /// <summary>
        /// Rank used to order sheets: WorkOriginOffset comes first at 1 and NcPg last at 7.
        /// </summary>
        public static int GetEXCELWriteOrder(this BackupDataType type)
        {
            switch (type)
            {
                case BackupDataType.NcPg:
                    return 7;
                case BackupDataType.ToolOffset:
                    return 2;
                case BackupDataType.NcParameter:
                    return 4;
                case BackupDataType.PitchError:
                    return 5;
                case BackupDataType.CustomMacroValue:
                    return 3;
                case BackupDataType.WorkOriginOffset:
                    return 1;
                case BackupDataType.RotaryTableOffset:
                    return 6;
                default:
                    throw new ArgumentOutOfRangeException(nameof(type), type, null);
            }
        }

        private static string ResStr(int no) => FanucApp.ResStr.Get(nameof(BackupDataType),no);
    }
}
