using System;
using System.Collections.Generic;
using System.Linq;

using Ralvero.Common.Data;
using EvlaTix.EnOceanSensorDataPlugin;
using EvlaTix.KMLib;

namespace EvlaTix.AndonPlugin.Controls
{
	class DataResultFor10MinuteSteps : DataResult
	{
		public List<TimeSpan> ValidTimes => Times.TakeWhile(x => DateOnly + x < this.DateTime - StepSec.Sec()).ToList();
		public DateTime DateTime { private set; get; }

		public DataResultFor10MinuteSteps(MachineInfo mcInfo, DateTime dateTime)
			: base(mcInfo, dateTime.Date, null)
		{
			this.DateTime = dateTime;
		}

		protected override int StepSec => 10.Minute().TotalSeconds.ToInt();
	}
}
