/// <summary>
/// Reads an id from the config when built; ResolveEntry later looks it up in the item table.
/// </summary>
internal sealed class EntryLoader : CacheLoaderBase
{
	private CacheEntry entry;

	private int entryId = -1;

	internal EntryLoader(CacheConfig config, System.Collections.Hashtable table)
		: base(config, table)
	{
		entry = null;
		entryId = config.esy(0, 0);
	}

	internal override void ResolveEntry()
	{
		ItemBase item = FindById(entryId, itemTable);
		if (item != null)
		{
			// Becomes null if the found item is not a CacheEntry.
			entry = item as CacheEntry;
		}
	}
}
