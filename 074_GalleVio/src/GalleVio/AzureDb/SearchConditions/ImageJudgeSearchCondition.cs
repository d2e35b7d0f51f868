/*
 * Extends the photo search condition with two optional filters, on configuration name and on image
 * judge type, which are saved to and loaded from an INI store and turned into SQL WHERE fragments.
 * Reading and writing both go through GetFlow, which chains the base class flow ahead of the four
 * properties added here, so base settings are handled in the same pass. Valid rejects an enabled
 * filter whose list is empty, a case GetWheres does not check itself.
 */
using System.Collections.Generic;

using System.Linq;
using Ralvero.Common.Data;
using System.Linq.Expressions;
using Ralvero.Common;

namespace GalleVio.AzureDb.SearchConditions
{
    public class ImageJudgeSearchCondition : PhotoSearchCondition
    {
        public List<string> ConfigNames { set; get; } = new List<string>();
        public bool ConfigNameEnabled { set; get; }
        public bool JudgeTypeEnabled { set; get; }
        public List<EvlaTix.KMLL.Configs.ImageJudgeType> JudgeTypes { set; get; } = new List<EvlaTix.KMLL.Configs.ImageJudgeType>();

        /// <summary>
        /// A new flow is built on every call rather than cached. The base flow is added first, then
        /// each property here is paired with its default value.
        /// </summary>
        private IniFlow<ImageJudgeSearchCondition> GetFlow()
        {
            var flow = new IniFlow<ImageJudgeSearchCondition>(this);
            flow.AddFlow(base.GetFlow());
            flow.Add(x => x.ConfigNameEnabled, false);
            flow.Add(x => x.ConfigNames, new List<string>());
            flow.Add(x => x.JudgeTypeEnabled, false);
            flow.Add(x => x.JudgeTypes, new List<EvlaTix.KMLL.Configs.ImageJudgeType>());
            return flow;
        }

        protected override bool ReadInner(IniBase ini)
        {
            return GetFlow().Read(ini);
        }

        protected override bool WriteInner(IniBase ini, bool all)
        {
            return GetFlow().Write(ini, all);
        }

        public override bool Valid
        {
            get
            {
                // The base conditions are checked first, and any failure there makes the whole
                // condition invalid.
                if (base.Valid.Not())
                {
                    return false;
                }
                if (ConfigNameEnabled && ConfigNames.IsNullOrEmpty())
                {
                    return false;
                }
                if (JudgeTypeEnabled && JudgeTypes.IsNullOrEmpty())
                {
                    return false;
                }
                return true;
            }
        }

        public override IList<string> GetWheres(Dictionary<SqlServerModel.DataAttributeKey, List<string>> mcIds)
        {
            // The base fragments come first, and the mcIds map is passed straight through to them.
            var wheres = base.GetWheres(mcIds);
            if (ConfigNameEnabled)
            {
                wheres.Add(DbHelper.GenerateLikeStatement("ConfigName", ConfigNames));
            }
            if (JudgeTypeEnabled)
            {
                // Judge types are sent as integers, so a selection of two types becomes an IN over
                // those two numbers on JudgeType.
                wheres.Add(DbHelper.GenerateInStatement("JudgeType", JudgeTypes.ToList(x => x.ToInt())));
            }
            return wheres;
        }
    }
}
