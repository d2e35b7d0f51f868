namespace EvlaTix.KMLib.ShareConfigs
{
    /// <summary>The operation tile view's share file: its machines (McIds)</summary>
    public class RealtimeOperatingStatusShareConfig : DataShareConfigBase
    {
        protected override TargetFormType DefaultTargetType => TargetFormType.RealtimeOperatingStatus;
    }
}
