/*
 * Holds the selection behind an automatic forecast graph: a year-month, a location path from
 * country down to machine, the graph type and the filter level. Drill-down and drill-up build new
 * states from a Clone, so the current instance is left unchanged. Validate blanks the path fields
 * that lie below the active filter level. DisplayStr turns the path into a breadcrumb, and IsEqual
 * compares all nine properties.
 */
using System;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
	internal class AutoForecastGraphState
	{
		#region プロパティ

		public YearMonth YearMonth { get; set; } = new YearMonth(DateTime.Today);
		public string Country { get; set; } = "";
		public string Company { get; set; } = "";
		public string Factory { get; set; } = "";
		public string Building { get; set; } = "";
		public string LineName { get; set; } = "";
		public string Mc { get; set; } = "";
		public AutoForecastGraphType GraphType { get; set; }
		public ForecastGraphFilterType FilterType { get; set; }
		/// <summary>
		/// An unknown country takes priority over the filter. At the None level a resource string
		/// is returned. Otherwise the non-blank path parts are joined, so Country "JP", Company "A"
		/// and Factory "F1", with the rest blank, give "JP &gt; A &gt; F1".
		/// </summary>
		public string DisplayStr
		{
			get
			{
				if(IsUnknown)
				{
					return AppValue.UnknownDisplayStr;
				}
				if(FilterType.Equals(ForecastGraphFilterType.None))
				{
					return ResStr(1);
				}
				return (new System.Collections.Generic.List<string> { Country, Company, Factory, Building, LineName, Mc })
					.Where(x => !(x.IsNullOrWhiteSpace())).JoinStr(" > ");
			}
		}
		/// <summary>
		/// True only when YearMonth is not the default and every path part, down to Mc, is
		/// non-blank.
		/// </summary>
		public bool IsCompleted
		{
			get
			{
				if(YearMonth == default) { return false; }
				if(Country.IsNullOrWhiteSpace()) { return false; }
				if(Company.IsNullOrWhiteSpace()) { return false; }
				if(Factory.IsNullOrWhiteSpace()) { return false; }
				if(Building.IsNullOrWhiteSpace()) { return false; }
				if(LineName.IsNullOrWhiteSpace()) { return false; }
				if(Mc.IsNullOrWhiteSpace()) { return false; }
				return true;
			}
		}
		public bool IsUnknown
		{
			get
			{
				return Country == AppValue.UnknownStr;
			}
		}

		#endregion プロパティ

		public AutoForecastGraphState Clone()
		{
			return new AutoForecastGraphState
			{
				YearMonth = YearMonth,
				Country = Country,
				Company = Company,
				Factory = Factory,
				Building = Building,
				LineName = LineName,
				Mc = Mc,
				GraphType = GraphType,
				FilterType = FilterType
			};
		}

		/// <summary>
		/// Sets country, company and factory in one step and moves the filter one level down,
		/// whatever the current level is.
		/// </summary>
		public AutoForecastGraphState CreateNextState(string countryKey, string companyKey, string factoryKey)
		{
			var next = Clone();
			next.Country = countryKey;
			next.Company = companyKey;
			next.Factory = factoryKey;
			next.FilterType = FilterType.GetDownType();

			return next;
		}

		/// <summary>
		/// Choosing a month forces the single-month graph type and keeps the location path and
		/// filter level.
		/// </summary>
		public AutoForecastGraphState CreateNextState(YearMonth nextYM)
		{
			var nextState = Clone();
			nextState.YearMonth = nextYM;
			nextState.GraphType = AutoForecastGraphType.SingleMonth;
			return nextState;
		}

		/// <summary>
		/// The switch tests the old filter level, so the key fills the field for the new level: at
		/// None it becomes Factory, and at LineName it becomes Mc. Any other level throws.
		/// </summary>
		public AutoForecastGraphState CreateNextState(string nextKey)
		{
			var nextState = Clone();
			nextState.FilterType = FilterType.GetDownType();

			switch(FilterType)
			{
				case ForecastGraphFilterType.None:
					nextState.Factory = nextKey;
					break;
				case ForecastGraphFilterType.Factory:
					nextState.Building = nextKey;
					break;
				case ForecastGraphFilterType.Building:
					nextState.LineName = nextKey;
					break;
				case ForecastGraphFilterType.LineName:
					nextState.Mc = nextKey;
					break;
				default:
					throw new ArgumentOutOfRangeException();
			}
			return nextState;
		}

		/// <summary>
		/// Validate runs on the clone after the filter moves up, which clears the keys below the
		/// new level.
		/// </summary>
		public AutoForecastGraphState ToDrillUpState()
		{
			var upState = Clone();
			upState.FilterType = FilterType.GetUpType();
			upState.Validate();
			return upState;
		}

		public bool IsEqual(AutoForecastGraphState other)
		{
			if(other == null) { return false; }
			if(YearMonth != other.YearMonth) { return false; }
			if(Country != other.Country) { return false; }
			if(Company != other.Company) { return false; }
			if(Factory != other.Factory) { return false; }
			if(Building != other.Building) { return false; }
			if(LineName != other.LineName) { return false; }
			if(Mc != other.Mc) { return false; }
			if(GraphType != other.GraphType) { return false; }
			if(FilterType != other.FilterType) { return false; }
			return true;
		}

		/// <summary>
		/// Clears fields upward from Mc until the filter level is reached. At LineName only Mc is
		/// cleared; at Factory, Mc, LineName and Building are cleared; any other level blanks the
		/// whole path, Country included.
		/// </summary>
		public void Validate()
		{
			Mc = "";
			if(FilterType.Equals(ForecastGraphFilterType.LineName))
			{
				return;
			}

			LineName = "";
			if(FilterType.Equals(ForecastGraphFilterType.Building))
			{
				return;
			}

			Building = "";
			if(FilterType.Equals(ForecastGraphFilterType.Factory))
			{
				return;
			}

			Factory = "";
			Company = "";
			Country = "";
		}

		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("AutoForecastGraphState", no);
		}
	}

	internal static class AutoForecastGraphTypeMixin
	{
		public static bool IsMonthly(this AutoForecastGraphType type)
		{
			return type.Equals(AutoForecastGraphType.Monthly);
		}
		public static bool IsSingleMonth(this AutoForecastGraphType type)
		{
			return type.Equals(AutoForecastGraphType.SingleMonth);
		}
	}
}
