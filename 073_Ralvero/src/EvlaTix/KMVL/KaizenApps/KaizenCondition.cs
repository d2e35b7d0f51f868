/*
 * Holds one kaizen analysis selection: machine, date, graph data type, step, process key and a
 * pause-reason filter flag. IsNonFormType is true only for Step3 with the equalize or tap
 * fast-rewind potential.
 */
using System;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;

namespace EvlaTix.KMVL.KaizenApps
{
	public class KaizenCondition
	{
		public string McId { get; set; }
		public DateTime TargetDate { get; set; }
		public GraphDataType TargetDataType { get; set; }
		public KaizenStepType StepType { get; set; }
		public PipeProcessInfoKey ProcessInfo { get; set; }
		public bool PauseReasonFilterEnabled { get; set; }

		public bool IsNonFormType()
		{
			return TargetDataType.EqualsAny(GraphDataType.EqualizePotential, GraphDataType.TapFastRewindPotential)
			       && StepType == KaizenStepType.Step3;
		}
	}
}
