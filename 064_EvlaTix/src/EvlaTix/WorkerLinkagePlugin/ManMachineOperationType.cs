/*
 * Gives the plugin its own names for the operation types it tests; each maps directly to an
 * OperationType, with McOrPcOff mapping to McPcOff.
 */
using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;

namespace EvlaTix.WorkerLinkagePlugin
{
	public static class ManMachineOperationType
	{
		public static OperationType Stop => OperationType.Stop;
		public static OperationType Pause => OperationType.Pause;
		public static OperationType Process => OperationType.Process;
		public static OperationType McOrPcOff => OperationType.McPcOff;
	}
}
