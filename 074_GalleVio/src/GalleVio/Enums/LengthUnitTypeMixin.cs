using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio.Enums
{
    /// <summary>The length units an account can show lengths in, and their unit texts</summary>
    public static class LengthUnitTypeMixin
    {
        /// <summary>Every unit (each value once: Millimeter is Mill)</summary>
        public static List<LengthUnitType> GetAll() =>
            Enum.GetValues(typeof(LengthUnitType)).Cast<LengthUnitType>().Distinct().ToList();

        /// <summary>The unit's text as lengths show it: "mm" or "inch"</summary>
        public static string Name(this LengthUnitType type) => type.IsInch() ? "inch" : "mm";

        public static bool IsInch(this LengthUnitType type) => type == LengthUnitType.Inch;

        /// <summary>A length in millimeters in this unit</summary>
        public static double MmToInch(this LengthUnitType type, double mm) => type.IsInch() ? mm / 25.4 : mm;
    }
}
