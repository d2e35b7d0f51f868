/*
 * Extension helpers over GraphDataType: member lists for calculation and worker data, scale
 * factors, graph colors, classification tests and resource names. GetAllCalcData keeps only types
 * that pass IsZeroValueErrType, and GetMagnification has a case for every one of them, so it never
 * throws on that list. The worker-link tests and GetAllWorkerData cover the same five worker time
 * types. GetMagnification and LinkDataName throw on types they do not list. GraphColor instead
 * falls back to a fixed color.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using static EvlaTix.KMVL.KaizenApps.GraphDataType;

namespace EvlaTix.KMVL.KaizenApps
{
	public static class GraphDataTypeMixin
	{
		/// <summary>
		/// Every member except None.
		/// </summary>
		public static List<GraphDataType> GetAllWithoutNone()
		{
			var ans = EnumMixIn.GetAll<GraphDataType>();
			ans.Remove(GraphDataType.None);
			return ans;
		}

		/// <summary>
		/// カイゼン分析計算用3C計算値に対するGraphType一覧取得
		/// </summary>
		public static List<GraphDataType> GetAllCalcData()
		{
			var ans = EnumMixIn.GetAll<GraphDataType>();
			ans.Remove(GraphDataType.None);
			ans.Remove(GraphDataType.TapFastRewindPotential);
			ans.Remove(GraphDataType.EqualizePotential);
			ans.Remove(GraphDataType.ChatterSuppressPotential);
			ans.Remove(GraphDataType.ChipFragmentPotential);
			// The enum also holds the kinds of the later steps' graphs and other names of these: only the figures that
			// GetMagnification scales are calculated, each once
			return ans.Where(IsZeroValueErrType).Distinct().ToList();
		}
		public static List<GraphDataType> GetAllWorkerData()
		{
			// These are the same five types that IsWorkerLinkDataType accepts.
			return new List<GraphDataType> { PauseLossTime, PauseWorkTime, StopLossTime, StopWorkTime, AllWorkTime };
		}

		/// <summary>
		/// Returns 60 for the process, stop and alarm types and 1.0 for the potential and worker
		/// time types. Any other type, None included, throws.
		/// </summary>
		public static double GetMagnification(this GraphDataType type)
		{
			switch (type)
			{
				case GraphDataType.Process_Weld:
				case GraphDataType.Stop:
				case GraphDataType.Stop_in_a_Program:
				case GraphDataType.Alarm:
					return 60;

				case GraphDataType.ImpPotential:
				case GraphDataType.TapFastRewindPotential:
				case GraphDataType.EqualizePotential:
				case GraphDataType.ChatterSuppressPotential:
				case GraphDataType.ChipFragmentPotential:
				case GraphDataType.AllWorkTime:
				case GraphDataType.StopLossTime:
				case GraphDataType.PauseLossTime:
				case GraphDataType.StopWorkTime:
				case GraphDataType.PauseWorkTime:
					return 1.0;

				default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}

		/// <summary>
		/// opeType only affects AllWorkTime. Every other type ignores it.
		/// </summary>
		public static Color GraphColor(this GraphDataType type, KMLib.OperationType opeType = KMLib.OperationType.Idle)
		{
			switch (type)
			{
				case GraphDataType.None: return Color.White.Blend(Color.Black, 0.2);
				case GraphDataType.Process_Weld: return KMLib.OperationType.Process.GraphColor().Blend(Color.Black, 0.25);
				case GraphDataType.PauseLossTime:
				case GraphDataType.Stop_in_a_Program: return KMLib.OperationType.Pause.GraphColor().Blend(Color.Black, 0.25);
				case GraphDataType.StopLossTime:
				case GraphDataType.Stop: return KMLib.OperationType.Stop.GraphColor().Blend(Color.Black, 0.25);
				case GraphDataType.Alarm: return Color.Orange.Blend(Color.Black, 0.25);
				case GraphDataType.ImpPotential:
				case GraphDataType.TapFastRewindPotential:
				case GraphDataType.EqualizePotential:
				case GraphDataType.ChatterSuppressPotential:
				case GraphDataType.ChipFragmentPotential: return Color.CornflowerBlue;
				case GraphDataType.AllWorkTime:
					// With the default Idle, AllWorkTime gets its own blue. For Pause, Stop or
					// Process it reuses the matching worker color, so AllWorkTime under Stop
					// matches StopWorkTime.
					if (opeType == KMLib.OperationType.Idle) { return Color.DeepSkyBlue.Blend(Color.Black, 0.25); }
					switch (opeType)
					{
						case KMLib.OperationType.Pause: return PauseWorkTimeColor;
						case KMLib.OperationType.Stop: return StopWorkTimeColor;
						case KMLib.OperationType.Process: return CutWorkTimeColor;
						default: return opeType.GraphColor().Blend(Color.Black, 0.25);
					}
				case GraphDataType.StopWorkTime: return StopWorkTimeColor;
				case GraphDataType.PauseWorkTime: return PauseWorkTimeColor;
				// Unlisted types get a fixed fallback color instead of an exception.
				default: return Color.White.Blend(Color.Black, 0.5);
			}
		}

		public static Color StopWorkTimeColor => Color.Blue.Blend(Color.Black, 0.1);
		private static Color PauseWorkTimeColor => Color.RoyalBlue;
		private static Color CutWorkTimeColor => Color.DarkCyan;

		/// <summary>
		/// This covers every type GetMagnification handles except the four potentials other than
		/// ImpPotential.
		/// </summary>
		public static bool IsZeroValueErrType(this GraphDataType type)
		{
			return type.EqualsAny(Process_Weld, Alarm, ImpPotential, Stop_in_a_Program, Stop,
				PauseLossTime, StopLossTime, PauseWorkTime, StopWorkTime, AllWorkTime);
		}

		/// <summary>
		/// Step2B⇒Typeに変換するためのもの
		/// 変換しない場合falseになる
		/// </summary>
		public static bool ToStep2BType(this GraphDataType type)
		{
			// True for Stop and for the five worker-link types.
			return type.Equals(Stop) || type.IsWorkerLinkDataType();
		}

		public static bool IsWorkerLinkDataType(this GraphDataType type)
		{
			return type.EqualsAny(PauseLossTime, PauseWorkTime, StopLossTime, StopWorkTime, AllWorkTime);
		}

		public static bool IsPauseLinkData(this GraphDataType type)
		{
			return type.EqualsAny(PauseLossTime, PauseWorkTime);
		}
		public static bool IsStopLinkData(this GraphDataType type)
		{
			return type.EqualsAny(StopLossTime, StopWorkTime);
		}

		/// <summary>
		/// Both loss types share resource 1 and both work types share resource 2. AllWorkTime is a
		/// worker-link type but still throws here.
		/// </summary>
		public static string LinkDataName(this GraphDataType type)
		{
			switch (type)
			{
				case PauseLossTime:
				case StopLossTime:
					return ResStr(1);

				case PauseWorkTime:
				case StopWorkTime:
					return ResStr(2);

				default: throw new ArgumentOutOfRangeException(nameof(type), type, null);
			}
		}

		public static bool IsPotentialType(this GraphDataType type)
		{
			return type.EqualsAny(ImpPotential, TapFastRewindPotential,
				EqualizePotential, ChatterSuppressPotential, ChipFragmentPotential);
		}

		/// <summary>
		/// Resource strings are keyed by the GraphDataType name.
		/// </summary>
		private static string ResStr(int no)
		{
			return Program.ResStr.Get(nameof(GraphDataType), no);
		}
	}
}
