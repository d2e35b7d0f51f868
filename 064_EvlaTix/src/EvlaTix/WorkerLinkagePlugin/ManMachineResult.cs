/*
 * Classifies machine operations against the linked worker into ManMachineType categories and
 * totals their durations. SelectType picks a category from the operation type, whether the worker
 * is on this same machine, the area work type and the multi-work flag. Name, GraphLegendName and
 * Color then give its text and chart color. ManMachineResult sums element durations twice: per
 * full ManMachineElementKey into Detail, and per the coarser SimpleGroupingKey into Simple.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.WorkerDataLinkages;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

namespace EvlaTix.WorkerLinkagePlugin
{
	public static class ManMachineTypeMixin
	{
		/// <summary>
		/// This is false only for the two Unknown types and McOrPcOff, whose labels then carry no
		/// area detail.
		/// </summary>
		public static bool UseAreaInfo(this ManMachineType type)
			=> type.EqualsAny(
				ManMachineType.Process_InsideWork,
				ManMachineType.Process_OutsideWork,
				ManMachineType.Stop_InsideWork,
				ManMachineType.Stop_OutsideWork,
				ManMachineType.Stop_MultiWork,
				ManMachineType.Process_Other,
				ManMachineType.Stop_Other);

		/// <summary>
		/// A null manInfo leaves LinkAreaInfo null, which gives an Unknown type; Pause is handled
		/// like Stop. For example, a Stop with the worker on another machine gives Stop_MultiWork
		/// when isMultiState is true and Stop_Unknown when it is false.
		/// </summary>
		public static ManMachineType SelectType(string mcId, Operation operation, ManInfo manInfo, bool isMultiState)
		{
			bool isSelfMachine = mcId == manInfo?.McId;
			var workerLinkAreaInfo = manInfo?.LinkAreaInfo;

			// Only a worker linked to this same machine with an Inside, Outside or Other work type
			// yields an area type; every other case is Process_Unknown.
			if (operation.Type == ManMachineOperationType.Process)
			{
				// not exist(operator and worker) or exist(worker-operator, operator only, worker only)

				if (workerLinkAreaInfo is null) { return ManMachineType.Process_Unknown; } // not exist(operator and worker)
				else if (isSelfMachine && workerLinkAreaInfo.WorkType == AreaWorkType.Inside) { return ManMachineType.Process_InsideWork; } // exist(worker-operator pair)
				else if (isSelfMachine && workerLinkAreaInfo.WorkType == AreaWorkType.Outside) { return ManMachineType.Process_OutsideWork; } // exist(worker-operator pair)
				else if (isSelfMachine && workerLinkAreaInfo.WorkType == AreaWorkType.Other) { return ManMachineType.Process_Other; } // exist(worker-operator pair)
				else { return isSelfMachine.Not() ? ManMachineType.Process_Unknown : ManMachineType.Process_Unknown; } //**exist(operator only)** or exist(worker only)
			}
			else if (operation.Type == ManMachineOperationType.Stop || operation.Type == ManMachineOperationType.Pause)
			{
				// not exist(operator and worker) or exist(worker-operator, operator only, worker only)

				if (workerLinkAreaInfo is null) { return ManMachineType.Stop_Unknown; } // not exist(operator and worker)
				else if (isSelfMachine && workerLinkAreaInfo.WorkType == AreaWorkType.Inside) { return ManMachineType.Stop_InsideWork; } // exist(worker-operator pair)
				else if (isSelfMachine && workerLinkAreaInfo.WorkType == AreaWorkType.Outside) { return ManMachineType.Stop_OutsideWork; } // exist(worker-operator pair)
				else if (isSelfMachine && workerLinkAreaInfo.WorkType == AreaWorkType.Other) { return ManMachineType.Stop_Other; } // exist(worker-operator pair)
				else if (isSelfMachine.Not() && isMultiState) { return ManMachineType.Stop_MultiWork; } // exist(operator only)
				else if (isSelfMachine.Not() && isMultiState.Not()) { return ManMachineType.Stop_Unknown; } //**exist(operator only)** or exist(worker only) in no multi work
				else { return ManMachineType.Stop_Unknown; } // exist(worker only)
			}
			else if (operation.Type == ManMachineOperationType.McOrPcOff)
			{
				// Ignores the worker entirely; any other operation type throws
				// NotSupportedException naming the operation, work type and flag.
				return ManMachineType.McOrPcOff;
			}
			else { throw new NotSupportedException($"Not supported state. Operation={operation.Type}, AreaWorkType={workerLinkAreaInfo?.WorkType}, IsMultiState={isMultiState}"); }
		}

		/// <summary>
		/// Every enum value needs an arm here, in GraphLegendName and in Color, or
		/// NotSupportedException is thrown.
		/// </summary>
		public static string Name(this ManMachineType type)
		{
			return type switch
			{
				ManMachineType.Process_Unknown => ResStr(1),
				ManMachineType.Process_InsideWork => ResStr(2),
				ManMachineType.Process_OutsideWork => ResStr(3),
				ManMachineType.Stop_InsideWork => ResStr(4),
				ManMachineType.Stop_OutsideWork => ResStr(5),
				ManMachineType.Stop_MultiWork => ResStr(6),
				ManMachineType.Stop_Unknown => ResStr(7),
				ManMachineType.Process_Other => ResStr(8),
				ManMachineType.Stop_Other => ResStr(9),
				ManMachineType.McOrPcOff => ResStr(10),
				_ => throw new NotSupportedException()
			};
		}

		public static string GraphLegendName(this ManMachineType type)
		{
			return type switch
			{
				ManMachineType.Process_Unknown => ResStr(11),
				ManMachineType.Process_InsideWork => ResStr(12),
				ManMachineType.Process_OutsideWork => ResStr(13),
				ManMachineType.Stop_InsideWork => ResStr(14),
				ManMachineType.Stop_OutsideWork => ResStr(15),
				ManMachineType.Stop_MultiWork => ResStr(16),
				ManMachineType.Stop_Unknown => ResStr(17),
				ManMachineType.Process_Other => ResStr(18),
				ManMachineType.Stop_Other => ResStr(19),
				ManMachineType.McOrPcOff => ResStr(20),
				_ => throw new NotSupportedException()
			};
		}

		/// <summary>
		/// Process and Stop of the same area work type share the worker process color for that
		/// type, e.g. Process_InsideWork and Stop_InsideWork look alike.
		/// </summary>
		public static Color Color(this ManMachineType type)
		{
			return type switch
			{
				ManMachineType.Process_Unknown => OperationType.Process.GraphColor(),
				ManMachineType.Process_InsideWork => WorkerStateType.Process.GraphColor(AreaWorkType.Inside),
				ManMachineType.Process_OutsideWork => WorkerStateType.Process.GraphColor(AreaWorkType.Outside),
				ManMachineType.Stop_InsideWork => WorkerStateType.Process.GraphColor(AreaWorkType.Inside),
				ManMachineType.Stop_OutsideWork => WorkerStateType.Process.GraphColor(AreaWorkType.Outside),
				ManMachineType.Stop_MultiWork => System.Drawing.Color.LightGray,
				ManMachineType.Stop_Unknown => System.Drawing.Color.DimGray,
				ManMachineType.Process_Other => WorkerStateType.Process.GraphColor(AreaWorkType.Other),
				ManMachineType.Stop_Other => WorkerStateType.Process.GraphColor(AreaWorkType.Other),
				ManMachineType.McOrPcOff => OperationType.Unknown.GraphColor(),
				_ => throw new NotSupportedException()
			};
		}

		/// <summary>
		/// True for the four Process_ types only.
		/// </summary>
		public static bool IsProcess(this ManMachineType type)
			=> type.EqualsAny(
				ManMachineType.Process_Unknown,
				ManMachineType.Process_InsideWork,
				ManMachineType.Process_OutsideWork,
				ManMachineType.Process_Other);

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ManMachineType", no);
	}

	public class ManMachineResult
	{
		/// <summary>
		/// The duration is passed in rather than summed from the elements, so it need not equal the
		/// Detail total.
		/// </summary>
		public TimeSpan Duration { get; }
		public List<ManMachineElement> Detail { get; }
		public List<ManMachineElement> Simple { get; }
		public ManMachineResult(IEnumerable<ManMachineElement> elements, TimeSpan duration)
		{
			Duration = duration;
			// Materialised once, so both groupings see the same elements and the input is
			// enumerated only once.
			var elementsList = elements.ToList();
			Detail = ToGroup(elementsList, false);
			Simple = ToGroup(elementsList, true);
		}

		/// <summary>
		/// Each group keeps its first element's key and sums the durations, e.g. in Simple,
		/// Process_InsideWork for area A (10 min) and area B (20 min) becomes one 30-minute element
		/// carrying area A's key.
		/// </summary>
		private List<ManMachineElement> ToGroup(IEnumerable<ManMachineElement> elements, bool isSimple)
		{
			var group = isSimple
				? elements.GroupBy(x => x.Key.SimpleGroupingKey).Select(x => x.ToList())
				: elements.GroupBy(x => x.Key).Select(x => x.ToList());

			return group.Select(items =>
			{
				var first = items.First();
				var sum = items.Sum(x => x.Duration);
				return new ManMachineElement(first.Key, sum);
			}).ToList();
		}
	}

	/// <summary>
	/// One duration attributed to a category key; ManMachineType is forwarded from the key.
	/// </summary>
	public class ManMachineElement
	{
		public ManMachineElementKey Key { get; }
		public TimeSpan Duration { get; }
		public ManMachineType ManMachineType => Key.ManMachineType;
		public ManMachineElement(ManMachineElementKey key, TimeSpan duration)
		{
			Key = key;
			Duration = duration;
		}
	}

	public struct ManMachineElementKey : IEquatable<ManMachineElementKey>
	{
		public ManMachineType ManMachineType { get; }
		public string AreaMcId { get; }
		public string AreaMcName { get; }
		public LinkAreaInfo AreaInfo { get; }
		public bool? McIsProcessing { get; }

		/// <summary>areaMcType: what the machine of the worker's area does then (null: nothing known)</summary>
		public ManMachineElementKey(ManMachineType manMachineType, string areaMcId, string areaMcName, LinkAreaInfo areaInfo, OperationType? areaMcType)
		{
			ManMachineType = manMachineType;
			AreaMcId = areaMcId;
			AreaMcName = areaMcName;
			AreaInfo = areaInfo;
			// This is null when the area machine's operation is unknown, true only for Process,
			// and false for any other known type.
			McIsProcessing = areaMcType == null ? null : areaMcType == ManMachineOperationType.Process;
		}

		/// <summary>
		/// Areas compare by AreaId only, and AreaMcName is ignored, so two keys that differ only in
		/// machine name are equal.
		/// </summary>
		public bool Equals(ManMachineElementKey other)
			=> ManMachineType == other.ManMachineType &&
			AreaMcId == other.AreaMcId &&
			AreaInfo?.AreaId == other.AreaInfo?.AreaId &&
			McIsProcessing == other.McIsProcessing;

		public override bool Equals(object obj)
		{
			if (obj is ManMachineElementKey key)
				return Equals(key);
			return false;
		}

		public override int GetHashCode()
		{
			// Hashes the same four values that Equals compares, so equal keys hash equal for
			// GroupBy and dictionaries.
			return new { ManMachineType, AreaMcId, AreaId = AreaInfo?.AreaId, McIsProcessing }.GetHashCode();
		}

		public static bool operator ==(ManMachineElementKey k1, ManMachineElementKey k2) => k1.Equals(k2);
		public static bool operator !=(ManMachineElementKey k1, ManMachineElementKey k2) => k1.Equals(k2).Not();

		/// <summary>
		/// Stop_MultiWork stays split by area machine, area work type (not area id) and processing
		/// flag; every other type collapses to one group per type.
		/// </summary>
		public int SimpleGroupingKey
		{
			get
			{
				return ManMachineType == ManMachineType.Stop_MultiWork
					? new { ManMachineType, AreaMcId, WorkType = AreaInfo?.WorkType, McIsProcessing }.GetHashCode()
					: new { ManMachineType }.GetHashCode();
			}
		}

		/// <summary>
		/// An area type renders as name(machine processing-text(area)), where the processing text
		/// is empty when the flag is null; other types give just the name.
		/// </summary>
		public string ToStr()
		{
			string self = McIsProcessing switch
			{
				true => ResStr(1),
				false => ResStr(2),
				null => ""
			};
			string typeDetailInfo = ManMachineType.UseAreaInfo() ? "(" + AreaMcName + " " + self + "(" + AreaInfo?.Name + "))" : "";
			return ManMachineType.Name() + typeDetailInfo;
		}

		public string ToGraphLegendName()
		{
			// The legend shows only the area name, without the machine name or the processing
			// flag.
			string typeDetailInfo = ManMachineType.UseAreaInfo() ? "(" + AreaInfo?.Name + ")" : "";
			return ManMachineType.GraphLegendName() + typeDetailInfo;
		}

		/// <summary>
		/// Looks up numbered text in the "ManMachineElement" resource section.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get("ManMachineElement", no);
	}
}
