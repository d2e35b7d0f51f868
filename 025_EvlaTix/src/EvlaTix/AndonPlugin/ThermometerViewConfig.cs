/*
 * Holds thermometer graph settings with separate auto-scale and Y-axis bounds for temperature and
 * humidity, a switch between the two views, and a per-trend-type visibility table. The properties
 * near the end pick the temperature or humidity values by IsTempView, so callers read a single
 * set. All settings, including the visibility table, go through an ini flow; Validate refills an
 * empty table and bounds the axes, and Show edits a copy in a dialog.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AndonPlugin.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Controls;
using EvlaTix.ViewerPluginBase;
using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.AndonPlugin
{
	[TypeConverter(typeof(CommentPropertyConverter))]
	public class ThermometerViewConfig : ConfigBase
	{
		#region Properties

		/// <summary>
		/// Keyed by trend type; a type with no entry is treated as hidden by IsDisplayTrendType.
		/// </summary>
		public Dictionary<CutResultTrendType, bool> Visibles { get; } =
			new Dictionary<CutResultTrendType, bool>();


		public bool IsTempView { get; set; } = true;


		#region Temperature

		public bool IsTempAutoScale { get; set; }


		public double TempYAxisMin { get; set; }


		public double TempYAxisMax { get; set; }

		#endregion


		#region Humidity

		public bool IsHumiAutoScale { get; set; }


		public double HumiYAxisMin { get; set; }


		public double HumiYAxisMax { get; set; }

		#endregion

		#endregion


		#region Constructors

		/// <summary>
		/// Visibles is filled with every valid trend type set visible before the inherited Clear
		/// runs.
		/// </summary>
		public ThermometerViewConfig()
		{
			ResetVisibles();
			Clear();
		}

		#endregion


		#region Flow

		private IniFlow<ThermometerViewConfig> Flow
		{
			get
			{
				var flow = new IniFlow<ThermometerViewConfig>(this);

				flow.Add(x => x.IsTempAutoScale, true);
				flow.Add(x => x.TempYAxisMin, 0d);
				flow.Add(x => x.TempYAxisMax, 100d);

				flow.Add(x => x.IsHumiAutoScale, true);
				flow.Add(x => x.HumiYAxisMin, 0d);
				flow.Add(x => x.HumiYAxisMax, 100d);

				flow.Add(x => x.IsTempView, true);

				flow.AddDictionary(Visibles, nameof(Visibles));

				return flow;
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

		#endregion


		#region Validate

		public override void Validate()
		{
			// An empty table would hide every trend, so all valid types are made visible again.
			if (Visibles.Any().Not()) ResetVisibles();

			TempYAxisMin = TempYAxisMinRange.ValidateValue(TempYAxisMin);
			// Each maximum range starts 0.1 above the validated minimum, so the minimum is fixed
			// first; TempYAxisMin 150 gives a maximum range of 150.1 to 200.
			TempYAxisMax = TempYAxisMaxRange.ValidateValue(TempYAxisMax);

			HumiYAxisMin = HumiYAxisMinRange.ValidateValue(HumiYAxisMin);
			HumiYAxisMax = HumiYAxisMaxRange.ValidateValue(HumiYAxisMax);
		}

		public Range<double> TempYAxisMinRange => Range.New(0d, 199d, 0.1);

		public Range<double> TempYAxisMaxRange => Range.New(TempYAxisMin + 0.1, 200d, TempYAxisMinRange.Step.Value);

		public Range<double> HumiYAxisMinRange => Range.New(0d, 199d, 0.1);

		public Range<double> HumiYAxisMaxRange =>
			Range.New(HumiYAxisMin + 0.1, 200d, HumiYAxisMinRange.Step.Value);

		#endregion


		#region Clone

		public ThermometerViewConfig Clone()
		{
			var result = new ThermometerViewConfig();
			result.CopyFrom(this);
			return result;
		}

		#endregion


		#region Show

		/// <summary>
		/// valids is handed to the form; false is returned and this object kept when the dialog
		/// does not end with OK.
		/// </summary>
		public bool Show(List<(CutResultTrendType, string)> valids)
		{
			using (var form = new ThermometerViewConfigForm { Valids = valids })
			{
				form.Config.CopyFrom(this);
				if (form.ShowDialogAndDispose() != DialogResult.OK) return false;

				CopyFrom(form.Config);
			}
			return true;
		}

		#endregion


		#region Visibles

		public void ResetVisibles()
		{
			Visibles.Initialize(ValidTrendTypes.ToDictionary(x => x, _ => true));
		}

		/// <summary>
		/// The color comes from the type's position in ValidTrendTypes, temperature types first and
		/// humidity after them; a type not in that list gives index -1.
		/// </summary>
		public Color GetGraphColor(CutResultTrendType type)
		{
			return Gui.GetGraphColor(ValidTrendTypes.FindIndex(x => x == type));
		}

		public bool IsDisplayTrendType(CutResultTrendType type)
		{
			// A type is shown only when it belongs to the current view (temperature or humidity)
			// and is marked visible.
			return (IsTempView ? type.IsTemperatureN() : type.IsHumidityN()) && Visibles.ValueOrDefault(type, false);
		}

		#endregion


		#region Property for being looked from outside

		public bool IsAutoScale => IsTempView ? IsTempAutoScale : IsHumiAutoScale;


		public double YAxisMin => IsTempView ? TempYAxisMin : HumiYAxisMin;


		public double YAxisMax => IsTempView ? TempYAxisMax : HumiYAxisMax;

		public string Unit => IsTempView
			? CutResultTrendTypeMixIn.Unit(CutResultTrendTypeMixIn.TemperatureNs.First())
			: CutResultTrendTypeMixIn.Unit(CutResultTrendTypeMixIn.HumidityNs.First());

		#endregion


		#region ValidTrendTypes

		/// <summary>
		/// Builds a new list on every access, so callers may change it without altering the shared
		/// type lists.
		/// </summary>
		public static List<CutResultTrendType> ValidTrendTypes
		{
			get
			{
				var result = new List<CutResultTrendType>();
				result.AddRange(CutResultTrendTypeMixIn.TemperatureNs);
				result.AddRange(CutResultTrendTypeMixIn.HumidityNs);
				return result;
			}
		}

		#endregion
	}
}
