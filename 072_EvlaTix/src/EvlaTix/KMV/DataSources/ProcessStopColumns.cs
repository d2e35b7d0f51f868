/*
 * Describes one row of a process-stop data source for a grid and a graph. Each public property is
 * a column, and its GridDisplay and GraphDisplay attributes say whether the column is shown,
 * sorted, formatted or offered to a graph. Raw values that are hidden in the grid are paired with
 * read-only string properties that are shown instead. The class meets IMcColumns through its
 * location and equipment properties, which CreateMachineInfo reads. It meets IWattMeterColumns
 * through explicit members that wrap its plain energy numbers into ElectricEnergyCh values with
 * only Stagnation filled in.
 */
using GalleVio.EnOceans;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMV.Columns;
using EvlaTix.KMV.DataSources;
using EvlaTix.KML;

namespace EvlaTix.KMV.DataSources
{
	/// <summary>
	/// All data sits in plain settable properties; the only computed members are the string
	/// wrappers and the explicit interface members. The Resource values given here are each
	/// distinct and run from 1 to 49, with SystemNo, SystemNoStr and TotalEnergy taking 47, 48 and
	/// 49.
	/// </summary>
	public class ProcessStopColumns : ColumnsBase, IMcColumns, IWattMeterColumns
	{
		/// <summary>
		/// Both dates are offered to a graph only as X-axis line candidates, never as Y values.
		/// </summary>
		[GridDisplay(IsDetail= false, Resource=1, ColumnOrder=1, IsDisplay = true, IsSortEnable=true, Format="yy/MM/dd HH:mm:ss")]
		[GraphDisplay(IsLineX = true)]
		public DateTime StartDate {get; set;}
		
		[GridDisplay(IsDetail= false, Resource=2, ColumnOrder=1, IsDisplay = true, IsSortEnable=true, Format="yy/MM/dd HH:mm:ss")]
		[GraphDisplay(IsLineX = true)]
		public DateTime EndDate{get; set;}
		
		/// <summary>
		/// StopTime is the only column in this class that may be both a point X and Y value and a
		/// circle aggregate, apart from TotalEnergy. Its "0.000" format is a .NET custom numeric
		/// pattern, under which 1.5 renders as 1.500.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 3, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineX = true, IsLineY = true, IsCircleAggregate = true)]
		public double StopTime {get;set;}

		/// <summary>
		/// The Prev group has eight string columns: MainPrgNo, WorkPartsName, WorkPartsNo,
		/// ProcessName, Material, HeatTreatmentSymbol, WorkId and WorkerName. The Next and TwoPrev
		/// groups repeat the same eight names. Every one of them carries the same graph flags: X
		/// line, circle group and label.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 4, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevMainPrgNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 5, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevWorkPartsName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 6, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevWorkPartsNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 7, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevProcessName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 8, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevMaterial { get; set; }

		[GridDisplay(IsDetail = false, Resource = 9, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevHeatTreatmentSymbol { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 10, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevWorkId { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 11, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string PrevWorkerName {get; set;}
		
		/// <summary>
		/// The Next group continues the Resource numbering at 12 and ends at 19.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 12, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextMainPrgNo { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 13, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextWorkPartsName { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 14, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextWorkPartsNo { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 15, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextProcessName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 16, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextMaterial { get; set; }

		[GridDisplay(IsDetail = false, Resource = 17, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextHeatTreatmentSymbol { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 18, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextWorkId { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 19, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string NextWorkerName {get; set;}

		/// <summary>
		/// The TwoPrev group takes Resource 20 to 27, directly after the Next group.
		/// </summary>
		[GridDisplay(IsDetail=false, Resource=20, ColumnOrder=1, IsDisplay=true, IsSortEnable=true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevMainPrgNo{get;set;}

		[GridDisplay(IsDetail = false, Resource = 21, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevWorkPartsName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 22, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevWorkPartsNo { get; set; }

		[GridDisplay(IsDetail = false, Resource = 23, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevProcessName { get; set; }

		[GridDisplay(IsDetail = false, Resource = 24, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevMaterial { get; set; }

		[GridDisplay(IsDetail = false, Resource = 25, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevHeatTreatmentSymbol { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 26, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevWorkId { get; set; }
		
		[GridDisplay(IsDetail = false, Resource = 27, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string TwoPrevWorkerName {get; set;}
		
		/// <summary>
		/// McId is a detail column without GraphDisplay, so no graph role is declared for it.
		/// CreateMachineInfo uses it as the key when it looks up the edit user.
		/// </summary>
		[GridDisplay(IsDetail = true, Resource = 28, ColumnOrder = 1, IsDisplay = true, IsSortEnable = true)]
		public string McId {get; set;}
		
		/// <summary>
		/// Country, Company, Factory, Building, LineName and EquipmentName are copied into
		/// MachineInfo by CreateMachineInfo. EquipmentName becomes MachineInfo.Name there.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource=29, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Country {get; set;}
		
		[GridDisplay(IsDetail = false, Resource=30, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Company {get; set;}
		
		[GridDisplay(IsDetail = false, Resource=31, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Factory {get; set;}
		
		[GridDisplay(IsDetail = false, Resource=32, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string Building {get; set;}
		
		[GridDisplay(IsDetail = false, Resource=33, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string LineName {get; set;}
		
		[GridDisplay(IsDetail = false, Resource=34, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true, IsLabel = true)]
		public string EquipmentName {get; set;}

		/// <summary>
		/// The raw number is hidden from the grid, and SystemNoStr is the displayed form.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource=47, ColumnOrder=1, IsDisplay=false, IsSortEnable=true)]	
		public int SystemNo {get;set;}

		/// <summary>
		/// Negative numbers show as an empty cell: SystemNo -1 gives "" and SystemNo 5 gives "5".
		/// Sorting is turned off on this string column.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 48, ColumnOrder = 1, IsDisplay = true, IsSortEnable = false)]
		public string SystemNoStr { get { return SystemNo >= 0 ? SystemNo.ToString() : ""; } }

		/// <summary>
		/// These equipment and logger columns can group circles and lie on an X line, but unlike
		/// the location columns they are not labels.
		/// </summary>
		[GridDisplay(IsDetail=false, Resource=35, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string EquipmentType {get; set;}
		
		[GridDisplay(IsDetail=false, Resource=36, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string MachineType {get; set;}
		
		[GridDisplay(IsDetail=false, Resource=37, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string IpAddress {get; set;}
		
		[GridDisplay(IsDetail=false, Resource=38, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string WirelessIpAddress {get; set;}
		
		[GridDisplay(IsDetail=false, Resource=39, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string LoggerVersion {get; set;}
		
		[GridDisplay(IsDetail=false, Resource=40, ColumnOrder=1, IsDisplay = true, IsSortEnable = true)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string PcName {get; set;}
		
		/// <summary>
		/// The bool is hidden from the grid. TorquePresenceStr shows its text form, produced by
		/// CommonColumns.ToTF.
		/// </summary>
		[GridDisplay(IsDetail=false, Resource=41, ColumnOrder=1, IsDisplay = false, IsSortEnable = true)]	
		public bool TorquePresence {get; set;}
		
		[GridDisplay(IsDetail=false, Resource=42, ColumnOrder=1, IsDisplay = true, IsSortEnable = false)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string TorquePresenceStr { get { return CommonColumns.ToTF(TorquePresence); } }
		
		/// <summary>
		/// The stored code is an int, which is hidden from the grid. ProcessEndTypeStr maps it
		/// through CommonColumns.To with the CutEndTypeStrings table.
		/// </summary>
		[GridDisplay(IsDetail=false, Resource=43, ColumnOrder=1, IsDisplay = false, IsSortEnable = true)]	
		public int ProcessEndType {get; set;}
		
		[GridDisplay(IsDetail=false, Resource=44, ColumnOrder=1, IsDisplay = true, IsSortEnable = false)]	
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public string ProcessEndTypeStr { get { return CommonColumns.To(ProcessEndType, CommonColumns.CutEndTypeStrings); } }

		/// <summary>
		/// The two worker-link figures are detail columns with their own ColumnOrder values, 45 and
		/// 46, where most columns here use 1.
		/// </summary>
		[GridDisplay(IsDetail=true, Resource=45, ColumnOrder=45, IsDisplay = true, IsSortEnable = true, Format="0.000")]
		[GraphDisplay(IsLineX=true, IsCircleGroup=true)]
		public double WorkerLinkOperationalLoss {get;set;}
		
		[GridDisplay(IsDetail = true, Resource = 46, ColumnOrder = 46, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplay(IsLineX = true, IsCircleGroup = true)]
		public double WorkerLinkWorkingTime { get; set; }


		/// <summary>
		/// The list defaults to an empty fixed list, so the IWattMeterColumns.Energies mapping on a
		/// newly created row yields an empty list.
		/// </summary>
		[GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
		public FixedList<double> Energies { get; set; } = new List<double>().AsFixed();
		
		/// <summary>
		/// TotalEnergy is plotted as a Y value and an aggregate, like StopTime. The
		/// IWattMeterColumns.TotalEnergy member wraps it.
		/// </summary>
		[GridDisplay(IsDetail = false, Resource = 49, ColumnOrder = 46, IsDisplay = true, IsSortEnable = true, Format = "0.000")]
		[GraphDisplay(IsPointX = true, IsPointY = true, IsLineY = true, IsCircleAggregate = true)]
		public double TotalEnergy { get; set; }

		/// <summary>
		/// WattMeterNames starts as "" so a row that was never filled still has a non-null string.
		/// </summary>
		[GridDisplay(IsDetail = true, IsDisplay = false, IsSortEnable = false)]
		public string WattMeterNames { get; set; } = "";

		/// <summary>
		/// Each access builds a new ElectricEnergyCh; for example, TotalEnergy 12.5 gives
		/// Stagnation 12.5, and every other member keeps its default.
		/// </summary>
		ElectricEnergyCh IWattMeterColumns.TotalEnergy { get { return new ElectricEnergyCh { Stagnation = TotalEnergy }; } }
		/// <summary>
		/// Each stored value is mapped to an ElectricEnergyCh whose Stagnation is that value, so
		/// [1.0, 2.5] gives two entries with Stagnation 1.0 and 2.5. The list is rebuilt on every
		/// access.
		/// </summary>
		FixedList<ElectricEnergyCh> IWattMeterColumns.Energies { get { return Energies.ToList(x => new ElectricEnergyCh { Stagnation = x }).AsFixed(); } }

		/// <summary>
		/// Of the three capability flags, only StagnationSupport reports true. This matches the
		/// wrappers above, which fill nothing but Stagnation.
		/// </summary>
		bool IWattMeterColumns.NetWorkSupport { get { return false; } }
		bool IWattMeterColumns.StagnationInWorkSupport { get { return false; } }
		bool IWattMeterColumns.StagnationSupport { get { return true; } }

		/// <summary>
		/// The graphItemInfo argument is ignored, and null is returned for every graph item.
		/// </summary>
		public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo)
		{
			return null;
		}

	}
}
