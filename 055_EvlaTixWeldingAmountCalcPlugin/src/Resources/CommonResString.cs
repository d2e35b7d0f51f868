namespace EvlaTix.WeldingAmountCalcPlugin.Resources
{
    /// <summary>The plug-in's string table (Resources/CommonResString.resx)</summary>
    internal static class CommonResString
    {
        internal static global::System.Resources.ResourceManager ResourceManager { get; } =
            new global::System.Resources.ResourceManager("EvlaTix.WeldingAmountCalcPlugin.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
