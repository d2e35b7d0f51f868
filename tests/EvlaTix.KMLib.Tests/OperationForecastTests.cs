using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib.OperationForecasts;
using GalleVio;
using GalleVio.Mobile;
using GalleVio.SqlServerModel;
using Xunit;

namespace EvlaTix.KMLib.Tests
{
    public class OperationForecastTests
    {
        static McProcessModelInfo Step(string mcId, int order, bool pause, double minutes, bool edited = false, double fixedMinutes = -1)
            => new McProcessModelInfo
            {
                McId = mcId, ProcessGuid = "G-" + mcId, PartsNum = "P-1", ProcessName = "OP10", MainPrgNo = "O100",
                ExecOrder = order, IsPauseData = pause, Duration = minutes, Edited = edited, FixedDuration = fixedMinutes,
            };

        [Fact]
        public void The_forecast_finds_the_next_stop_its_length_and_the_next_work_from_the_model_and_orders_the_soonest_first()
        {
            // work 5, pause 1, work 10, pause 2 (fixed by a user to 3), work 15
            var infos = new[] { "mc-1", "mc-2" }.SelectMany(mc => new[]
            {
                Step(mc, 1, false, 5), Step(mc, 2, true, 1), Step(mc, 3, false, 10), Step(mc, 4, true, 2), Step(mc, 5, false, 15),
                Step(mc, 4, true, 2, edited: true, fixedMinutes: 3),
            }).ToList();
            var models = new McProcessModelCollection(infos);
            Assert.Equal(34, models.GetModel("mc-1", "P-1", "OP10").Duration);
            Assert.Null(models.GetModel("mc-1", "P-2", "OP10"));

            var begin = new DateTime(2026, 5, 1, 8, 0, 0);
            McStateDetail Detail(string mc, OperationType type, double opStartMinutes, double opElapsed) => new McStateDetail
            {
                McId = mc, OperationTypeValue = (int)type, PartsNum = "P-1", ProcessName = "OP10", MainProgramNo = "O100",
                CutBeginDate = begin, StartDate = begin.AddMinutes(opStartMinutes), ElapsedMinutesCurrentOperation = opElapsed,
            };
            var details = new List<McStateDetail>
            {
                Detail("mc-1", OperationType.Cut, 6, 2),      // 8 minutes in: in the second work step
                Detail("mc-2", OperationType.Pause, 16, 0.5), // half a minute into the second pause
                Detail("mc-3", OperationType.Cut, 0, 1),      // no model
            };
            var mcs = details.ToDictionary(x => x.McId, x => new MachineInfo { McId = x.McId, Name = x.McId });
            var states = McState.CalcForecastInfos(McState.CreateMcStates(details, mcs, models, null, null));

            Assert.Equal(new[] { "mc-2", "mc-1", "mc-3" }, states.Select(x => x.MachineInfo.McId));
            var working = states[1];
            Assert.Equal(3, working.CurrentModelInfo.ExecOrder);
            Assert.Equal((8.0, 3.0, 11.0), (working.TimeToNextStop.TotalMinutes, working.CurrentOrNextStoppingTime.TotalMinutes, working.NextProcessingTime.TotalMinutes));
            Assert.True(working.HasNextStop && working.HasNextProcess);
            var paused = states[0];
            Assert.Equal(4, paused.NextOrCurrentStopModel.ExecOrder);
            Assert.Equal((0.0, 2.5), (paused.TimeToNextStop.TotalMinutes, paused.CurrentOrNextStoppingTime.TotalMinutes));
            Assert.Null(states[2].McProcessModel);
            Assert.False(states[2].HasNextStop);
        }
    }
}
