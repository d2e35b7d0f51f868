/*
 * Holds the settings for load equalization and saves and loads them through ConfigBase, with
 * ReadInner and WriteInner using the same ini keys. It picks which feed-rate series of a
 * DataTrends to use and caps a feed value with a per-minute limit. When the feed counts per
 * revolution, that limit is first divided by the spindle speed. Validate clamps three numeric
 * settings to fixed ranges, and ConfigToStr flattens most settings into one string.
 * LoadEqualizeOutInfo gathers the error and warning text of one equalization run.
 */
using GalleVio;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Work;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.KMV
{
    /// <summary>
    /// Settings object whose values come from ReadInner, are saved by WriteInner and are clamped by
    /// Validate and ValidateFeedRate; TargetIsM is neither read nor written here, so it keeps the
    /// constructor's false unless set by code.
    /// </summary>
    public class LoadEqualizeConditionsConfig : ConfigBase
    {
        /// <summary>
        /// 目標とする負荷の測定値種類 
        /// </summary>
        public CutResultTrendInfo TargetLoad { get; set; }

        /// <summary>
        /// 目標とする測定値
        /// </summary>
        public double TargetValue { get; set; }

        /// <summary>
        /// 目標とする負荷に対する切削速度制限有無
        /// </summary>
        public bool MaxFeedRateIsValue { get; set; }

        /// <summary>
        /// 目標とする負荷に対する切削値の切削速度倍率
        /// </summary>
        public double MaxFeedRateValue { get; set; }

        /// <summary>
        /// 目標とする負荷に対する切削速度倍率
        /// </summary>
        public double MaxFeedRateTimes { get; set; }

        /// <summary>
        /// Gコードの分割距離
        /// </summary>
        public double GCodeDevideDist { get; set; }

        /// <summary>
        /// 移動平均の計算を行うか否かのフラグ
        /// </summary>
        public bool EnabledMedian { get; set; }
        /// <summary>
        /// 5mm毎に分割するかどうかのフラグ
        /// </summary>
        public bool EnabledGCodeSplit { get; set; }

        /// <summary>
        /// 目標負荷超過時に負荷調整を行うか否かのフラグ
        /// </summary>
        public bool EnabledTargetOverEqualize { get; set; }

        /// <summary>
        /// true:送り速度[mm/min]が最小のブロックに対して切削速度の上限を設定して割り当てる。 
        /// false:時間最小のブロックに対して切削速度の上限を設定して割り当てる
        /// </summary>
        public bool FeedRateIsMin { get; set; }

        /// <summary>
        /// true:モーダル値（送り速度[mm/min]が最小のブロックの直近の値）に対して切削速度の上限を設定して割り当てる。 
        /// false:モーダル値を使わない
        /// </summary>
        public bool FeedRateIsModal { get; set; }

        /// <summary>
        /// 変更データ反映先フラグ true:M台データ  false:T台データ
        /// </summary>
        public bool TargetIsM { get; set; }

        /// <summary>
        /// 負荷均し後に回転数オーバーライドを行う
        /// FeedRateIsModal が true のとき、反映先がT台データの場合のみ使用
        /// </summary>
        public bool ModalFBackEnabled { get; set; }

        /// <summary>
        /// Cap used by ToLimitFeedRate; ReadInner defaults these to true and 0 when the keys are
        /// absent.
        /// </summary>
        public bool FeedLimitEnabled { get; set; }
        public double FeedLimitPerMin { get; set; }

        /// <summary>
        /// Saved and loaded under its own key with a default of 1.0, but not included in
        /// ConfigToStr and not clamped by Validate.
        /// </summary>
        public double NcValueMinCoeff { get; set; } = 1.0d;

        /// <summary>
        /// TargetLoad is created here so that ConfigToStr and WriteInner can read its members even
        /// before ReadInner has run.
        /// </summary>
        public LoadEqualizeConditionsConfig() : base()
        {
            this.TargetIsM = false;
            this.TargetLoad = new CutResultTrendInfo();
        }

        

        /// <summary>
        /// Each getter builds a new Range on every access; Validate passes the stored value through
        /// ValidateValue of the matching range.
        /// </summary>
        public Range<double> FeedRateValueRange { get { return new Range<double>(0.01, 99999.99, 0.01); } }

        public Range<double> FeedRateTimesRange { get { return new Range<double>(0.01, 10.00, 0.01); } }

        public Range<double> GcodeDivideDistRange { get { return new Range<double>(0.01, 999999.00, 0.01); } }


        /// <summary>
        /// Step1. Trend毎の送り速度 (Gコードから取得した速度)を適用
        /// </summary>
        public List<float> GetTargetFeedRate(LoadEqualizeFuncs.DataTrends t)
        {
            // FeedRateIsMin takes precedence, so with both flags true the FeedRate series is
            // returned; the FeedRateIsRev series is used only when both flags are false.
            return FeedRateIsMin ? t.FeedRate : FeedRateIsModal ? t.ModalF : t.FeedRateIsRev;
        }

        /// <summary>
        /// 送り速度=Rev 扱いの時 true
        /// </summary>
        public bool TargetFIsRev
        {
            get
            {
                // Matches the last branch of GetTargetFeedRate exactly, so the two must be changed
                // together or the limit unit in ToLimitFeedRate will disagree with the chosen
                // series.
                return FeedRateIsMin.Not() && FeedRateIsModal.Not();
            }
        }

        private double GetFeedLimitPerRev(float rpm)
        {
            // Turns the per-minute limit into a per-revolution one, e.g. 1200 / 600 rpm = 2.0; at
            // rpm 0 a positive limit becomes infinity, so Math.Min in the caller leaves baseFeed
            // unchanged.
            return FeedLimitPerMin / rpm;
        }

        /// <summary>
        /// Returns baseFeed when the limit is off, and otherwise the smaller of baseFeed and the
        /// limit in the unit of the chosen series. Example in rev mode: base 3.0, limit 1200 at 600
        /// rpm gives 2.0; in per-minute mode, base 1500 with limit 1200 gives 1200.
        /// </summary>
        public float ToLimitFeedRate(float baseFeed, float rpm)
        {
            if (FeedLimitEnabled.Not()) return baseFeed;
            if (TargetFIsRev)
            {
                var limit = GetFeedLimitPerRev(rpm);
                return (float)Math.Min(baseFeed, limit);
            }
            return (float)Math.Min(baseFeed, FeedLimitPerMin);
        }

        /// <summary>
        /// Produces comma-joined key=value pairs; null trend type or indices print as empty values,
        /// and Name, Unit, TargetIsM, the FeedLimit settings and NcValueMinCoeff are left out.
        /// </summary>
        public string ConfigToStr()
        {
            var tmp=new List<string>();

            tmp.Add(StringMixIn.FormatStr("{0}={1}", "TargetLoad", TargetLoad.TrendType.HasValue ? TargetLoad.TrendType.Value.Name() : ""));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "TargetAddAxisIndex", TargetLoad.AddAxisIndex.HasValue ? TargetLoad.AddAxisIndex.Value.ToString() : ""));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "TargetPmcAddressIndex", TargetLoad.PmcAddressIndex.HasValue ? TargetLoad.PmcAddressIndex.Value.ToString() : ""));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "TargetValue", TargetValue));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "MaxFeedRateIsValue", MaxFeedRateIsValue));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "MaxFeedRateTimes", MaxFeedRateTimes));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "MaxFeedRateValue", MaxFeedRateValue));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "GCodeDevideDist", GCodeDevideDist));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "EnabledMedian", EnabledMedian));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "EnabledGCodeSplit", EnabledGCodeSplit));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "EnabledTargetOverEqualize", EnabledTargetOverEqualize));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "FeedRateIsMin", FeedRateIsMin));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "FeedRateIsModal", FeedRateIsModal));
            tmp.Add(StringMixIn.FormatStr("{0}={1}", "ModalFBackEnabled", ModalFBackEnabled));
            return tmp.JoinStr(",");
        }


        protected override bool ReadInner(IniBase ini)
        {
            // When TargetType is missing the target defaults to Load, while both indices stay
            // null.
            var targetType = ini.GetValue<CutResultTrendType?>("TargetType", CutResultTrendType.Load);
            var addAxisIndex = ini.GetValue<int?>("TargetAddAxisIndex", null);
            var pmcAddressIndex = ini.GetValue<int?>("TargetPmcAddressIndex", null);
            var name = ini.GetValue<string>("TargetName", "");
            var unit = ini.GetValue<string>("TargetUnit", "");
            // TargetLoad is replaced with a new object rather than updated, so any reference to
            // the previous instance no longer reflects the loaded settings.
            this.TargetLoad =
                new CutResultTrendInfo()
                {
                    TrendType = targetType,
                    AddAxisIndex = addAxisIndex,
                    PmcAddressIndex = pmcAddressIndex,
                    Name = name,
                    Unit = unit,
                };
            this.TargetValue = ini.GetValue<double>("TargetValue", 1000);
            this.MaxFeedRateIsValue = ini.GetValue<bool>("MaxFeedRateIsValue", true);
            this.MaxFeedRateValue = ini.GetValue<double>("MaxFeedRateValue", 1000);
            this.MaxFeedRateTimes = ini.GetValue<double>("MaxFeedRateTimes", 1);
            this.GCodeDevideDist = ini.GetValue<double>("GCodeDevideDist", 5.0);                             //Gコードの分割距離
            // These two keys carry a 2 suffix that WriteInner repeats; renaming a key on only one
            // side would make the setting fall back to false on the next load.
            this.EnabledMedian = ini.GetValue<bool>("EnabledMedian2", false);                                //移動平均
            this.EnabledGCodeSplit = ini.GetValue<bool>("EnabledGCodeSplit2", false);                        //Gコード分割
            this.EnabledTargetOverEqualize = ini.GetValue<bool>("EnabledTargetOverEqualize", true);          //目標超過時に負荷調整を行うフラグ
            this.FeedRateIsMin = ini.GetValue<bool>("FeedRateIsMin", true);
            this.FeedRateIsModal = ini.GetValue<bool>("FeedRateIsModal", false);
            this.ModalFBackEnabled = ini.GetValue<bool>("ModalFBackEnabled", true);
            this.FeedLimitEnabled = ini.GetValue<bool>("FeedLimitEnabled",true);
            this.FeedLimitPerMin = ini.GetValue<double>("FeedLimitPerMin",0);
            NcValueMinCoeff = ini.GetValue<double>("NcValueMinCoeff", 1.0d);
            return true;
        }

        /// <summary>
        /// Only these three values are clamped; TargetValue, FeedLimitPerMin and NcValueMinCoeff
        /// are stored as read.
        /// </summary>
        public override void Validate()
        {
            this.MaxFeedRateValue = FeedRateValueRange.ValidateValue(MaxFeedRateValue);
            this.MaxFeedRateTimes = FeedRateTimesRange.ValidateValue(MaxFeedRateTimes);
            this.GCodeDevideDist = GcodeDivideDistRange.ValidateValue(GCodeDevideDist);
        }


        /// <summary>
        /// Writes the same keys that ReadInner reads, so a save followed by a load restores these
        /// settings, with TargetLoad split back into its five keys.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            ini.SetValue<CutResultTrendType?>("TargetType", this.TargetLoad.TrendType);
            ini.SetValue<int?>("TargetAddAxisIndex", this.TargetLoad.AddAxisIndex);
            ini.SetValue<int?>("TargetPmcAddressIndex", this.TargetLoad.PmcAddressIndex);
            ini.SetValue<string>("TargetName", this.TargetLoad.Name);
            ini.SetValue<string>("TargetUnit", this.TargetLoad.Unit);
            ini.SetValue<double>("TargetValue", this.TargetValue);
            ini.SetValue<bool>("MaxFeedRateIsValue", MaxFeedRateIsValue);
            ini.SetValue<double>("MaxFeedRateValue", this.MaxFeedRateValue);
            ini.SetValue<double>("MaxFeedRateTimes", this.MaxFeedRateTimes);
            ini.SetValue<double>("GCodeDevideDist", this.GCodeDevideDist);
            ini.SetValue<bool>("EnabledMedian2", this.EnabledMedian);
            ini.SetValue<bool>("EnabledGCodeSplit2", this.EnabledGCodeSplit);
            ini.SetValue<bool>("EnabledTargetOverEqualize", this.EnabledTargetOverEqualize);
            ini.SetValue<bool>("FeedRateIsMin", this.FeedRateIsMin);
            ini.SetValue<bool>("FeedRateIsModal", this.FeedRateIsModal);
            ini.SetValue<bool>("ModalFBackEnabled", this.ModalFBackEnabled);
            ini.SetValue<bool>("FeedLimitEnabled", this.FeedLimitEnabled);
            ini.SetValue<double>("FeedLimitPerMin", this.FeedLimitPerMin);
            ini.SetValue<double>("NcValueMinCoeff", this.NcValueMinCoeff);
            return true;
        }

        /// <summary>
        /// Lowers MaxFeedRateValue to the given ceiling, and only when the ceiling is at least 1,
        /// the maximum is given as a value and FeedRateIsMin is set. Example: 1000 with ceiling 800
        /// becomes 800, while a ceiling of 0.5 or a lower current value leaves it unchanged.
        /// </summary>
        public void ValidateFeedRate(double maxFeedRateMin)
        {
            if (maxFeedRateMin < 1) return;
            if (MaxFeedRateIsValue.Not()) return;
            if (FeedRateIsMin.Not()) return;
            if(MaxFeedRateValue > maxFeedRateMin)
            { MaxFeedRateValue = maxFeedRateMin; }
        }
    }

    /// <summary>
    /// Result holder whose lists are created in the constructor, so callers can add messages
    /// without checking for null; MaxFeedRateWarning starts as true.
    /// </summary>
    public class LoadEqualizeOutInfo {
        public bool MaxFeedRateWarning { get; set; } = true;
        public List<string> Error { get; set; }
        /// <summary>
        /// 負荷均し変更に関して、メッセージを取りまとめて通知するために使用。
        /// 負荷均し警告データを Excel に書き出す際、先頭行に書かれたり、表示タイトルとして使用される
        /// </summary>
        public List<string> Warning { get; set; }
        public LoadEqualizeOutInfo()
        {
            this.Error = new List<string>();
            this.Warning = new List<string>();
        }
    }
}
