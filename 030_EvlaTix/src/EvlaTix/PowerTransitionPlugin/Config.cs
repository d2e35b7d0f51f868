/*
 * Gathers the plugin's settings into one object that reads, writes and validates three child
 * sections. The constructor registers each child with an IniFlow under a fixed section name and
 * then calls Clear. ReadInner, WriteInner and Validate each pass the work on to those children.
 */
namespace EvlaTix.PowerTransitionPlugin
{	using System;
	using System.ComponentModel;
	using Ralvero.Common;
	using Ralvero.Common.Data;
	using Ralvero.Common.UI;

	[TypeConverter(typeof(CommentPropertyConverter))]
	internal class Config : ConfigBase
	{
		#region Propertes
		IniFlow<Config> Flow { get; }
		public AppValuesConfig AppValues { get; } = new AppValuesConfig();
		public Co2EmissionConfig Co2Emission { get; } = new Co2EmissionConfig();
		public ElectricityPriceConfig ElectricityPrice { get; } = new ElectricityPriceConfig();
		#endregion

		#region Constructors
		public Config()
		{
			this.Flow = new IniFlow<Config>(this);
			// These string names set the section each child is read from and written to, so
			// renaming one moves where its values are stored.
			this.Flow.AddChildConfig(this.AppValues, "AppValues");
			this.Flow.AddChildConfig(this.Co2Emission, "Co2Emission");
			this.Flow.AddChildConfig(this.ElectricityPrice, "ElectricityPrice");

			this.Clear();
		}
		#endregion

		#region Methods

		#region Override Methods
		protected override string DefaultFilePath { get => ""; }

		protected override bool ReadInner(IniBase ini) => this.Flow.Read(ini);

		protected override bool WriteInner(IniBase ini, bool all) => this.Flow.Write(ini, all);

		public override void Validate()
		{
			this.AppValues.Validate();
			this.Co2Emission.Validate();
			this.ElectricityPrice.Validate();
		}
		#endregion
		#endregion
	}
}
