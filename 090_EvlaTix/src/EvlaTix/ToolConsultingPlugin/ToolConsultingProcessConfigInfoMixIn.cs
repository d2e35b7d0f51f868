/*
 * Fills a tool-consulting process config from the trend samples of a cut result, keeping only the
 * samples whose program span is in the given list. Each kept sample adds modal F and S scales,
 * modal SM per minute, feed rate per cutter and a power sample. Each series is reduced to one
 * rounded value or a min/max range string, the spans' total duration becomes minutes, and the
 * power samples are integrated over time into PowerValue.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib.Work;
using EvlaTix.KMLib;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.ToolConsultingPlugin
{
	internal static class ToolConsultingProcessConfigInfoMixIn
	{
		public static void Calc(this ToolConsultingCurrentInfo currentInfo, ICutResult result, List<KMLib.Mc.PrgSpan> spans)
		{
			var config = currentInfo.ProcessConfig;
			var pathResult = result.TargetPathResult;
			var modalFs = new List<float>();
			var modalSs = new List<float>();
			var modalSMPerMins = new List<float>();
			var cutterFeedRates = new List<float>();
			var powerSampes = new List<PowerSample>();
			// Samples whose span is not in spans are skipped, but TimeValue below still sums every
			// span given.
			foreach (var date in pathResult.GetTrendDates())
			{
				var span = pathResult.GetPrgSpan(date);
				if (spans.Contains(span).Not())
				{
					continue;
				}
				modalFs.Add(pathResult.GetTrend(KMLib.Enums.CutResultTrendType.ActualModalFScale, date));
				modalSs.Add(pathResult.GetTrend(KMLib.Enums.CutResultTrendType.ActualModalSScale, date));
				modalSMPerMins.Add(pathResult.GetTrend(KMLib.Enums.CutResultTrendType.ModalSMPerMin, date));
				var cutterFeedRate = pathResult.GetTrend(KMLib.Enums.CutResultTrendType.ActualFeedRate, date);
				var cutterCount = currentInfo.Tool.CutterCount;
				// Divides the actual feed rate by the tool's cutter count to get the feed rate per
				// cutter.
				cutterFeedRates.Add(cutterFeedRate.Div(cutterCount));
				powerSampes.Add(new PowerSample(date, pathResult.GetTrend(KMLib.Enums.CutResultTrendType.SummaryCutPower, date)));
			}
			config.ModalF = ValuesToStr(modalFs);
			config.ModalS = ValuesToStr(modalSs);
			config.ModalSMPerMin = ValuesToStr(modalSMPerMins);
			config.CutterFeedRate = ValuesToStr(cutterFeedRates);
			// TimeValue must be set here, because config.Time below is built from it.
			config.TimeValue = spans.Sum(x => x.Span()).TotalMinutes.Round(1);

			string ValuesToStr(List<float> values)
			{
				// Duplicate values and values failing IsValue are dropped before counting, so
				// repeated identical samples give one plain value rather than a range.
				values = values.Distinct().Where(x => x.IsValue()).ToList();
				if (values.IsNullOrEmpty())
				{
					return "";
				}
				else if (values.Count == 1)
				{
					return values[0].Round(1).ToString();
				}
				// Two or more distinct values are shown through resource format 1 with the rounded
				// minimum and maximum.
				return string.Format(ResStr(1), values.Min().Round(1), values.Max().Round(1));
			}

			config.Time = config.TimeValue.ToString();
			config.PowerValue = CalcPower(powerSampes).Round(3);
		}

		private static double CalcPower(List<PowerSample> samples)
		{
			// Samples are sorted by date so every time step is positive; fewer than two valid
			// samples give 0.
			var list = samples.Where(x => x.Power.IsValue()).OrderBy(s => s.Date).ToList();
			if (list.Count < 2)
			{
				return 0;
			}
			var total = 0.0;
			for (int i = 0; i < list.Count - 1; i++)
			{
				var a = list[i];
				var b = list[i + 1];
				var dt = (b.Date - a.Date).TotalHours;
				// Trapezoid rule: for example, 1000 and 3000 half an hour apart add 2000 * 0.5 =
				// 1000, so the result is 1 after the division by 1000.
				var w = (a.Power + b.Power) / 2.0;
				total += w * dt;
			}
			return total / 1000;
		}

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ToolConsultingProcessConfigInfoMixIn), no);

		record PowerSample(DateTime Date, float Power);
	}
}
