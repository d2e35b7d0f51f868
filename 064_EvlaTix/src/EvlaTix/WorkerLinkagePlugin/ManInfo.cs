/*
 * Records a span of time in which a worker is linked to a machine id, with the worker's state and
 * area link.
 */
using EvlaTix.KMLib.WorkerDataLinkages;
using System;

namespace EvlaTix.WorkerLinkagePlugin
{
	public class ManInfo
	{
		public string McId { get; set; } = "";
		public string McName { get; set; } = "";
		public DateTime BeginDate { get; set; }
		public DateTime EndDate { get; set; }
		public WorkerStateType StateType { get; set; }
		public LinkAreaInfo LinkAreaInfo { get; set; }
		/// <summary>
		/// The span is half-open: BeginDate counts as inside and EndDate does not, so back-to-back
		/// spans never both claim their shared instant.
		/// </summary>
		public bool IsInside(DateTime dateTime) => BeginDate <= dateTime && dateTime < EndDate;
	}
}
