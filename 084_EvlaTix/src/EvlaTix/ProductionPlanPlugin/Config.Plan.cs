/*
 * Groups the AppValues and Search settings under one ini-backed configuration. The constructor
 * registers each child with an IniFlow under its key, and reading, writing and validation all go
 * through that same key list.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using GalleVio.ProductionPlans;
using System.ComponentModel;

namespace EvlaTix.ProductionPlanPlugin
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	class Config : ConfigBase
	{
		public AppValuesConfig AppValues { get; } = new AppValuesConfig();

		public ProductionPlanSearchConfig Search { get; } = new ProductionPlanSearchConfig();

		private IniFlow<Config> Flow { get; }

		public Config() : base()
		{
			Flow = new IniFlow<Config>(this);
			// ConfigAndKeys builds a new list on every access, but its entries are the same
			// getter-only instances, so the children registered here are the ones Validate later
			// visits.
			foreach (var (key, config) in ConfigAndKeys)
			{
				Flow.AddChildConfig(config, key);
			}
			Clear();
		}

		protected override string DefaultFilePath => "";

		protected override bool ReadInner(IniBase ini) => Flow.Read(ini);

		protected override bool WriteInner(IniBase ini, bool all) => Flow.Write(ini, all);

		public override void Validate()
		{
			foreach (var config in ConfigAndKeys.Values())
			{
				config.Validate();
			}
		}

		private KeyValueList<string, ConfigBase> ConfigAndKeys => new KeyValueList<string, ConfigBase>()
		{
			{ "AppValues" , AppValues },
			{ "Search", Search },
		};
	}
}
