/*
 * Holds the application's persisted settings and maps them to and from an INI file through an
 * IniFlow. The constructor registers child configs and custom read and write steps on the flow,
 * and ReadInner and WriteInner hand the INI to that flow. ClmEnabledList stores, for each step
 * type, a list of enabled item names under a key made from the step's ToString.
 */
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMVL;
using Steema.TeeChart;
using EvlaTix.KMLib;
using System.Drawing.Design;
using EvlaTix.KMVL.KaizenApps;
using GalleVio;
using Steema.TeeChart.Styles;

namespace EvlaTix.KaizenApp
{
    [TypeConverter(typeof(CommentPropertyConverter))]
    class Config : ConfigBase
    {
        IniFlow<Config> Flow { get; }

        /// <summary>
        /// アプリ共通設定
        /// </summary>
        public AppValuesConfig AppValues { get; } = new AppValuesConfig();

        /// <summary>
        /// 改善ステップの設定
        /// </summary>
        public KaizenStepConfig KaizenStep { get; } = new KaizenStepConfig();

        /// <summary>
        /// ステップ1の機械フィルタ設定
        /// </summary>
        public CheckedTreeViewFilterConfig Step1McFilter { get; }
            = new CheckedTreeViewFilterConfig();

        /// <summary>
        /// ステップごとの有効な項目一覧
        /// </summary>
        public Dictionary<KaizenStepType, List<string>> ClmEnabledList
        { get; set; } = new Dictionary<KaizenStepType, List<string>>();

        protected override string DefaultFilePath => "";

        public Config()
        {
            // Keys for every step type are created up front, since the read and write steps below
            // only visit keys already present.
            this.ClmEnabledList.Initialize(
                KaizenStepTypeMixIn.GetAll(), 
                x => new List<string>());

            this.Flow = new IniFlow<Config>(this);

            this.Flow.AddChildConfig(AppValues, $"{nameof(AppValues)}");
            this.Flow.AddChildConfig(KaizenStep, $"{nameof(KaizenStep)}");

            Flow.AddRead(() =>
            {
                // ToList snapshots the keys because the loop assigns into the same dictionary,
                // which would break a live key enumeration; a step missing from the INI gets an
                // empty list.
                this.ClmEnabledList.Keys.ToList().ForEach(x =>
                    this.ClmEnabledList[x] = 
                        this.Flow.Ini.GetValue(x.ToString(), new List<string>()));
            });
            Flow.AddWrite(() =>
            {
                this.ClmEnabledList.Keys.ToList().ForEach(x =>
                    this.Flow.Ini.SetValue(x.ToString(), this.ClmEnabledList[x]));
            });

            // This child is registered with an empty name, unlike the two above.
            Flow.AddChildConfig(Step1McFilter, "");
            Clear();
        }

        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }

        /// <summary>
        /// Only AppValues is validated here.
        /// </summary>
        public override void Validate()
        {
            AppValues.Validate();
        }
    }
}
