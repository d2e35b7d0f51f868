namespace EvlaTix.PotentialTransitionPlugin.Resources
{
    /// <summary>The plug-in's string table (CommonResString.resx: keys "Class_No_EN"/"_JP")</summary>
    internal class CommonResString
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.PotentialTransitionPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
