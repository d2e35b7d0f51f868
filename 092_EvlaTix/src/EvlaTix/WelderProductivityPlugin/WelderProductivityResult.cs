/*
 * Turns the process-end records of one welder, part and process into one row of figures. The
 * identity fields come from the first record, and most per-run figures are averaged. Cycle time is
 * kept two ways: as averaged per-operation times and as a grand total. Air cut and search times
 * become shares of the summed running time, and the potentials and program evaluation scores also
 * get medians. GetValue looks up any figure by grid column or property name as an IComparable,
 * which the results list uses for sorting.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.DataSearchs;
using EvlaTix.ViewerPluginBase;
using OfficeOpenXml;

namespace EvlaTix.WelderProductivityPlugin
{
    /// <summary>
    /// 溶接生産性分析機能 検索結果
    /// </summary>
    internal class WelderProductivityResult
    {
        public string McId { get; set; } = "";
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string LineName { get; set; } = "";
        public string EquipmentName { get; } = "";
        public string PartsNo { get; } = "";
        public string ProcessName { get; } = "";
        /// <summary>
        /// Keyed by each type in OperationTypeMixIn.PrgExecTypes and filled only by the list
        /// constructor. After the parameterless constructor it is empty, so CycleTimeAvg is 0 and a
        /// cycle-time column lookup in GetValue finds no key.
        /// </summary>
        public Dictionary<OperationType, double> OperationTimes { get; } = new Dictionary<OperationType, double>();
        public int Count { get; }
        public double PlanStopCount { get; }
        public double PlanStopTime { get; }
        public double AlarmCount { get; }
        public double AlarmTime { get; }
        public double WeldingAmount { get; }
        public double ProductionEfficiency { get; }
        public double WeldingEfficiency { get; }
        /// <summary>
        /// The sum of the per-type averages equals the mean per-run cycle time. For example, runs
        /// {A:1, B:2} and {A:3, B:4} give averages 2 and 3, and their sum 5 is the mean of 3 and 7.
        /// </summary>
        public double CycleTimeAvg => OperationTimes.Sum(x => x.Value);
        /// <summary>
        /// Total over all runs rather than an average; for the two runs above it is 10.
        /// </summary>
        public double CycleTimeSum { get; }
        public double CycleTimeExcessRate { get; }
        public double AlarmFrequency { get; }
        public double ArcTimeRate { get; }
        public double AirCutF1Rate { get; }
        public double AirCutF2Rate { get; }
        public double AirCutF3Rate { get; }
        public double AirCutF4Rate { get; }
        public double Search0To20Rate { get; }
        public double Search20To40Rate { get; }
        public double Search40To60Rate { get; }
        public double Search60Rate { get; }
        public double RunningTime { get; }
        public double PotentialAirCut { get; }
        public double PotentialAirCutMedian { get; }
        public double PotentialSearch40 { get; }
        public double PotentialSearch40Median { get; }
        public double PotentialSearch60 { get; }
        public double PotentialSearch60Median { get; }
        public double PotentialPositionerParallel { get; }
        public double PotentialPositionerParallelMedian { get; }
        public double PotentialWelding { get; }
        public double PotentialWeldingMedian { get; }
        public double ImpPotential { get; }
        public double ImpPotentialMedian { get; }
        /// <summary>
        /// Each key is the lower bound of a set current band, with int.MinValue holding the band
        /// under 200 and 550 holding 550 and over. The constructor only overwrites the values of
        /// these nine keys.
        /// </summary>
        public Ralvero.Common.Data.FixedDictionary<int, double> SetCurrentTimes { get; } = new List<int>
        {
            int.MinValue,
            200,
            250,
            300,
            350,
            400,
            450,
            500,
            550,
        }.ToDictionary(x => x, _ => 0.0).AsFixed();
        public double SetCurrent200UnderTime => SetCurrentTimes[int.MinValue];
        public double SetCurrent200To250Time => SetCurrentTimes[200];
        public double SetCurrent250To300Time => SetCurrentTimes[250];
        public double SetCurrent300To350Time => SetCurrentTimes[300];
        public double SetCurrent350To400Time => SetCurrentTimes[350];
        public double SetCurrent400To450Time => SetCurrentTimes[400];
        public double SetCurrent450To500Time => SetCurrentTimes[450];
        public double SetCurrent500To550Time => SetCurrentTimes[500];
        public double SetCurrent550OverTime => SetCurrentTimes[550];
        /// <summary>
        /// The grouped records exactly as passed to the constructor.
        /// </summary>
        public List<GalleVio.AzureDb.Plugin.IProcessEnd> Items { get; } = new List<GalleVio.AzureDb.Plugin.IProcessEnd>();
        /// <summary>
        /// Medians of integer scores, truncated to int by the constructor.
        /// </summary>
        public int ProgramEvaluatioMedianOfTotal { get; set; }
        public int ProgramEvaluatioMedianOfCycleTime { get; set; }
        public int ProgramEvaluatioMedianOfPrg { get; set; }
        public int ProgramEvaluatioMedianOfFeature { get; set; }
        public int ProgramEvaluatioMedianOfComment { get; set; }

        public WelderProductivityResult()
        {
        }

        /// <summary>
        /// The result of one welder's part and process: its runs' average times (minutes) and figures, the totals of
        /// the cycle times, the air cut, search and set current bands' shares of the running time and the potentials' medians
        /// </summary>
        public WelderProductivityResult(List<GalleVio.AzureDb.Plugin.IProcessEnd> items)
        {
            Items.AddRange(items);
            // The list must not be empty: First and Average both throw on an empty list. The
            // identity fields are read from the first record only.
            var first = items.First();
            (McId, Country, Company, Factory, Building, LineName) = (first.McId, first.Country, first.Company, first.Factory, first.Building, first.LineName);
            (EquipmentName, PartsNo, ProcessName) = (first.EquipmentName, first.WorkPartsNo, first.ProcessName);
            Count = items.Count;
            foreach (var type in OperationTypeMixIn.PrgExecTypes)
            {
                // Average of this operation type's time over all runs.
                OperationTimes[type] = items.Average(x => x.GetTime(type));
            }
            // Passes x.GetTime as a method group, so each run's cycle time is summed and then all
            // runs are added together.
            CycleTimeSum = items.Sum(x => OperationTypeMixIn.PrgExecTypes.Sum(x.GetTime));
            PlanStopCount = items.Average(x => x.PlanStopCount);
            PlanStopTime = items.Average(x => x.PlanStopTime);
            AlarmCount = items.Average(x => x.AlarmCount);
            AlarmTime = items.Average(x => x.ErrorStopTime);
            WeldingAmount = items.Average(x => x.WeldingAmount);
            ProductionEfficiency = items.Average(x => x.ProductionEfficiency);
            WeldingEfficiency = items.Average(x => x.WeldingEfficiency);
            CycleTimeExcessRate = items.Average(x => x.CycleTimeExcessRate);
            AlarmFrequency = items.Average(x => x.AlarmFrequency);
            ArcTimeRate = items.Average(x => x.ArcTimeRate);
            RunningTime = items.Average(x => x.RunningTime);
            // Share divides a band's summed time by the summed running time, so each rate is
            // time-weighted rather than a mean of per-run rates. For example, 10 of 100 and 30 of
            // 300 give 40/400 = 0.1. When the running time is 0 the rate is 0 instead of a
            // division by zero.
            var running = items.Sum(x => x.RunningTime);
            double Share(Func<GalleVio.AzureDb.Plugin.IProcessEnd, double> time) => running > 0 ? items.Sum(time) / running : 0;
            (AirCutF1Rate, AirCutF2Rate, AirCutF3Rate, AirCutF4Rate) = (Share(x => x.AirCutF1Time), Share(x => x.AirCutF2Time), Share(x => x.AirCutF3Time), Share(x => x.AirCutF4Time));
            (Search0To20Rate, Search20To40Rate, Search40To60Rate, Search60Rate) = (Share(x => x.Search0To20Time), Share(x => x.Search20To40Time), Share(x => x.Search40To60Time), Share(x => x.Search60Time));
            // Copies the keys before the loop writes back into the same dictionary.
            foreach (var band in SetCurrentTimes.Keys.ToList())
            {
                // A run without this band counts as 0, so the average is still taken over every
                // run.
                SetCurrentTimes[band] = items.Average(x => x.SetCurrentTimes.ValueOrDefault(band, 0));
            }
            (PotentialAirCut, PotentialAirCutMedian) = (items.Average(x => x.PotentialAirCut), Median(items.Select(x => x.PotentialAirCut)));
            (PotentialSearch40, PotentialSearch40Median) = (items.Average(x => x.PotentialSearch40), Median(items.Select(x => x.PotentialSearch40)));
            (PotentialSearch60, PotentialSearch60Median) = (items.Average(x => x.PotentialSearch60), Median(items.Select(x => x.PotentialSearch60)));
            (PotentialPositionerParallel, PotentialPositionerParallelMedian) = (items.Average(x => x.PotentialPositionerParallel), Median(items.Select(x => x.PotentialPositionerParallel)));
            (PotentialWelding, PotentialWeldingMedian) = (items.Average(x => x.PotentialWelding), Median(items.Select(x => x.PotentialWelding)));
            (ImpPotential, ImpPotentialMedian) = (items.Average(x => x.ImpPotential), Median(items.Select(x => x.ImpPotential)));
            // An even count can give a half value, which the cast truncates: scores 3 and 4 give
            // 3.5 and then 3.
            ProgramEvaluatioMedianOfTotal = (int)Median(items.Select(x => (double)x.ProgramEvaluatioOfTotal));
            ProgramEvaluatioMedianOfCycleTime = (int)Median(items.Select(x => (double)x.ProgramEvaluatioOfCycleTime));
            ProgramEvaluatioMedianOfPrg = (int)Median(items.Select(x => (double)x.ProgramEvaluatioOfPrg));
            ProgramEvaluatioMedianOfFeature = (int)Median(items.Select(x => (double)x.ProgramEvaluatioOfFeature));
            ProgramEvaluatioMedianOfComment = (int)Median(items.Select(x => (double)x.ProgramEvaluatioOfComment));
        }

        /// <summary>The middle value (the mean of the two middle ones of an even count)</summary>
        static double Median(IEnumerable<double> values)
        {
            var sorted = values.OrderBy(x => x).ToList();
            // For 5 values both indices are 2; for 4 values they are 1 and 2, so the mean of the
            // two middle values is taken. An empty input throws, because index 0 does not exist.
            return (sorted[(sorted.Count - 1) / 2] + sorted[sorted.Count / 2]) / 2;
        }

        public IComparable GetValue(WelderProductivityGridDisplayInfo col)
        {
            // A column tied to an operation type reads the averaged time from OperationTimes; any
            // other column is looked up by its property name.
            if (col.CycleTimeOperationType is OperationType ot)
            {
                return OperationTimes[ot];
            }
            return GetValue(col.DisplayProperty);
        }
        public IComparable GetValue(string name)
        {
            // Reads a public property by reflection. An unknown name, or a value that is not
            // IComparable, gives null.
            return GetType().GetProperty(name)?.GetValue(this, null) as IComparable;
        }
    }
}
