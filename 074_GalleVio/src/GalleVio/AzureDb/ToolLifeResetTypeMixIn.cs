using Ralvero.Common.Data;

namespace GalleVio.AzureDb
{
    public static class ToolLifeResetTypeMixIn
    {
        /// <summary>The name shown for a reset type (None: blank)</summary>
        public static string Name(this ToolLifeResetType type) => Info[type].GetName();

        private static EnumInfo<ToolLifeResetType> Info { get; } = new EnumInfo<ToolLifeResetType>(PipeApp.ResStr, nameof(ToolLifeResetType));
    }
}
