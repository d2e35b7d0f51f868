namespace EvlaTix.MachineToolsGroupingPlugin
{
	/// <summary>
	/// The state of a part number's row: aggregated (editable, the default), still aggregating, or failed.
	/// </summary>
	public enum GroupingPartsNumDataState
	{
		Aggregated,
		Aggregating,
		Err,
	}
}
