namespace Ralvero.Valvario.KMC.Properties
{
    /// <summary>
    /// The string tables of the client (Resources.resx, Japanese in Resources.ja.resx).
    /// </summary>
    internal static class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager =>
            resourceMan ??= new global::System.Resources.ResourceManager("Ralvero.Valvario.KMC.Properties.Resources", typeof(Resources).Assembly);
    }
}
