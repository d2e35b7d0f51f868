using Ralvero.Common.Data;
using EvlaTix.KMLib.ShareConfigs;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin.Results
{
    /// <summary>The share file of an AI learning result: the key of the result the viewer opens (GUID 218ACBD1…)</summary>
    public class ResultShareConfig : DataShareConfigBase
    {
        public const string GUID = "218ACBD1-36A0-4DF1-8215-3E5AD0FEE8A4";

        public ResultShareConfig()
        {
            TargetType = TargetFormType.PluginForm;
            PluginGuid = GUID;
        }

        public override string FileNameHeader => ViewerPlugin.ResStr.Get(nameof(ResultShareConfig), 1);

        /// <summary>The learning result shared</summary>
        public LearningResultKey Key { get; set; } = LearningResultKey.Empty;

        private IniFlow<ResultShareConfig> Flow
        {
            get
            {
                var flow = new IniFlow<ResultShareConfig>(this);
                flow.AddSetGet(v => Key = new LearningResultKey(v, Key.No, Key.Id), () => Key.Name, "KeyName", () => "");
                flow.AddSetGet(v => Key = new LearningResultKey(Key.Name, v, Key.Id), () => Key.No, "KeyNo", () => 0);
                flow.AddSetGet(v => Key = new LearningResultKey(Key.Name, Key.No, v), () => Key.Id, "KeyId", () => "");
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini) => base.ReadInner(ini) && Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all) => base.WriteInner(ini, all) && Flow.Write(ini, all);
    }
}
