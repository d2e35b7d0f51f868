namespace EvlaTix.Machine3DDatabase.Resources
{
    /// <summary>The plug-in's string table (Resources/CommonResString.resx), read through ViewerPlugin.ResStr</summary>
    internal static class CommonResString
    {
        internal static global::System.Resources.ResourceManager ResourceManager { get; } =
            new global::System.Resources.ResourceManager("EvlaTix.Machine3DDatabase.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
