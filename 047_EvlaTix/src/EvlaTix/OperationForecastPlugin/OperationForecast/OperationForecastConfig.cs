/*
 * Holds the settings of the operation forecast view and persists them to an INI source through an
 * IniFlow. The constructor registers each setting with its default on Flow, attaches AppValues as
 * a child config and then calls Clear. ReadInner and WriteInner hand the INI object straight to
 * Flow. Validate brings AppValues and the zoom scale back into range.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    public class OperationForecastConfig: ConfigBase
    {
        #region 設定値
        public bool ChartVisible { get; set; }
        public List<string> McIds { get; set; } = new List<string>();
        public double ChartTimeMin { get; set; } = 12.0;
        public double ChartTimeMax { get; set; } = 12.0;
        public bool IsForecastMode { get; set; } = true;
        public bool IsCompactViewMode { get; set; }
        public int McStateCtrlZoomScale { get; set; } = 100;
        public Dictionary<McStateItemType, bool> McStateItemVisibles { get; set; } = new Dictionary<McStateItemType, bool>();
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();
        #endregion

        #region 値の範囲定数
        /// <summary>X 軸下限上限の範囲</summary>
        public Range<double> ChartTimeRange => new(0.1, 12.0, 0.1);
        /// <summary>拡大率%の範囲</summary>
        public Range<int> McStateCtrlZoomScaleRange => new(50, 200, 10);
        #endregion

        IniFlow<OperationForecastConfig> Flow { get; }

        protected override string DefaultFilePath => "";

        /// <summary>設定が有効か</summary>
        public bool IsValid => McIds.Any();

        /// <summary>コンストラクタ</summary>
        public OperationForecastConfig() : base()
        {
            Flow = new IniFlow<OperationForecastConfig>(this);
            Flow.Add(x => x.McIds);
            Flow.Add(x => x.ChartVisible, false);
            // Both chart time limits default to ChartTimeRange.Max, 12.0, the same value as their
            // property initializers; ChartTimeRange builds a new Range on every access.
            Flow.Add(x => x.ChartTimeMin, ChartTimeRange.Max);
            Flow.Add(x => x.ChartTimeMax, ChartTimeRange.Max);
            Flow.Add(x => x.IsForecastMode, true);
            Flow.Add(x => x.IsCompactViewMode, false);
            Flow.Add(x => x.McStateCtrlZoomScale, 100);
            // Default visibility map: every type returned by McStateItemTypeMixIn.GetAll is keyed
            // to true, so all state items start visible.
            var mcStateItemTypeAndVisibles = McStateItemTypeMixIn.GetAll().ToDictionary(x => x, _ => true);
            Flow.Add(x => x.McStateItemVisibles, mcStateItemTypeAndVisibles);

            Flow.AddChildConfig(AppValues, nameof(AppValues));

            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        public override void Validate()
        {
            AppValues.Validate();

            // After AppValues has validated itself, the zoom scale is checked against
            // McStateCtrlZoomScaleRange, 50 to 200 in steps of 10.
            McStateCtrlZoomScale = McStateCtrlZoomScaleRange.ValidateValue(McStateCtrlZoomScale);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
    }
}
