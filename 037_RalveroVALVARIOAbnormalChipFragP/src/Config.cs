/*
 * Keeps a list of id strings that is loaded from and saved to an INI source through the base class
 * read and write hooks.
 */
using System.Collections.Generic;

namespace EvlaTix.AbnormalChipFragPrgPlugin {
	public class Config : Ralvero.Common.Data.ConfigBase {
		/// <summary>
		/// A new flow bound to this object is built on every access, so each read or write call
		/// gets its own instance.
		/// </summary>
		private Ralvero.Common.Data.IniFlow<Config> Flow {
			get {
				var f = new Ralvero.Common.Data.IniFlow<Config>(this);
				f.Add<List<string>>(x => x.McIds, new List<string>());
				return f;
            }
		}

		public override void Validate() {
		}

		protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) {
			return Flow.Read(ini);
		}
		protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) {
			return Flow.Write(ini, all);
		}

		public List<string> McIds { get; set; } = new List<string>();
	}
}
