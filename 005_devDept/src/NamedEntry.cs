/*
 * Item built from a config with an empty marker; the config's first string becomes DisplayName.
 */
using DeployLX.Licensing.v5;

internal sealed class NamedEntry : ItemBase
{
    public string DisplayName;

    internal NamedEntry(CacheConfig config, System.Collections.Hashtable table) : base(config.Id, config.ObjectType, string.Empty, table)
    {
        DisplayName = config.GetString(0);
    }
}
