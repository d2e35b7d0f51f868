/*
 * Reads a list of child ids and a parent id from a cache config and resolves them against the item
 * table in one pass.
 */
using System.Collections;
using System.Collections.Generic;

internal sealed class ReferenceListEntity : ItemBase
{
	internal List<ItemBase> Children;
	internal ItemBase Parent;
	private List<int> childIds;
	private int parentId = -1;

	internal ReferenceListEntity(CacheConfig config, Hashtable table)
		: base(config.Id, config.Text, string.Empty, table)
	{
		childIds = new List<int>();
		config.ReadIntList(0, ref childIds);
		parentId = config.ReadInt(1, 0);

		ResetResolved();
	}

	/// <summary>
	/// Ids that do not resolve are dropped. Children is rebuilt on each call, while Parent keeps
	/// its earlier value when its lookup fails.
	/// </summary>
	internal override void ResetResolved()
	{
		ItemBase item = FindById(parentId, itemTable);
		if (item != null)
			Parent = item;

		Children = new List<ItemBase>();

		foreach (int id in childIds)
		{
			item = FindById(id, itemTable);
			if (item != null)
				Children.Add(item);
		}
	}
}
