/*
 * Filters the viewer's machine list to the machines this plugin accepts. These are Fanuc 3x
 * controls, Fanuc 0i model D or F controls, and any machine whose major type reports result
 * support.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio;
using static EvlaTix.ViewerPluginBase.Program;

namespace EvlaTix.HighSpeedSamplingPlugin.Services {

	static class Service {

		public static List<MachineInfo> GetMachineInfos() {
			return Viewer.GetMachineInfos(false)
				.Where(x => {
					return IsValidFanucType(x) || x.MajorType.ResultSupport();
				}).ToList();
		}

		public static bool IsValidFanucType(MachineInfo info) {
			if (!info.NcIsFanuc) {
				return false;
			}
			if (!info.CncTypeForFanuc.Is3x && !info.CncTypeForFanuc.Is0i) {
				return false;
			}
			// A 0i control passes only as model D or F, compared ignoring case. 3x controls skip
			// this check.
			if (info.CncTypeForFanuc.Is0i && !info.CncModel.EqualsIgnoreCase("MODEL D") && !info.CncModel.EqualsIgnoreCase("MODEL F")) {
				return false;
			}
			return true;
		}

	}
}
