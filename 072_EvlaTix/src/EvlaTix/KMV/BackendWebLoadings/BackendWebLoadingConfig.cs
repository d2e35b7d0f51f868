/*
 * Holds the web-loading URL entries and maps them to an INI list named Urls, building a fresh
 * IniFlow on every read or write.
 */
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace EvlaTix.KMV.BackendWebLoadings
{
	public class BackendWebLoadingConfig : ConfigBase
	{
		private IniFlow<BackendWebLoadingConfig> Flow
		{
			get
			{
				var ret = new IniFlow<BackendWebLoadingConfig>(this);
				ret.AddConfigList(Urls, "Urls");
				return ret;
			}
		}

		protected override bool ReadInner(IniBase ini)
		{
			return Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			return Flow.Write(ini, all);
		}

		public List<BackendWebLoadingUrlConfig>Urls { get; } = new List<BackendWebLoadingUrlConfig>();
	}
}
