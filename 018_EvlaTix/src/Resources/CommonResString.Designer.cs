namespace EvlaTix.KaizenApp.Resources {
    /// <summary>The plug-in's string table (keys Section_No_EN / _JP)</summary>
    internal class CommonResString {
        private static global::System.Resources.ResourceManager resourceMan;
        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("EvlaTix.KaizenApp.Resources.CommonResString", typeof(CommonResString).Assembly);
    }
}
