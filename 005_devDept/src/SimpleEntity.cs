/*
 * Adds no behaviour of its own; construction goes straight to CacheLoaderBase.
 */
using System.Collections;

internal sealed class SimpleEntity : CacheLoaderBase
{
	internal SimpleEntity(CacheConfig config, Hashtable table)
		: base(config, table)
	{
	}
}
