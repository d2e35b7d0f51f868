/*
 * One series of the transition chart: the energy totals of a group of machines for one operation
 * type, one value per date. The constructor keeps only aggregates whose machine id is in the
 * group, sums TotalEnergy for opType over aggregates whose AggregateFrom exactly equals each date,
 * and labels the series from the group's first machine.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;

using GalleVio.AzureDb.Plugin;
using Ralvero.Common;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL;

namespace EvlaTix.PowerTransitionPlugin
{
    internal class PowerTransitionResultItem
    {
        #region プロパティ

        public List<MachineInfo> McInfos { get; }
        public string Name { get; set; } = "";
        public Color Color { get; set; } = Color.Black;

        public List<double> Values { get; } = new List<double>();

        /// <summary>
        /// Total over all dates of this series.
        /// </summary>
        public double Sum => Values.Sum();

        #endregion

        #region コンストラクタ

        public PowerTransitionResultItem(
            PowerTransitionConfig config,
            List<MachineInfo> mcInfos,
            List<IAggregate> aggregates,
            List<DateTime> dates,
            OperationType opType)
        {
            McInfos = mcInfos;
            CreateName(config, mcInfos.FirstOrDefault(), opType);

            var mcIds = mcInfos.ToList(x => x.McId);
            aggregates = aggregates.Where(x => mcIds.Contains(x.McId)).ToList();

            foreach (var date in dates)
            {
                var sum = aggregates.Where(x => x.AggregateFrom == date).ToList().Sum(x => x.TotalEnergy.GetValue(opType));
                Values.Add(sum);
            }
        }

        private void CreateName(PowerTransitionConfig config, MachineInfo mcInfo, OperationType opType)
        {
            // With an empty machine list, every type except OpType yields a null name through the
            // null-conditional access. A type not listed here ends in the chain's Exception().
            Name = config.GroupType.Switch()
                .Case<string>(TransitionGroupType.Country, () => mcInfo?.Factory)
                .Case(TransitionGroupType.Company, () => mcInfo?.Building)
                .Case(TransitionGroupType.Factory, () => mcInfo?.LineName)
                .Case(TransitionGroupType.McName, () => mcInfo?.Name)
                .Case(TransitionGroupType.OpType, () => opType.Name())
                .Exception();
        }

        #endregion
    }
}
