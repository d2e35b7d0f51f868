/*
 * Gathers the config, machines keyed by id, worker spans, multi-work entries and per-machine
 * median results, which the Excel writer reads.
 */
using EvlaTix.KMLib;
using System.Collections.Generic;

namespace EvlaTix.WorkerLinkagePlugin
{
	public class ManMachineAllResult
	{
		public ManMachineConfig Config { get; set; }
		public Dictionary<string, MachineInfo> Mcs { get; set; }
		public List<ManInfo> ManInfos { get; set; }
		public List<MultiWork> MultiWorks { get; set; }
		public Dictionary<string, ManMachineResult> MedianResult { get; set; }
	}
}
