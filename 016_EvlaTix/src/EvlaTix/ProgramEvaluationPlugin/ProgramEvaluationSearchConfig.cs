/*
 * Holds the search conditions for program evaluation (date range, machine, process fields and
 * process start) and reads and writes them as ini data through an IniFlow built in the
 * constructor.
 */
#region  Using
using System;

using Ralvero.Common.Data;
using EvlaTix.KMLib;

using GalleVio;
#endregion

namespace EvlaTix.ProgramEvaluationPlugin
{
	public class ProgramEvaluationSearchConfig
		: ConfigBase
	{
		IniFlow<ProgramEvaluationSearchConfig> Flow { get; }

		public DateTime BeginDate { get; set; }
		public DateTime EndDate { get; set; }
		public MachineInfo Mc { get; set; }
		public PipeProcessInfo Process { get; set; }
		public DateTime ProcessBeginDate { get; set; }

		public ProgramEvaluationSearchConfig()
		{
			Mc = new MachineInfo();
			Process = new PipeProcessInfo(); Process.Validate();
			ProcessBeginDate = new DateTime();
			Flow = new IniFlow<ProgramEvaluationSearchConfig>(this);
			Flow.Add(x => x.BeginDate, new DateTime());
			Flow.Add(x => x.EndDate, new DateTime());
			Flow.Add(x => x.ProcessBeginDate, new DateTime(), true);
			Flow.AddChildConfig(Mc, "Mc");
			// The Process fields are stored flat under keys with the Process prefix instead of as
			// a child section.
			Flow.Add(x => x.Process.PrgName, "ProcessPrgName", "");
			Flow.Add(x => x.Process.ProcessName, "ProcessProcessName", "");
			Flow.Add(x => x.Process.PartsName, "ProcessPartsName", "");
			Flow.Add(x => x.Process.PartsNum, "ProcessPartsNum", "");
			Flow.Add(x => x.Process.Material, "ProcessMaterial", "");
			// Clear is called only after Flow is set up.
			Clear();
		}

		public void CopyFrom(ProgramEvaluationSearchConfig src)
		{
			// Mc is copied into the existing object because that object was handed to Flow, while
			// Process is replaced with a copy.
			Mc.CopyFrom(src.Mc);
			Process = new PipeProcessInfo(src.Process);
			BeginDate = src.BeginDate;
			EndDate = src.EndDate;
			ProcessBeginDate = src.ProcessBeginDate;
		}

		//! 値を保存可能な値に修正する
		public void Validated()
		{
			// Both dates are cut to midnight. If EndDate is still earlier, it is raised to
			// BeginDate, so a begin of the 6th with an end of the 5th becomes the 6th to the 6th.
			BeginDate = BeginDate.Date;
			EndDate = EndDate.Date;
			if (EndDate < BeginDate)
			{
				EndDate = BeginDate;
			}
		}

		protected override
		bool ReadInner(IniBase ini) { return Flow.Read(ini); }

		//! \param[in] all すべての値を出力するかどうか
		protected override
		bool WriteInner(IniBase ini, bool all) { return Flow.Write(ini, all); }

		public override void Validate() { }
		protected override string DefaultFilePath => "";

	}
}
