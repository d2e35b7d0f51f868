/*
 * Describes one row of a production-volume data source with the same attribute-driven column
 * scheme, and provides CreateMachineInfo for every IMcColumns row. CreateMachineInfo copies a
 * row's location and equipment fields into a new MachineInfo. It then fills EditUser from a
 * machine list that is fetched once through Program.Service and cached in a static Lazy. Later
 * calls reuse that list.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

using EvlaTix.KMV.Columns;
using EvlaTix.KMLib;
using EvlaTix.KML;
using GalleVio.ProductionPlans;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.DataSources
{
	/// <summary>
	/// Every string column starts as "" and ProcessEndType starts as CutEndType.Unknown, so a row
	/// that is only partly filled holds no null strings. Each column's ColumnOrder equals its
	/// Resource number.
	/// </summary>
	public class ProductionVolumeColumns : ColumnsBase, IMcColumns
	{
		[GridDisplay(IsDetail = false , Resource = 1, ColumnOrder = 1, IsDisplay=true, IsSortEnable=true, Format="yy/MM/dd HH:mm:ss")]
		[GraphDisplay(IsLineX=true)]
		public DateTime StartDate {get;set;}
		
		[GridDisplay(IsDetail=false, Resource= 2, ColumnOrder=2, IsDisplay=true, IsSortEnable=true, Format="yy/MM/dd HH:mm:ss")]
		[GraphDisplay(IsLineX=true)]
		public DateTime EndDate {get;set;}

		[GridDisplay(IsDetail=false, Resource= 3, ColumnOrder=3, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true)]
		public string ProductionPlanId{get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=4, ColumnOrder=4, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string WorkPartsNo {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=5, ColumnOrder=5, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string WorkPartsName{get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=6, ColumnOrder=6, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string ProcessName{get;set;} = "";
		
		/// <summary>
		/// The two counts are the only numeric columns here and are offered as point, Y-line and
		/// aggregate values.
		/// </summary>
		[GridDisplay(IsDetail=false, Resource=7, ColumnOrder=7, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsPointX=true, IsPointY=true, IsLineY=true, IsCircleAggregate=true)]
		public int FinishCount {get;set;}
		
		[GridDisplay(IsDetail=false, Resource=8, ColumnOrder=8, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsPointX=true, IsPointY=true, IsLineY=true, IsCircleAggregate=true)]
		public int NgCount{get;set;}
		
		[GridDisplay(IsDetail=false, Resource = 9, ColumnOrder = 9, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true)]
		public string WorkId{get;set;} = "";

		[GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 10, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsCircleGroup=true)]
		public ProductionAccumulationType ProductionAccumulationType{get;set;}
		
		/// <summary>
		/// Unlike ProcessStopColumns, this class stores the end type as the CutEndType enum and
		/// keeps no separate string wrapper.
		/// </summary>
		[GridDisplay(IsDetail=false, Resource=11, ColumnOrder = 11, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsCircleGroup=true)]
		public CutEndType ProcessEndType {get;set;} = CutEndType.Unknown;
		
		[GridDisplay(IsDetail=true, Resource=12, ColumnOrder=12, IsDisplay=true, IsSortEnable=true)]
		public string McId{get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=13, ColumnOrder=13, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string Country {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=14, ColumnOrder=14, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string Company {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=15, ColumnOrder=15, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string Factory {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=16, ColumnOrder=16, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string Building {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=17, ColumnOrder=17, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string LineName {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=18, ColumnOrder=18, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true, IsLabel=true)]
		public string EquipmentName {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=19, ColumnOrder=19, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true)]
		public string EquipmentType {get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=20, ColumnOrder=20, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true)]
		public string PcName {get;set;} = "";
		
		/// <summary>
		/// EnableSingleCotInEXCEL is set only on WorkerId in this class.
		/// </summary>
		[GridDisplay(IsDetail=false, Resource=21, ColumnOrder=21, IsDisplay=true, IsSortEnable=true, EnableSingleCotInEXCEL = true)]
		public string WorkerId{get;set;} = "";
		
		[GridDisplay(IsDetail=false, Resource=22, ColumnOrder=22, IsDisplay=true, IsSortEnable=true)]
		public string Client{get;set;} = "";

		/// <summary>
		/// The graphItemInfo argument is ignored, and null is returned for every graph item.
		/// </summary>
		public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
		{
			return null;
		}

	}

	
	/// <summary>
	/// The cached machine list is static, so all IMcColumns rows share it for the life of the
	/// process.
	/// </summary>
	internal static class IMcColumnsMixIn
	{	
		private static System.Lazy<List<GalleVio.MachineInfoKey>> McsLazy {get; set;}
		
		public static MachineInfo CreateMachineInfo(this IMcColumns obj)
		{
			// A new Lazy is made only when none exists or the existing one has no value yet. With
			// the default Lazy mode, a factory that throws keeps IsValueCreated false, so a failed
			// fetch is tried again on the next call instead of leaving the cache stuck.
			if(McsLazy == null || McsLazy.IsValueCreated.Not())
			{
				McsLazy = new System.Lazy<List<GalleVio.MachineInfoKey>>(() =>
				{
					// The fetch runs inside Program.Service.CancelableProgress, with message
					// resource 1 as its caption.
					return Program.Service.CancelableProgress(ResStr(1), () =>
					{
						return Program.Service.GetMcInfos(false, true, false, false);
					});
				});
			}
			// EquipmentType is copied into both McType and FocusType, and EquipmentName becomes
			// Name.
			var machineInfo = new MachineInfo
			{
				Country = obj.Country,
				Factory = obj.Factory,
				Building = obj.Building,
				Company = obj.Company,
				LineName = obj.LineName,
				Name = obj.EquipmentName,
				McType = obj.EquipmentType,
				McId = obj.McId,
				FocusType = obj.EquipmentType,
			};
			// Reading Value here starts the fetch on the first call. The lookup is a linear search
			// by McId, and if several entries share the McId the first one wins.
			GalleVio.MachineInfoKey key = McsLazy.Value.FirstOrDefault(x=>x.McId == obj.McId);
			// With no matching machine, EditUser keeps its default, and the other copied fields
			// are still returned.
			if(key != null)
			{
				machineInfo.EditUser = key.EditUser;
			}

			return machineInfo;
		}
		
		/// <summary>
		/// Resource strings are looked up in the "IMachineInfoCreatable" section by number.
		/// </summary>
		private static string ResStr(int no)
		{
			return Program.ResStr.Get("IMachineInfoCreatable", no);
		}
	}

}
