namespace EvlaTix.MachineToolsGroupingPlugin
{
	/// <summary>
	/// The machine tool type the grouping screen works on; None until one is chosen.
	/// </summary>
	public enum MachineToolType
	{
		None,
		Machining,
		Lathe,
	}
}
