// The welder abnormality detection's data contracts, written from their use in the welder andon (035).
using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.Enums;
using GalleVio.AzureDb;

namespace GalleVio
{
    /// <summary>A detection expression: the normal mean (mu) and spread (sigma) of each abnormality trend</summary>
    public partial class WelderAbnormalDetExpInfo
    {
        public string Id { get; set; } = "";
        public string Name { get; set; } = "";
        public double CurrentMu { get; set; }
        public double VoltMu { get; set; }
        public double LoadMu { get; set; }
        public double CurrentSigma { get; set; }
        public double VoltSigma { get; set; }
        public double LoadSigma { get; set; }

        public Dictionary<CutResultTrendType, double> ParamsMu() => ByTrend(CurrentMu, VoltMu, LoadMu);

        public Dictionary<CutResultTrendType, double> ParamsSigma() => ByTrend(CurrentSigma, VoltSigma, LoadSigma);

        internal static Dictionary<CutResultTrendType, T> ByTrend<T>(params T[] values) =>
            WelderAbnormalDetData.AbnormalLvTypes.Select((x, i) => (x, i)).ToDictionary(x => x.x, x => values[x.i]);
    }

    /// <summary>
    /// A welding robot's detection settings: whether it is on, its expression, the coefficients k of the levels
    /// (a value beyond mu ± k·sigma reaches the level), and the andon's rules: a day is a caution (warning) when at
    /// least Count of its values reach the Lv of that trend.
    /// </summary>
    public partial class WelderAbnormalPreDetConfig
    {
        public string McId { get; set; } = "";
        public bool AbnormalDetEnabled { get; set; }
        public string AbnormalDetExpId { get; set; } = "";
        public double Lv1Coeff { get; set; } = 2;
        public double Lv2Coeff { get; set; } = 3;
        public double Lv3Coeff { get; set; } = 4;
        public Dictionary<CutResultTrendType, int> CautionCountDict { get; set; } = WelderAbnormalDetExpInfo.ByTrend(1, 1, 1);
        public Dictionary<CutResultTrendType, WelderAbnormalLvType> CautionLvDict { get; set; } =
            WelderAbnormalDetExpInfo.ByTrend(WelderAbnormalLvType.Lv2, WelderAbnormalLvType.Lv2, WelderAbnormalLvType.Lv2);
        public Dictionary<CutResultTrendType, int> WarningCountDict { get; set; } = WelderAbnormalDetExpInfo.ByTrend(1, 1, 1);
        public Dictionary<CutResultTrendType, WelderAbnormalLvType> WarningLvDict { get; set; } =
            WelderAbnormalDetExpInfo.ByTrend(WelderAbnormalLvType.Lv3, WelderAbnormalLvType.Lv3, WelderAbnormalLvType.Lv3);

        /// <summary>Each trend's coefficient of each level (the same three for every trend)</summary>
        public Dictionary<CutResultTrendType, Dictionary<WelderAbnormalLvType, double>> AbnormalCoeffDict() =>
            WelderAbnormalDetData.AbnormalLvTypes.ToDictionary(x => x, x => new Dictionary<WelderAbnormalLvType, double>
            {
                { WelderAbnormalLvType.Lv1, Lv1Coeff }, { WelderAbnormalLvType.Lv2, Lv2Coeff }, { WelderAbnormalLvType.Lv3, Lv3Coeff },
            });

        public void CopyFrom(WelderAbnormalPreDetConfig src)
        {
            (McId, AbnormalDetEnabled, AbnormalDetExpId) = (src.McId, src.AbnormalDetEnabled, src.AbnormalDetExpId);
            (Lv1Coeff, Lv2Coeff, Lv3Coeff) = (src.Lv1Coeff, src.Lv2Coeff, src.Lv3Coeff);
            CautionCountDict = new Dictionary<CutResultTrendType, int>(src.CautionCountDict);
            CautionLvDict = new Dictionary<CutResultTrendType, WelderAbnormalLvType>(src.CautionLvDict);
            WarningCountDict = new Dictionary<CutResultTrendType, int>(src.WarningCountDict);
            WarningLvDict = new Dictionary<CutResultTrendType, WelderAbnormalLvType>(src.WarningLvDict);
        }
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class GetWelderAbnormalPreDetConfigsArgs
    {
        public List<string> McIds { get; set; } = new List<string>();
    }

    /// <summary>A welding robot's detection rows whose process ended in [StartDate, EndDate] (dates, both days whole)</summary>
    public partial class SearchWelderAbnormalDetDataArgs
    {
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
    }
}
