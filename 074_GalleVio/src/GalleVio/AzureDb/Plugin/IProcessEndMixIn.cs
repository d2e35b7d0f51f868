namespace GalleVio.AzureDb.Plugin
{
    public static class IProcessEndMixIn
    {
        /// <summary>A new T holding the process end's values of the same names and types</summary>
        public static T Clone<T>(this IProcessEnd processEnd) where T : new() => Ralvero.Common.Data.NameBasedConverter.Clone<T>(processEnd);
    }
}
