/*
 * Holds the settings of a power transition view: an aggregation unit, a date span, a grouping, a
 * list of McIds, and child sections for CO2 emission and electricity price. Each class pairs its
 * properties with default values in an IniFlow, and reads and writes through it. The transition
 * config handles its base class's values before its own. Validate snaps the span to whole
 * aggregation periods and passes each number through its range.
 */
namespace EvlaTix.PowerTransitionPlugin
{	using System;
	using System.Collections.Generic;
	using Ralvero.Common;
	using Ralvero.Common.Data;
	using EvlaTix.KMLib.ShareConfigs;
	using EvlaTix.KMVL;
	using GalleVio.AzureDb;

	public class PowerTransitionConfig : DataShareConfigBase
	{
		#region Fields
		public const string GUID = "90013585-B404-4C95-A662-258785EDC77A";
		#endregion

		#region Propertes

		#region Public
		public AggregateType AggregateType { get; set; }
		public DateTime SpanStart { get; set; }
		public DateTime SpanEnd { get; set; }
		public TransitionGroupType GroupType { get; set; }
		public List<string> McIds { get; set; } = new List<string>();
		public Co2EmissionConfig Co2Emission { get; set; } = new Co2EmissionConfig();
		public ElectricityPriceConfig ElectricityPrice { get; set; } = new ElectricityPriceConfig();
		#endregion

		#region Protected
		protected override TargetFormType DefaultTargetType => TargetFormType.PowerTransitionManager;
		protected override string DefaultPluginGuid => GUID;
		#endregion
		#endregion

		#region Constructors
		public PowerTransitionConfig()
		{
			this.Clear();
		}
		#endregion

		#region Methods

		#region Override Methods
		public override string FileNameHeader => ResStr(01);

		/// <summary>
		/// This flow is built anew on every access, so the date defaults below are computed from
		/// the clock at each read or write, not once at construction.
		/// </summary>
		IniFlow<PowerTransitionConfig> Flow
		{
			get
			{
				var flow = new IniFlow<PowerTransitionConfig>(this);
				flow.Add(x => x.AggregateType, AggregateType.Month);
				flow.Add(x => x.SpanStart, 1.Year().Ago().Date);
				flow.Add(x => x.SpanEnd, DateTime.Now.Date.AddMonths(-1));
				flow.Add(x => x.GroupType, TransitionGroupType.One);
				flow.Add(x => x.McIds, new List<string>());
				flow.AddChildConfig(this.Co2Emission, nameof(this.Co2Emission));
				flow.AddChildConfig(this.ElectricityPrice, nameof(this.ElectricityPrice));
				return flow;
			}
		}

		protected override bool ReadInner(IniBase ini)
		{
			// The base values are handled first; if they fail, this class's own values are left
			// unread and false is returned.
			if (base.ReadInner(ini).Not()) return false;
			return this.Flow.Read(ini);
		}

		protected override bool WriteInner(IniBase ini, bool all)
		{
			if (base.WriteInner(ini, all).Not()) return false;
			return this.Flow.Write(ini, all);
		}

		public override void Validate()
		{
			this.AggregateType = this.AggregateTypes.ValidateValue(this.AggregateType);

			// A Week start moves to a Sunday and a Month start to the first of its month. Other
			// aggregation types keep the day as given.
			switch (this.AggregateType)
			{
				case AggregateType.Week:	this.SpanStart = this.SpanStart.ToSunday(); break;
				case AggregateType.Month:	this.SpanStart = this.SpanStart.ToFirstDayOfMonth(); break;
			}
			this.SpanStart = this.SpanStart.Date;

			// The end is first passed through ToOver with the start and then snapped. A Week end
			// goes to a Saturday and a Month end to the last day of its month. For Month, a start
			// on the 17th becomes the 1st, and an end on the 10th of a later month becomes that
			// month's last day.
			this.SpanEnd = this.SpanEnd.ToOver(this.SpanStart);
			switch (this.AggregateType)
			{
				case AggregateType.Week:	this.SpanEnd = this.SpanEnd.ToSaturday(); break;
				case AggregateType.Month:	this.SpanEnd = this.SpanEnd.ToLastDayOfMonth(); break;
			}
			this.SpanEnd = this.SpanEnd.Date;

			// GroupType is checked against every TransitionGroupType value, as AggregateType is
			// checked against AggregateTypes above.
			this.GroupType = TransitionGroupTypeMixIn.GetAll().ValidateValue(this.GroupType);

			this.Co2Emission.Validate();
			this.ElectricityPrice.Validate();
		}
		#endregion

		/// <summary>
		/// The list of values that Validate holds AggregateType to.
		/// </summary>
		public List<AggregateType> AggregateTypes => AggregateTypeMixin.GetAllWithoutNoneAnd15Min();
		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(PowerTransitionConfig), no);
		#endregion
	}

	public class Co2EmissionConfig : ConfigBase
	{
		#region Propertes
		public bool IsEnabled { get; set; }
		public double Coefficient { get; set; }
		public Range<double> CoefficientRange => Range.New(0d, 1d, 0.0001);
		#endregion

		#region Private
		IniFlow<Co2EmissionConfig> Flow
		{
			get
			{
				var flow = new IniFlow<Co2EmissionConfig>(this);
				flow.Add(x => x.IsEnabled, false);
				flow.Add(x => x.Coefficient, 0.5);
				return flow;
			}
		}
		#endregion

		#region Methods

		#region Override Methods
		protected override string DefaultFilePath => "";
		protected override bool ReadInner(IniBase ini) => this.Flow.Read(ini);
		protected override bool WriteInner(IniBase ini, bool all) => this.Flow.Write(ini, all);
		public override void Validate()
		{
			// Coefficient is passed through the range built from 0, 1 and 0.0001. Its registered
			// default is 0.5.
			this.Coefficient = this.CoefficientRange.ValidateValue(this.Coefficient);
		}
		#endregion
		#endregion
	}

	public class ElectricityPriceConfig : ConfigBase
	{
		#region Propertes
		public bool IsEnabled { get; set; }
		public CurrencyType CurrencyType { get; set; }
		public double PricePerUnit { get; set; }
		public Range<double> PricePerUnitRange => Range.New(0d, 9999999d, 0.0001);
		#endregion

		#region Private
		IniFlow<ElectricityPriceConfig> Flow
		{
			get
			{
				var flow = new IniFlow<ElectricityPriceConfig>(this);
				flow.Add(x => x.IsEnabled, false);
				// The defaults registered with the flow are disabled, JPY and a price of 20 per
				// unit.
				flow.Add(x => x.CurrencyType, CurrencyType.JPY);
				flow.Add(x => x.PricePerUnit, 20d);
				return flow;
			}
		}
		#endregion

		#region Methods

		#region Override Methods
		protected override string DefaultFilePath => "";
		protected override bool ReadInner(IniBase ini) => this.Flow.Read(ini);
		protected override bool WriteInner(IniBase ini, bool all) => this.Flow.Write(ini, all);
		public override void Validate()
		{
			this.PricePerUnit = this.PricePerUnitRange.ValidateValue(this.PricePerUnit);
		}
		#endregion
		#endregion
	}
}
