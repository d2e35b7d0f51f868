/*
 * Holds the settings saved for a shared program evaluation view, an Id and a nested search config,
 * and reads and writes them through an ini. Reading and writing each run the base class first,
 * then the SearchConfig child section, then the Flow bindings. Each step stops at the first one
 * that returns false.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.ShareConfigs;
using GalleVio;
using System;

namespace EvlaTix.ProgramEvaluationPlugin
{
    [System.ComponentModel.TypeConverter(typeof(Ralvero.Common.UI.CommentPropertyConverter))]
    public class ProgramEvaluationShareConfig : DataShareConfigBase
    {
        /// <summary>
        /// ViewerPlugin.ReadShareConfig compares against this value to decide whether a file
        /// belongs here, and DefaultPluginGuid returns it.
        /// </summary>
        public const string GUID = "D6A2A8D2-2CFD-4500-8840-9E765C0AAD37";

        /// <summary>
        /// 共有ＩＤ
        /// </summary>
        public string Id { get; set; }

        /// <summary>
        /// 共有用検索条件設定
        /// </summary>
        public ProgramEvaluationSearchConfig SearchConfig { get; set; } = new ProgramEvaluationSearchConfig();

        protected override TargetFormType DefaultTargetType { get { return TargetFormType.InspectionAnalysis; } }

        protected override string DefaultPluginGuid { get { return GUID; } }

        public override string FileNameHeader => "ProgramEvaluation";

         /// <summary>
         /// A new IniFlow is built on each access; it binds Id with Guid.Empty's string as its
         /// default and registers SearchConfig under its property name.
         /// </summary>
         IniFlow<ProgramEvaluationShareConfig> Flow
        {
            get
            {
                var ret = new IniFlow<ProgramEvaluationShareConfig>(this);
                ret.Add(x => x.Id, Guid.Empty.ToString());
                ret.AddChildConfig(SearchConfig, nameof(SearchConfig));
                return ret;
            }
        }

        /// <summary>
        /// The base fields are read first, and a failure in either earlier step skips Flow.Read
        /// entirely.
        /// </summary>
        protected override bool ReadInner(IniBase ini)
        {
            if (base.ReadInner(ini).Not())
            {
                return false;
            }
            if (SearchConfig.ReadChild(ini, nameof(SearchConfig)).Not())
            {
                return false;
            }
            return Flow.Read(ini);
        }

        /// <summary>
        /// Mirrors ReadInner's order, passing all through to every step.
        /// </summary>
        protected override bool WriteInner(IniBase ini, bool all)
        {
            if (base.WriteInner(ini, all).Not())
            {
                return false;
            }
            if (SearchConfig.WriteChild(ini, all, nameof(SearchConfig)).Not())
            {
                return false;
            }
            return Flow.Write(ini, all);
        }
    }
}
