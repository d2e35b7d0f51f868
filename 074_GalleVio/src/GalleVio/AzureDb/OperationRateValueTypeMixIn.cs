using System;
using System.Collections.Generic;
using System.Linq;
using GalleVio.OperationRates;
using Ralvero.Common.Data;

namespace GalleVio.AzureDb
{
    public static class OperationRateValueTypeMixIn
    {
        /// <summary>Every value type, in declaration order.</summary>
        public static List<OperationRateValueType> GetAll() =>
            Enum.GetValues(typeof(OperationRateValueType)).Cast<OperationRateValueType>().ToList();

        /// <summary>The value types of the machine kinds: the welders' types only where a welder is among them</summary>
        public static List<OperationRateValueType> GetAll(List<MachineMajorType> majorTypes) =>
            GetAll().Where(x => Info[x].GetValue<bool>("IsWelder") == false || majorTypes.Any(t => t.IsWelderGroup())).ToList();

        public static string Name(this OperationRateValueType type) => Info[type].GetValue<string>("Name");

        public static string Unit(this OperationRateValueType type) => Info[type].GetValue<string>("Unit");

        /// <summary>"name [unit]"</summary>
        public static string NameAndUnit(this OperationRateValueType type) => $"{type.Name()} [{type.Unit()}]";

        /// <summary>A PM1 (particulate) value, shown wider</summary>
        public static bool IsPm1(this OperationRateValueType type) => Info[type].GetValue<bool>("IsPm1");

        /// <summary>The value as the type shows it ("0%": a rate of 0.853 is 85%)</summary>
        public static string Format(this OperationRateValueType type, double value) => value.ToString(Info[type].GetValue<string>("Format"));

        /// <summary>The value rounded as the type shows it (a rate stays a fraction), for a spreadsheet cell</summary>
        public static double FormattedDouble(this OperationRateValueType type, double value) =>
            double.Parse(type.Format(value).TrimEnd('%'), System.Globalization.CultureInfo.CurrentCulture) / (Info[type].GetValue<string>("Format").EndsWith("%") ? 100 : 1);

        static EnumInfo<OperationRateValueType> Info { get; } = new EnumInfo<OperationRateValueType>(PipeApp.ResStr, nameof(OperationRateValueType));

        /// <summary>The threshold of a value type the server has none for.</summary>
        public static OperationRateThreshold DefaultThreshold(this OperationRateValueType type) => new OperationRateThreshold();
    }
}
