/*
 * Holds one hob cutting-condition row for grid and graph display: per-cut machining values first,
 * then values from a standard cutting condition. Most per-cut values come as a pair, a hidden
 * sortable raw property and a visible "Str" property that passes the raw value through
 * GetDisplayValue, so the grid shows a blank wherever LatestHobCuttingCondition.IsValidValue
 * rejects the value. The standard-condition properties are hidden and mostly start at -1 or an
 * empty string. Their "Str" companions turn stored ids into names through the ToolInfos and
 * WorkMaterials lookups on CuttingCondition2Columns, or through enum name helpers.
 */
using System;
using GalleVio.SqlServerModel;
using Ralvero.Common.Data;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMV.Resources;
using GalleVio;
using EvlaTix.KMLib.ToolRelated;

namespace EvlaTix.KMV.DataSources {
    public class HobColumns : CuttingCondition2Columns, IUseBaseColumnType {
		/// <summary>
		/// Returns the parent CuttingCondition2Columns type rather than HobColumns, which is what
		/// IUseBaseColumnType exposes to its callers.
		/// </summary>
		public Type BaseType { get { return typeof(CuttingCondition2Columns); } }
		#region per Cut data

		/// <summary>
		/// Pair pattern used through this region: the raw value is hidden and sortable, and its
		/// "Str" twin is visible but not sortable. InchConvert marks length values for mm/inch
		/// conversion, so angles, counts and temperatures do not carry it.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_S_ModuleNo1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double Module { get; set; }

		/// <summary>
		/// Returns object so that one column can hold either a number or the blank string from
		/// GetDisplayValue; the Format only shapes the numeric case.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_S_ModuleNo2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object ModuleStr { get { return this.GetDisplayValue(this.Module); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_HobDiameter1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double HobOuterDiameter { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_HobDiameter2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object HobOuterDiameterStr { get { return this.GetDisplayValue(this.HobOuterDiameter); } }

		/// <summary>
		/// HobCutterNum has no "Str" twin; it is shown and sorted directly, so a rejected value is
		/// not blanked here.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_CutterNumber1, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = true)]
		public int HobCutterNum { get; set; }

		/// <summary>
		/// An angle, so it has no InchConvert even though it has the same three-decimal format as
		/// the lengths.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_PressureAngle1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		public double PressureAngle { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_PressureAngle2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object PressureAngleStr { get { return this.GetDisplayValue(this.PressureAngle); } }

		/// <summary>
		/// An integer count, so neither this nor its twin sets a Format.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_StartNumber1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true)]
		public int HobThreads { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_StartNumber2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false)]
		public object HobThreadsStr { get { return this.GetDisplayValue(this.HobThreads); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_LeadAngle1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		public double LeadAngle { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_LeadAngle2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object LeadAngleStr { get { return this.GetDisplayValue(this.LeadAngle); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_WorkpieceDiameter1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double WorkOuterDiameter { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_WorkpieceDiameter2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object WorkOuterDiameterStr { get { return this.GetDisplayValue(this.WorkOuterDiameter); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_NumberTeeth1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true)]
		public int WorkTeethNum { get; set; }

		/// <summary>
		/// No Format is set here, since the teeth count is an int and is shown as a whole
		/// number.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_NumberTeeth2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false)]
		public object WorkTeethNumStr { get { return this.GetDisplayValue(this.WorkTeethNum); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_ToothWidth1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double ToothWidth { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_ToothWidth2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object ToothWidthStr { get { return this.GetDisplayValue(this.ToothWidth); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_SecondToothWidth1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double SecondToothWidth { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_SecondToothWidth2,  ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object SecondToothWidthStr { get { return this.GetDisplayValue(this.SecondToothWidth); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_CuttingDepth1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double CuttingDepth { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_CuttingDepth2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object CuttingDepthStr { get { return this.GetDisplayValue(this.CuttingDepth); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishingAllowance1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double FinishingAllowance { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishingAllowance2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object FinishingAllowanceStr { get { return this.GetDisplayValue(this.FinishingAllowance); } }

		/// <summary>
		/// The raw shift value sets no Format, but its display twin below formats it with three
		/// decimals.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishRobShift1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true)]
		public double FinishingHobShift { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishRobShift2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object FinishingHobShiftStr { get { return this.GetDisplayValue(this.FinishingHobShift); } }

		/// <summary>
		/// GraphDisplay also makes this value plottable as a point, line and circle aggregate. Its
		/// unit is the fixed text "mm", unlike the temperature columns below.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_RoughCutAp1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[GraphDisplay(Resource = ER.cc_G_D_RoughCutAp1, Order = 1000, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double RoughCuttingDepthAp { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_RoughCutAp2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object RoughCuttingDepthApStr { get { return this.GetDisplayValue(this.RoughCuttingDepthAp); } }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishingCutAp1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true, Format="0.000")]
		[GraphDisplay(Resource=ER.cc_G_D_FinishingCutAp1, Order = 1000, Unit = "mm", IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
		[InchConvert(IsMill = true, InchUnit = "inch", MmUnit = "mm")]
		public double FinishingCuttingDepthAp { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishingCutAp2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false, Format = "0.000")]
		public object FinishingCuttingDepthApStr { get { return this.GetDisplayValue(this.FinishingCuttingDepthAp); } }

		/// <summary>
		/// The graph unit is given as a resource number, ER.AreaRoughCutHob plus one, instead of a
		/// fixed unit text.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_RoughCutCutterTemp1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true)]
		[GraphDisplay(Resource = ER.cc_G_D_RoughCutCutterTemp1, Order = 1000, UnitNo = ER.AreaRoughCutHob + 1, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
		public int RoughCuttingCutterTemp { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_RoughCutCutterTemp2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false)]
		public object RoughCuttingCutterTempStr { get { return this.GetDisplayValue(this.RoughCuttingCutterTemp); } }

		/// <summary>
		/// Same graph setup as the rough-cut temperature, but with its unit number taken from
		/// ER.AreaFinishingHob plus one.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishingCutCutterTemp1, ColumnOrder = 1000, IsDisplay = false, IsSortEnable = true)]
		[GraphDisplay(Resource = ER.cc_G_D_FinishingCutCutterTemp1, Order = 1000, UnitNo = ER.AreaFinishingHob + 1, IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
		public int FinishingCuttingCutterTemp { get; set; }

		[GridDisplay(IsDetail = false, Resource = ER.cc_G_D_FinishingCutCutterTemp2, ColumnOrder = 1000, IsDisplay = true, IsSortEnable = false)]
		public object FinishingCuttingCutterTempStr { get { return this.GetDisplayValue(this.FinishingCuttingCutterTemp); } }
		#endregion


		#region per StandardCuttingCondition
		/// <summary>
		/// The -1 default marks an id that has not been set. The "Str" lookups below receive that
		/// -1 unchanged when nothing was assigned.
		/// </summary>
		[GridDisplay(Resource="", IsDisplay=false)]public int StToolCategory { get; set; } = -1;
		[GridDisplay(Resource="", IsDisplay=false)]public int StToolSubcategory { get; set; }=-1;
		[GridDisplay(Resource="", IsDisplay=false)]public int StWorkMaterial { get; set; } =-1;
		/// <summary>
		/// These two nullable values have no default, so they stay null until set.
		/// </summary>
		[GridDisplay(Resource="", IsDisplay=false)]public double? ToolDiameter { get; set; }
		[GridDisplay(Resource="", IsDisplay=false)]public int? CutterCount { get; set; }
		[GridDisplay(Resource="", IsDisplay=false)]
		public string StToolCategoryStr {
			get {
				// Looks up the category by id and returns its name. The result of FindCategory is
				// used directly, with no null handling at this level.
				return CuttingCondition2Columns.ToolInfos.FindCategory(this.StToolCategory).GetName();
			}
		}
		[GridDisplay(Resource="", IsDisplay=false)]
		public string StToolSubcategoryStr {
			get {
				return CuttingCondition2Columns.ToolInfos.FindSubcategory(this.StToolSubcategory).GetName();
			}
		}
		[GridDisplay(Resource="", IsDisplay=false)]
		public string StWorkMaterialStr {
			get {
				// The null-conditional chain returns an empty string both when no material matches
				// the id and when the match has a null MaterialCode.
				return WorkMaterialsMixin.FindWorkMaterial(CuttingCondition2Columns.WorkMaterials, this.StWorkMaterial)?.MaterialCode ?? "";
			}
		}
		[GridDisplay(Resource = "", IsDisplay = false)] public double StandardCutSpeed { get; set; } = -1;
		[GridDisplay(Resource = "", IsDisplay = false)] public double StandardFeedPerRev { get; set; } = -1;
		[GridDisplay(Resource = "", IsDisplay = false)] public double StandardFeedPerCutter { get; set; } = -1;
		[GridDisplay(Resource = "", IsDisplay = false)]public double StToolDiaMin { get; set; }
		[GridDisplay(Resource = "", IsDisplay = false)]public double StToolDiaMax { get; set; }
		[GridDisplay(Resource = "", IsDisplay = false)]public double StLength_DiaMax { get; set; }
		[GridDisplay(Resource = "", IsDisplay = false)]public int StCuttingRoughness { get; set; } = -1;
		[GridDisplay(Resource = "", IsDisplay = false)]
		public string StCuttingRoughnessStr {
			get {
				// The int is cast to ProcessType before naming. A -1 default is still a legal cast
				// in C#, even if the enum has no member with that value.
				return ProcessTypeMixin.Name((ProcessType)this.StCuttingRoughness);
			}
		}
		[GridDisplay(Resource = "", IsDisplay = false)]public int StToolChipMaker { get; set; } = -1;
		[GridDisplay(Resource="", IsDisplay=false)]
		public string StToolChipMakerStr {
			get {
				return CuttingCondition2Columns.ToolInfos.FindManufacture(this.StToolChipMaker).GetName();
			}
		}
		[GridDisplay(Resource="", IsDisplay=false)]public string StToolModelNo { get; set; } = "";
		[GridDisplay(Resource="", IsDisplay=false)]public string StToolName { get; set; } = "";

		/// <summary>
		/// The maker id and its name column share one resource and column order 141 and are both
		/// detail columns. Only the raw id is sortable.
		/// </summary>
		[GridDisplay(IsDetail=true, Resource=ER.cc_G_D_CuttingToolMaker1, ColumnOrder=141, IsDisplay=false, IsSortEnable=true, IsObsolate=false)]
		public int StCutterHeadMaker { get; set; } = -1;
		[GridDisplay(IsDetail=true, Resource=ER.cc_G_D_CuttingToolMaker1, ColumnOrder=141, IsDisplay=false, IsSortEnable=false, IsObsolate=false)]
		public string StCutterHeadMakerStr {
			get {
				return CuttingCondition2Columns.ToolInfos.FindManufacture(this.StCutterHeadMaker).GetName();
			}
		}
		[GridDisplay(IsDetail=true, Resource=ER.cc_G_D_CuttingToolModelNo1, ColumnOrder=141, IsDisplay=false, IsSortEnable=true, IsObsolate=false)]
		public string StCutterHeadModelNo { get; set; } = "";
		[GridDisplay(Resource="", IsDisplay=false, IsSortEnable=false)]public int StToolSubstrate { get; set; } = -1;
		[GridDisplay(Resource="", IsDisplay=false)]
		public string StToolSubstrateStr {
			get {
				return CuttingCondition2Columns.ToolInfos.FindSubstrate(this.StToolSubstrate).GetName();
			}
		}
		[GridDisplay(Resource="", IsDisplay=false)]public double StandardFeedRate { get; set; } = -1;
		/// <summary>
		/// Unlike its neighbours, this id has no -1 default, so an unset row casts 0 to
		/// ToolHeadType in the name property below.
		/// </summary>
		[GridDisplay(Resource="", IsDisplay=false)]public int StCutterHeadType { get; set; }
		[GridDisplay(Resource="", IsDisplay=false)]
		public string StCutterHeadTypeStr {
			get {
				return ToolHeadTypeMixin.Name((ToolHeadType)this.StCutterHeadType);
			}
		}
		[GridDisplay(Resource="", IsDisplay=false)]public double StandardRpm { get; set; } = -1;
		[GridDisplay(Resource="", IsDisplay=false)]public string StandardCCCreator { get; set; } = "";
		/// <summary>
		/// Starts at a fixed instant at UTC offset zero, so a row whose date was never set still
		/// holds a comparable value.
		/// </summary>
		[GridDisplay(Resource="", IsDisplay=false)]public DateTimeOffset StandardCCCreateDate { get; set; } = new DateTimeOffset(2000, 1, 1, 0, 0, 0, TimeSpan.FromHours(0));
		[GridDisplay(Resource="", IsDisplay=false)]public string StandardCCCreateDateStr {
			get {
				// Any date at or before the database default date is treated as unset and shown
				// blank. Otherwise it is formatted through ToYYMMDD_HHMMSS with false.
				if(this.StandardCCCreateDate <= PipeApp.DbDefaultDateTimeOffset) {
					return "";
				}
				return this.StandardCCCreateDate.ToYYMMDD_HHMMSS(false);
			}
		}
		#endregion


		/// <summary>
		/// Takes object, so each int or double property arrives boxed. A value rejected by
		/// IsValidValue (negated through Not) gives "". For example, HobThreads = 2 gives back the
		/// int 2 when it is valid, and "" when it is not.
		/// </summary>
		private object GetDisplayValue(object value) {
			if(LatestHobCuttingCondition.IsValidValue(value).Not()) {
				return "";
			}
			// Unboxes to the exact int or double and returns it again as object, which keeps the
			// numeric type for the grid's Format. Any other type falls through to "".
			object ret = null;
			if(value is int)
				ret = (int)value;
			else if(value is double)
				ret = (double)value;
			else
				ret = "";
			return ret;
		}
	}
}
