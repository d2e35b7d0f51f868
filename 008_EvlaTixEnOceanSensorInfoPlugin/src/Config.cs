using EvlaTix.KMLib.ShareConfigs;

namespace EvlaTix.EnOceanSensorInfoPlugin
{
    /// <summary>The sensor list's share file: the machines chosen (DataShareConfigBase.McIds)</summary>
    public class Config : DataShareConfigBase
    {
        public const string Guid = "3f6c2a41-8d0e-4b7a-9c55-0e1d7a2b6f90";

        protected override string DefaultPluginGuid => Guid;

        public override string FileNameHeader => "EnOceanSensorInfo";

        public override void Validate()
        {
        }
    }
}
