// What the logger's configs, its transfer robot link and NcLibBase ask of the shared kinds (machine kinds,
// numbers, IP address text) that the shared libraries do not hold: the logger's own questions.
using System;
using GalleVio.SqlServerModel;

namespace GalleVio
{
    public static class MachineMajorTypeLoggerMixIn
    {
        /// <summary>The kinds whose measurements go to the event hub (machine tools)</summary>
        public static bool FoaSupport(this MachineMajorType type) => type.IsMc();

        /// <summary>The milliseconds between two samples the logger saves</summary>
        public static int DataSaveSpan(this MachineMajorType type) => 1000;

        /// <summary>The kinds whose machines have a machine type (machine tools and welders)</summary>
        public static bool McTypeSupport(this MachineMajorType type) => type.IsMc() || type.IsWelderGroup();

        /// <summary>The kinds whose machines must have one (machine tools)</summary>
        public static bool McTypeMust(this MachineMajorType type) => type.IsMc();

        /// <summary>The machine type the logger gives when the server offers none: the kind's own name</summary>
        public static string DefaultMcType(this MachineMajorType type) => type.ToString();
    }
}

namespace GalleVio
{
    public static class CutTorqueSrcLoggerMixIn
    {
        /// <summary>Where a FANUC NC's load torque is read by default: from the PMC when the cut torque comes from it, else from the CNC</summary>
        public static GalleVio.Enums.FanucLoadTorqueType GetDefault(this CutTorqueSrc src) =>
            src == CutTorqueSrc.Pmc ? GalleVio.Enums.FanucLoadTorqueType.FromPMC : GalleVio.Enums.FanucLoadTorqueType.FromCNC;
    }
}

namespace GalleVio.SqlServerModel
{
    public static class TransferRobotDetOperationTypeMixIn
    {
        /// <summary>The robot's operating state from its system status value (0 to 16; others: None)</summary>
        public static TransferRobotDetOperationType NumToType(this ushort value) =>
            Enum.IsDefined(typeof(TransferRobotDetOperationType), (int)value) ? (TransferRobotDetOperationType)value : TransferRobotDetOperationType.None;
    }
}

namespace Ralvero.Common.Data
{
    public static class DoubleLoggerMixIn
    {
        /// <summary>A number that is set (a macro variable's number: above 0)</summary>
        public static bool IsValid(this int value) => value > 0;

        /// <summary>Replaces the entries by one for each key, each with the value</summary>
        public static void Initialize<TKey, TValue>(this System.Collections.Generic.IDictionary<TKey, TValue> dic, System.Collections.Generic.IEnumerable<TKey> keys, TValue value) =>
            dic.Initialize(keys, _ => value);

        /// <summary>Rounded to the digits after the point, half away from zero (or to even when awayFromZero is false)</summary>
        public static double RoundByDigit(this double value, int digits, bool awayFromZero) =>
            Math.Round(value, digits, awayFromZero ? MidpointRounding.AwayFromZero : MidpointRounding.ToEven);
    }
}

namespace EvlaTix.KML.Configs
{
    public static class IPAddressHelper
    {
        /// <summary>The text is four dot-separated numbers of 0 to 255 ("192.168.1.10")</summary>
        public static bool CheckIpBase(string text)
        {
            var parts = (text ?? "").Split('.');
            if (parts.Length != 4) return false;
            foreach (var p in parts)
            {
                if (p.Length == 0 || p.Length > 3 || !byte.TryParse(p, out _)) return false;
            }
            return true;
        }
    }
}
