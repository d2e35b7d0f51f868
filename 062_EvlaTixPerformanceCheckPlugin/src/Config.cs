/*
 * Plugin settings that read and write through a new IniFlow on each access; Validate accepts every
 * state since it checks nothing.
 */
using Ralvero.Common.Data;

namespace EvlaTix.PerformanceCheckPlugin
{
	internal class Config : ConfigBase
	{
		private IniFlow<Config> Flow { get { return new IniFlow<Config>(this); } }

		protected override bool ReadInner(IniBase ini)
		{
			return this.Flow.Read(ini);
		}
		protected override bool WriteInner(IniBase ini, bool all)
		{
			return this.Flow.Write(ini, all);
		}
		public override void Validate()
		{

		}
	}
}
