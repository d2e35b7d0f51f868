/*
 * Holds the energy graph view settings: auto-scale, fixed Y-axis bounds and a percent mode, read
 * from and written to an ini through a property flow. Validate keeps the bounds inside ranges
 * where the maximum range follows the current minimum, and Show edits a copy in a dialog and takes
 * it back only on OK. A static table fixes which operation rate types are graphed and the color of
 * each.
 */
using GalleVio.AzureDb;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AndonPlugin.Forms;
using EvlaTix.KMLib;
using System;
using System.Linq;
using System.Collections.Generic;
using System.ComponentModel;
using System.Xml.Serialization;
using EvlaTix.ViewerPluginBase;
using System.Drawing;
using System.Windows.Forms;

namespace EvlaTix.AndonPlugin
{
    [TypeConverter(typeof(CommentPropertyConverter))]
	public class EnergyDataViewConfig : ConfigBase
	{
		#region Properties

		public bool IsAutoScale { get; set; }


		public double YAxisMin { get; set; }


		public double YAxisMax { get; set; }


		public bool IsPercentView { get; set; }
		#endregion


		#region Constructors

		public EnergyDataViewConfig() => Clear();

		#endregion


		#region Flow

		/// <summary>
		/// Built anew on each access; each entry ties a property to its ini key, with the given
		/// default where one is passed.
		/// </summary>
		private IniFlow<EnergyDataViewConfig> Flow
		{
			get
			{
				var flow = new IniFlow<EnergyDataViewConfig>(this);

				flow.Add(x => x.IsAutoScale, true);
				flow.Add(x => x.YAxisMin, 0d);
				flow.Add(x => x.YAxisMax, 100d);
				flow.Add(x => x.IsPercentView);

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

		/// <summary>
		/// Order matters: YAxisMaxRange is derived from YAxisMin, so the minimum is fixed first;
		/// with YAxisMin 50 the maximum range starts at 50.1.
		/// </summary>
		public override void Validate()
		{
			YAxisMin = YAxisMinRange.ValidateValue(YAxisMin);
			YAxisMax = YAxisMaxRange.ValidateValue(YAxisMax);
		}

		public Range<double> YAxisMinRange => Range.New(0d, 9999999d, 0.1);

		public Range<double> YAxisMaxRange => Range.New(YAxisMin + 0.1, 10000000d, YAxisMinRange.Step.Value);

		#endregion


		#region Clone

		public EnergyDataViewConfig Clone()
		{
			var result = new EnergyDataViewConfig();
			result.CopyFrom(this);
			return result;
		}
		#endregion


		#region Show

		/// <summary>
		/// Returns false and leaves this object unchanged when the dialog ends with anything but
		/// OK.
		/// </summary>
		public bool Show()
		{
			using (var form = new EnergyDataViewConfigForm())
			{
				form.Config.CopyFrom(this);
				if (form.ShowDialogAndDispose() != DialogResult.OK) return false;

				CopyFrom(form.Config);
			}
			return true;
		}

		#endregion


		#region Graph colors

		static Dictionary<OperationRateValueType, Color> TargetTypeInfos { get; } =
			new Dictionary<OperationRateValueType, Color>
            {
                [OperationRateValueType.P1] = OperationType.P1.GraphColor(),
                [OperationRateValueType.P2] = OperationType.P2.GraphColor(),
                [OperationRateValueType.P3] = OperationType.P3.GraphColor()
            };

		public List<OperationRateValueType> TargetOpeTypes => TargetTypeInfos.Keys.ToList();

		public Color GraphColor(OperationRateValueType opeType) => TargetTypeInfos.ValueOrDefault(opeType);

		/// <summary>
		/// In percent mode the unit is "%"; otherwise it is the unit of the first graphed rate
		/// type.
		/// </summary>
		public string Unit => IsPercentView ? "%" : TargetOpeTypes.First().Unit();

		#endregion
	}
}
