/*
 * Records one volume warning for a machine's process: the process identity fields, the machine id
 * and the cut start time, plus whether it is valid and has data. Equality is decided by comparing
 * composed strings. EqualsInfo uses the full comparison string, while EqualsProcessAndId ignores
 * the main program name and can skip the cut start time.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;

namespace GalleVio.VolumeWarnings
{
    public class VolumeWarning : IProcessInfo
    {
        public DateTime CutBeginDate { get; set; }
        public string MainPrgName { get; set; }
        public string Material { get; set; }
        public string PartsCode { get; set; }
        public string PartsName { get; set; }
        public string ProcessName { get; set; }

        public string McId { get; set; }

        public bool IsValid { get; set; }

        public bool ExistData { get; set; }

        /// <summary>
        /// EqualsInfo matches exactly when these joined strings match, so IsValid and ExistData
        /// play no part in it.
        /// </summary>
        public string ComparisonStr()
            => new List<string> {
                    this.GetIProcessComparisonStr(),
                    McId,
                    CutBeginDate.ToYYYYMMDD_HHMMSS(true),
                }.JoinStr(",");

        public static bool EqualsInfo(VolumeWarning v1, VolumeWarning v2)
            => v1.ComparisonStr() == v2.ComparisonStr();

        public static bool EqualsProcessAndId(VolumeWarning v1, VolumeWarning v2, bool beginDateCompa = true)
        {
            if (v1.GetIProcessComparisonStrIgnoreMainPrg() != v2.GetIProcessComparisonStrIgnoreMainPrg())
            {
                return false;
            }
            if (v1.McId != v2.McId)
            {
                return false;
            }
            // When beginDateCompa is false the cut start time is ignored. Otherwise the two times
            // are compared through EqualsWithoutMsec.
            if (beginDateCompa && !v1.CutBeginDate.EqualsWithoutMsec(v2.CutBeginDate))
            {
                return false;
            }
            return true;
        }

        public bool EqualsProcessAndId(VolumeWarning v2)
            => EqualsProcessAndId(this, v2, true);

        public bool EqualsProcessAndIdWithoutCutDate(VolumeWarning v2)
            => EqualsProcessAndId(this, v2, false);

        /// <summary>
        /// Overwrites IsValid with whether processTime lies in the range, and IsBetween decides
        /// whether the ends are included.
        /// </summary>
        public void CalcWarning(double processTime, double rangeMinValue, double rangeMaxValue)
            => IsValid = processTime.IsBetween(rangeMinValue, rangeMaxValue);
    }
}
