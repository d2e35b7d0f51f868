using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using GalleVio;
using Ralvero.Common.Data;

namespace EvlaTix.KMLib.Enums
{
    /// <summary>
    /// The groups of trend kinds the cut result's Excel writes a column each (the numbered kinds, the kinds of
    /// each spindle), and the kinds' names: a kind is named by its member name (a recording may name its trends).
    /// </summary>
    public static class CutResultTrendTypeMixIn
    {
        public static List<CutResultTrendType> GetAll() => Enum.GetValues(typeof(CutResultTrendType)).Cast<CutResultTrendType>().Distinct().ToList();

        /// <summary>The kinds whose member names match the pattern, in enum order</summary>
        static List<CutResultTrendType> Named(string pattern) => GetAll().Where(x => Regex.IsMatch(x.ToString(), pattern)).ToList();

        public static List<CutResultTrendType> DataNs => Named(@"^Data\d+$");
        public static List<CutResultTrendType> PowerNs => Named(@"^Power\d+$");
        /// <summary>The trend's unit (CutResultTrendTypeUnitMixIn's)</summary>
        public static string Unit(CutResultTrendType type) => type.Unit();

        public static List<CutResultTrendType> TemperatureNs => Named(@"^Temperature\d+$");
        public static List<CutResultTrendType> HumidityNs => Named(@"^Humidity\d+$");
        public static List<CutResultTrendType> ResistanceNs => Named(@"^Resistance\d+$");
        public static List<CutResultTrendType> PmNs => Named(@"^Pm\d");
        public static List<CutResultTrendType> AccMps2Ns => Named(@"^AccMps2");
        public static List<CutResultTrendType> SensorCurrentNs => Named(@"^SensorCurrent\d+$");
        public static List<CutResultTrendType> SensorCurrentConversionNs => Named(@"^SensorCurrentConversion\d+$");
        public static List<CutResultTrendType> SensorVoltNs => Named(@"^SensorVolt\d+$");
        public static List<CutResultTrendType> SensorVoltConversionNs => Named(@"^SensorVoltConversion\d+$");
        public static List<CutResultTrendType> FftAggregateNs => Named(@"^FftAggregate\d+$");
        /// <summary>The kinds of the FFT csv files (all frequency components; for AI analysis)</summary>
        public static List<CutResultTrendType> FftCsvs => Named(@"^FftCsv\d*$");
        public static List<CutResultTrendType> AxisNAngles => Named(@"^Axis\d+Angle$");
        public static List<CutResultTrendType> AxisNTorques => Named(@"^Axis\w+Torque$");

        /// <summary>The kinds of each spindle (the first spindle first)</summary>
        public static List<CutResultTrendType> MainAxisSpeedTypes() => Named(@"^MainAxisRev\d*$");
        public static List<CutResultTrendType> CutForceTypes() => Named(@"^CutForce\d*$");
        public static List<CutResultTrendType> CutTorqueTypes() => Named(@"^CutTorque\d*$");
        public static List<CutResultTrendType> CutForceRawTypes() => Named(@"^CutForceRawData\d*$");
        /// <summary>A load of the cut: a cutting force or torque, the spindle's load or an axis' load meter</summary>
        public static bool IsCutLoad(this CutResultTrendType type) => CutForceTypes().Concat(CutTorqueTypes()).Contains(type)
            || type.EqualsAny(CutResultTrendType.CuttingForce, CutResultTrendType.Load) || Regex.IsMatch(type.ToString(), @"^LoadMeter.$");

        /// <summary>A kind of one spindle: MainAxisRev2 is the second spindle's (No 2)</summary>
        public static bool IsSpindleData(this CutResultTrendType type)
            => new[] { MainAxisSpeedTypes(), CutForceTypes(), CutTorqueTypes(), CutForceRawTypes() }.Any(x => x.Skip(1).Contains(type));

        /// <summary>The number ending the member name (1 without one)</summary>
        public static int No(this CutResultTrendType type)
        {
            var m = Regex.Match(type.ToString(), @"\d+$");
            return m.Success ? int.Parse(m.Value) : 1;
        }

        /// <summary>The spindle's acceleration sensor kinds and their spectra</summary>
        public static bool IsAcc(this CutResultTrendType type) => type.EqualsAny(CutResultTrendType.AccX, CutResultTrendType.AccY, CutResultTrendType.AccZ, CutResultTrendType.AE);
        public static bool IsAccFft(this CutResultTrendType type) => type.EqualsAny(CutResultTrendType.AccXFft, CutResultTrendType.AccYFft, CutResultTrendType.AccZFft);

        public static string Name(this CutResultTrendType type, CutTorqueSrc src = default) => type.ToString();

        /// <summary>The kinds a recording is read for (all)</summary>
        public static List<CutResultTrendType> GetAllReadEnums() => GetAll();

        /// <summary>The trend's unit, in brackets when withBracket (none when it has no unit)</summary>
        public static string Unit(this CutResultTrendType type, bool withBracket, GalleVio.Enums.LengthUnitType unit)
            => type.Unit() == "" || !withBracket ? type.Unit() : $"[{type.Unit()}]";

        public static string NameWithUnit(this CutResultTrendType type, CutTorqueSrc src = default, GalleVio.Enums.LengthUnitType unit = default)
            => type.Name(src) + (type.Unit() == "" ? "" : $"[{type.Unit()}]");
    }
}
