using System.Collections;

/// <summary>
/// Node built from a CacheConfig that reads remainingDays either from the first child whose esq
/// matches a fixed key or, when there are no children, from the config itself. If children exist
/// and none match, the value stays at -1.
/// </summary>
internal class ProductNode : ItemBase
{
	internal CacheLoaderBase parentNode;

	internal double remainingDays = -1.0;

	internal ProductNode(CacheConfig config, Hashtable table)
		: base(config.esr, config.esq, string.Empty, table)
	{
		if (config.ess.Count > 0)
		{
			foreach (CacheConfig child in config.ess)
			{
				if (child.esq == StringTable.erk(-510226014))
				{
					remainingDays = child.esx(0, 0);
					parentNode = null;
					break;
				}
			}
		}
		else
		{
			remainingDays = config.esx(0, 0);
			parentNode = null;
		}
	}
}
