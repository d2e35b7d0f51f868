/*
 * Defines McIdInfo, the machine key used for schedule grouping, and WorkScheduleInfo, a row of the
 * work schedule.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.OperationForecastPlugin.Schedules
{
	internal struct McIdInfo : IEquatable<McIdInfo>
	{
		public string McId { get; set; }
		public int SystemNo { get; set; }
		public string Name { get; set; }

		/// <summary>
		/// Valid only when McId is non-empty.
		/// </summary>
		public bool IsValidKey => McId.IsNullOrEmpty().Not();

		/// <summary>
		/// Name is left out, so keys with the same McId and SystemNo but different names are equal.
		/// </summary>
		public bool Equals(McIdInfo other)
		{
			return string.Equals(McId, other.McId)
				&& SystemNo == other.SystemNo;
		}

		public override bool Equals(object obj)
		{
			if (obj is McIdInfo)
			{
				return Equals((McIdInfo)obj);
			}
			return false;
		}

		public override int GetHashCode()
		{
			unchecked
			{
				// Uses the same two fields as Equals, so equal keys hash alike.
				return ((McId != null ? McId.GetHashCode() : 0) * 397) ^ SystemNo;
			}
		}
	}

	internal class WorkScheduleInfo
	{
		public DateTime ScheduleDate { get; set; }
		public WorkType WorkType { get; set; }
		public string PartsNum { get; set; }
		public string ProcessName { get; set; }
		public string McName { get; set; }
		public string WorkContent { get; set; }

		public WorkScheduleInfo()
		{
		}
	}
}
