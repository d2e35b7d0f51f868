/*
 * One stored URL entry with the time it was last added. Value is written to the INI through
 * Encrypto and read back through Decrypto. UpdateDate defaults to the current time, both on
 * construction and when the INI lacks the key.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.KMV.BackendWebLoadings
{
	public class BackendWebLoadingUrlConfig : ConfigBase
	{
		public string Value { get; set; }

		public BackendWebLoadingUrlConfig() : this("")
		{
		}

		public DateTime UpdateDate { get; set; } = DateTime.Now;

		public BackendWebLoadingUrlConfig(string url)
		{
			Value = url;
		}

		IniFlow<BackendWebLoadingUrlConfig> Flow
		{
			get
			{
				var ret = new IniFlow<BackendWebLoadingUrlConfig>(this);
                ret.AddRead(() =>
                {
                    Value = ret.Ini.GetValue("Value", "");
                    // An empty stored value is kept as is and not passed to Decrypto.
                    if (!Value.IsNullOrEmpty()) Value = Value.Decrypto();
                });
                ret.AddWrite(() => ret.Ini.SetValue("Value", Value.Encrypto()));

                ret.Add(x => x.UpdateDate, DateTime.Now);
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
	}
}
