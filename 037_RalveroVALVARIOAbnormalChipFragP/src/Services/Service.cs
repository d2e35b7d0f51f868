/*
 * Keeps only the viewer's machines that have Fanuc controls of the 3x series, or 0i controls whose
 * model is MODEL D or MODEL F, ignoring case.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.AbnormalChipFragPrgPlugin.Services
{
	static class Service
	{
		#region public

		/// <summary>
		/// 対象となる装置の情報を取得します。
		/// </summary>
		public static List<MachineInfo> GetMachineInfos()
		{
			return Program.Viewer.GetMachineInfos(false).Where(IsValidFanucType).ToList();
		}

		public static bool IsValidFanucType(MachineInfo info)
		{
			// ファナック製でなければ対象外
			if(!info.NcIsFanuc) return false;
			
			// 3x / 0i でなければ対象外
			if(!info.CncTypeForFanuc.Is3x && !info.CncTypeForFanuc.Is0i) return false;

			// A 0i control passes only with model D or F, while a control that is 3x but not 0i
			// skips this check.
			if(
				info.CncTypeForFanuc.Is0i
				&& !info.CncModel.EqualsIgnoreCase("MODEL D")
				&& !info.CncModel.EqualsIgnoreCase("MODEL F")
			) return false;
			return true;
		}

		#endregion
	}
}
