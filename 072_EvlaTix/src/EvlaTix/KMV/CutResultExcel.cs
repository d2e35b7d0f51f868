/*
 * Exports a cut result to Excel with EPPlus, either as paged data workbooks or, in FFT mode, as
 * acceleration and spectrum sheets. The paged path runs from Write. It copies the tools and builds
 * a per-export working workbook from a shared temporary template. That workbook is filled with
 * tool info, program sheets and plugin sheets. OutputData then evaluates the ColumnInfo list from
 * CreateColInfos once per sampled time, producing a title row plus value rows. These rows are cut
 * into pages of OnePageRowCount, each written into its own copy of the working workbook, and both
 * temporary files are removed afterwards. The temporary template uses one fixed path and the
 * static MtType and IgnoreDeleteTemplate, so these are shared by every export.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using OfficeOpenXml;
using Ralvero.Common.Data;
using Ralvero.Common.Data.EPPlus;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.CutResults;
using GalleVio;
using GalleVio.CutResults;
using GalleVio.KaizenApps;
using Common = Ralvero.Common.Data;
using ToolBase = EvlaTix.KMLib.ToolRelated.ToolBase;

namespace EvlaTix.KMV
{
	/// <summary>
	/// Excel出力を行います。
	/// </summary>
	static class CutResultExcel
	{
		/// <summary>
		/// One output column: its title text and a function that turns the current row's arguments
		/// into a cell value. The list is built once per export and each function is called once
		/// for every sampled time.
		/// </summary>
		class ColumnInfo
		{
			/// <summary>
			/// May return null, a string or a number; null leaves the cell blank, and float values
			/// are widened to double in WriteCutResult.
			/// </summary>
			internal Func<GetCellFuncArgs, object> GetCellFunc { get; }
			internal string Name { get; }

			internal ColumnInfo(string name, Func<GetCellFuncArgs, object> getCellFunc)
			{
				Name = name;
				GetCellFunc = getCellFunc;
			}
			/// <summary>
			/// Builds a trend column whose title is the trend name with its unit in the account's
			/// length unit. For abnormal-value columns, the title is instead the total motor
			/// current name joined to the trend name by "-", without a unit. Spindle trends get a
			/// second title line with the spindle name, which is taken from res.TargetPathResult
			/// whatever path is being exported.
			/// </summary>
			internal ColumnInfo(CutResultTrendType type, ICutResult res, bool isAbnormalValue = false)
			{
				if (!type.IsSpindleData())
				{
					Name = (isAbnormalValue ? res.TrendName(CutResultTrendType.TotalMotorCurrent) + "-" + res.TrendName(type) : res.TrendNameWithUnit(type, Program.Service.AccountLengthUnit));
				}
				else
				{
					PathResult pr = res.TargetPathResult;
					var format = isAbnormalValue ?
						res.TrendName(CutResultTrendType.TotalMotorCurrent) + "-" + res.TrendName(type) :
						res.TrendNameWithUnit(type, Program.Service.AccountLengthUnit);
					// The trend number is one-based while the spindle index is zero-based, so a
					// type whose No() is 2 asks for spindle index 1.
					var spindleName = pr.GetSpindleName(type.No() - 1, res);
					Name = $"{format}\n{spindleName}";
				}
				// The flag is passed through so an abnormal-value column reads the abnormal-value
				// trend of the same type rather than the normal one.
				GetCellFunc = (args) => args.PathResult.GetTrendToObject(type, args.Date, isAbnormalValue);
			}
			/// <summary>
			/// Column for a text-valued trend; the title is the type's own name, with no unit and
			/// no spindle line.
			/// </summary>
			internal ColumnInfo(CutResultTrendStrType type)
			{
				Name = type.Name();
				GetCellFunc = (args) => args.PathResult.GetTrendStr(type, args.Date);
			}
		}

		/// <summary>
		/// Per-row inputs for the cell functions. OutputData creates a single instance and
		/// overwrites its properties for every row, so a cell function must read them during its
		/// call and not keep references across rows.
		/// </summary>
		class GetCellFuncArgs
		{
			internal DateTime Date { get; set; }
			internal Operation Operation { get; set; }
			internal PathResult PathResult { get; set; }
			internal PrgSpan PrgSpan { get; set; }
			internal ICutResult Result { get; set; }
			internal Dictionary<int, Tool> Tools { get; set; }
			internal ToolSpan ToolSpan { get; set; }
			/// <summary>
			/// Tool number of the span containing the row's time, or 0 when the row falls outside
			/// every tool span.
			/// </summary>
			internal int ToolNo => ToolSpan?.ToolNo ?? 0;
			/// <summary>
			/// Starts as an empty alarm, but OutputData replaces it each row with the binary-search
			/// result, which may be null; the alarm column copes with that through a
			/// null-conditional.
			/// </summary>
			internal McAlarm Alarm { get; set; } = new McAlarm();
		}

		/// <summary>
		/// Static and read only by the tool stiffness column, so the value last assigned applies to
		/// every export, including ones for other machines.
		/// </summary>
		internal static MtType MtType { get; set; }

		public static string Extension => "xlsx";

		/// <summary>
		/// 1ページの最大行数。
		/// </summary>
		static int OnePageRowCount => 100000;
		/// <summary>
		/// Read-only source workbook shipped with the executable; CreateTemplateExcel copies it and
		/// never writes to it.
		/// </summary>
		static string TemplateXlsPath => Program.ExeResourcesPath + @"\CutResult.xlsx";
		/// <summary>
		/// One fixed file name under the temp folder: created on demand by CreateTempExcelForSplit,
		/// reused while it exists, and removed by DeleteTemplateExcel.
		/// </summary>
		static string TemporaryXlsPath => Program.TempDir + @"\TmpCutResult.xlsx";

		/// <summary>
		/// When set, the temporary template survives cleanup and later exports reuse it as is,
		/// including a tool info sheet sized by the tool count of the export that created it.
		/// </summary>
		public static bool IgnoreDeleteTemplate { get; set; }

		/// <summary>
		/// Builds the column list for one path. The order of additions is the column order of both
		/// the title row and every data row, so moving a line moves a sheet column. Most groups
		/// depend on the machine type. Some trend columns appear only when their trend file exists:
		/// DataNs for non-CSV machines, and the abnormal-value columns.
		/// </summary>
		static IList<ColumnInfo> CreateColInfos(ICutResult res, PathResult pathResult)
		{
			List<ColumnInfo> cols = new List<ColumnInfo>();

			// The time is split over four columns. For a row at second 42 and millisecond 250, the
			// seconds column holds the text "42" and the milliseconds column the number 250.
			cols.Add(new ColumnInfo(ResStr(3), (args) => args.Date.ToYYYYMMDD(true).ToInt()));
			cols.Add(new ColumnInfo(ResStr(4), (args) => args.Date.ToHHMM(true).ToInt()));
			cols.Add(new ColumnInfo(ResStr(5), (args) => args.Date.Second.ToString()));
			cols.Add(new ColumnInfo(ResStr(6), (args) => args.Date.Millisecond));
			// A time without a recorded operation is reported as the Normal operation type.
			cols.Add(new ColumnInfo(ResStr(7), (args) => args.Operation != null ? args.Operation.Type.Name() : OperationType.Normal.Name()));

			if (res.MachineMajorType.IsMc())
			{
				// For pause operations, the comment is parsed into reasons. An empty parse falls
				// back to Other, and duplicates are dropped before joining with commas, so a
				// comment giving the same reason twice yields it once. Every other row gets an
				// empty cell.
				cols.Add(new ColumnInfo(ResStr(8), (args) =>
				{
					if (args.Operation != null)
					{
						if (args.Operation.Type.Equals(OperationType.Pause))
						{
							var pauseReasons = args.Operation.PauseComment.CommentToPauseComment().Select(x => x.FromComment()).ToList();
							if (pauseReasons.Count <= 0)
							{
								pauseReasons.Add(PauseReasons.Other);
							}
							pauseReasons = pauseReasons.RemoveOverlap();
							return pauseReasons.Select(x => PauseReasonTypeMixin.Name(x)).JoinStr(",");
						}
					}
					return "";
				}));
			}
			// The main program name is the same for the whole result, while the next column shows
			// the program of the span containing the row's time, or empty between spans.
			cols.Add(new ColumnInfo(string.Format(ResStr(9), res.MachineMajorType.ProgramWord()), (args) => args.Result.MainPrgName));
			cols.Add(new ColumnInfo(string.Format(ResStr(10), res.MachineMajorType.ProgramWord()), (args) => args.PrgSpan?.PrgName ?? ""));
			if (res.MachineMajorType.LogNoSupport())
			{
				cols.Add(new ColumnInfo(ResStr(11), (args) => args.PrgSpan?.LogNo.ToString() ?? ""));
			}
			if (res.MachineMajorType.BlockNoSupport())
			{
				cols.Add(new ColumnInfo(ResStr(12).FormatStr(res.MachineMajorType.BlockWord()), (args) => args.PrgSpan?.BlockNo.ToString() ?? ""));
			}
			cols.Add(new ColumnInfo(ResStr(22), (args) => args.PrgSpan?.PersonId ?? ""));
			if (res.MachineMajorType.SubProcessNameSupport())
			{
				cols.Add(new ColumnInfo(ResStr(23), (args) => args.PrgSpan?.SubProcessName ?? ""));
			}
			if (res.MachineMajorType.ToolSupport())
			{
				// The tool number comes from the current tool span. The name is looked up in the
				// dictionary built in OutputData, and a number without an entry gives an empty
				// name.
				cols.Add(new ColumnInfo(ResStr(13), (args) => args.ToolSpan?.ToolNo.ToString() ?? ""));
				cols.Add(new ColumnInfo(ResStr(14), (args) => 
				{
					if (args.ToolSpan != null && args.Tools != null)
					{
						return args.Tools.ValueOrDefault(args.ToolNo)?.Name ?? "";
					}
					return "";
				}));
			}

			if (res.MachineMajorType.IsMc())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.MainAxisCommandSpeedOverride, res));
				cols.Add(new ColumnInfo(CutResultTrendType.MainAxisSpeedOverride, res));
				// Torque interpolation is split over this column and the next one by torque
				// source. When the source is neither Torque_tMs nor Hobbing_tMs, the value lands
				// here and the next cell is empty; otherwise the reverse. So exactly one of the
				// pair is filled.
				cols.Add(new ColumnInfo(ResStr(15), (args) => (args.Result.TorqueSource != CutTorqueSrc.Torque_tMs && args.Result.TorqueSource != CutTorqueSrc.Hobbing_tMs) ? args.PathResult.GetTrendToObject(CutResultTrendType.TorqueInterpolation, args.Date) : ""));
				cols.Add(new ColumnInfo(ResStr(16), (args) => (args.Result.TorqueSource != CutTorqueSrc.Torque_tMs && args.Result.TorqueSource != CutTorqueSrc.Hobbing_tMs) ? "" : args.PathResult.GetTrendToObject(CutResultTrendType.TorqueInterpolation, args.Date)));
				cols.Add(new ColumnInfo(CutResultTrendType.InterpolationCurrentMain, res));
				cols.Add(new ColumnInfo(CutResultTrendType.FeedrateMainAxis, res));
				cols.Add(new ColumnInfo(CutResultTrendType.Main, res));
				// A trend value that IsValue rejects is returned as null, leaving the cell blank
				// instead of writing it.
				cols.Add(new ColumnInfo(CutResultTrendType.CuttingForceByToolStiffness.NameWithUnit(CutTorqueSrc.Hobbing_os, Program.Service.AccountLengthUnit), 
					(args) => { var fr = args.PathResult.GetTrend(CutResultTrendType.CuttingForceByToolStiffness, args.Date);
						return (fr.IsValue() ? fr : null);
					}));
				// Uses the recorded tool stiffness trend when its file exists. Otherwise it
				// derives force by stiffness divided by force per tooth divided by the cutter
				// count, rounded to 3 places; for example 120 / 40 / 2 gives 1.5. A result that
				// IsValue rejects is written as 0, unlike the neighbouring force columns, which
				// leave the cell blank.
				cols.Add(new ColumnInfo(CutResultTrendType.ToolStiffness.NameWithUnit(CutTorqueSrc.Hobbing_os, Program.Service.AccountLengthUnit),
					(args) => 
					{
						var fr = args.PathResult.GetTrend(CutResultTrendType.CuttingForceByToolStiffness, args.Date);
						var fz = args.PathResult.GetTrend(CutResultTrendType.CuttingForcePerTeeth, args.Date);
						// The cutter count is 1 for hobbing and milling machine types, for a tool
						// number missing from the dictionary, and for a tool whose count is 0. The
						// ContainsKey test runs before the indexer, so a missing tool never throws
						// here.
						var cutterCount = (Common.ObjectMixIn.EqualsAny(MtType, MtType.HobbingMc, MtType.MillingMc) ||
							args.Tools.ContainsKey(args.ToolNo) == false || args.Tools[args.ToolNo].CutterCount == 0) ? 
								1 : args.Tools[args.ToolNo].CutterCount;
						var r = args.PathResult.TrendFileExists[CutResultTrendType.ToolStiffness] ? args.PathResult.GetTrend(CutResultTrendType.ToolStiffness, args.Date) :
							Math.Round(fr / fz / cutterCount, 3);
						return r.IsValue() ? (object)r : 0;
					}));
				cols.Add(new ColumnInfo(CutResultTrendType.CycleFeedrate, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CuttingForcePerTeeth.NameWithUnit(CutTorqueSrc.Hobbing_os, Program.Service.AccountLengthUnit),
					(args) => { var v = args.PathResult.GetTrend(CutResultTrendType.CuttingForcePerTeeth, args.Date);
						return (v.IsValue() ? v : null);
				}));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleCurrent, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleDriveVoltage, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleDriveCurrent, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleLoadMeter, res));
				// List-valued trends are flattened into one text cell with comma-separated values.
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleLoadMeter2.NameWithUnit(CutTorqueSrc.Hobbing_os, Program.Service.AccountLengthUnit), (args) => args.PathResult.GetListTrend(CutResultTrendType.SpindleLoadMeter2, args.Date).JoinStr(",")));
				cols.Add(new ColumnInfo(CutResultTrendType.Spindle2.NameWithUnit(CutTorqueSrc.Hobbing_os, Program.Service.AccountLengthUnit), (args) => args.PathResult.GetListTrend(CutResultTrendType.Spindle2, args.Date).JoinStr(",")));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleDeviationCommandValue, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleAmpFaultResetting, res));
				cols.Add(new ColumnInfo(CutResultTrendType.InterpolationCurrentHobbing, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SubZeroFaultResetting, res));
				cols.Add(new ColumnInfo(CutResultTrendType.Turret, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TurretMulti, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TurretPosition, res));
				cols.Add(new ColumnInfo(CutResultTrendType.Tray, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TrayMulti, res));
				// Starts at index 1 because the first axis already has its own main columns above.
				// Each later axis adds speed, force and torque columns plus a pair of raw force
				// columns, titled with i + 1, so index 1 appears as 2. CutForceTypes,
				// CutTorqueTypes and CutForceRawTypes are indexed by the same i, so each must be
				// at least as long as MainAxisSpeedTypes.
				foreach (var i in Enumerable.Range(1, CutResultTrendTypeMixIn.MainAxisSpeedTypes().Count - 1))
				{
					cols.Add(new ColumnInfo(CutResultTrendTypeMixIn.MainAxisSpeedTypes()[i], res));
					cols.Add(new ColumnInfo(CutResultTrendTypeMixIn.CutForceTypes()[i], res));
					cols.Add(new ColumnInfo(CutResultTrendTypeMixIn.CutTorqueTypes()[i], res));
					// Taken out per iteration so each lambda keeps the raw force type of its own
					// axis.
					var cutForceRawType = CutResultTrendTypeMixIn.CutForceRawTypes()[i];
					// Same split as the torque interpolation pair, but decided by the torque
					// source of the captured res: this column is filled for non-tMs sources and
					// the next one for tMs sources.
					cols.Add(new ColumnInfo(string.Format(ResStr(17), i + 1), (args) => {
						var v = args.PathResult.GetTrendToObject(cutForceRawType, args.Date);
						return (res.TorqueSource != CutTorqueSrc.Torque_tMs && res.TorqueSource != CutTorqueSrc.Hobbing_tMs) ? v : null;  
					} ));
					cols.Add(new ColumnInfo(string.Format(ResStr(18), i + 1), (args) => { var v = args.PathResult.GetTrendToObject(cutForceRawType, args.Date);
						return (res.TorqueSource != CutTorqueSrc.Torque_tMs && res.TorqueSource != CutTorqueSrc.Hobbing_tMs) ? null : v;
					} ));
				}
				cols.Add(new ColumnInfo(CutResultTrendType.NonMachiningTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CutTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CycleTime, res));
				// The modal F, S and G codes and the B axis, whose columns the macro output (CutResultMacroFunc) reads by their titles
				cols.Add(new ColumnInfo(CutResultTrendType.ModalF, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ModalS, res));
				cols.Add(new ColumnInfo(CutResultTrendType.B, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ModalG, res));
				// One column per additional axis of this path. The row's time is turned into a
				// trend index rounded to the nearest integer, so an index of 41.6 reads sample 42.
				// An index outside the trend gives a blank cell.
				foreach (var i in Enumerable.Range(0, pathResult.AddAxisCount))
				{
					var addAxisInfo = pathResult.AddAxisInfos[i];
					cols.Add(new ColumnInfo(addAxisInfo.NameAndUnit, (args) => { var no = pathResult.DateToTrendIndex(args.Date).Round(0).ToInt();

						return (pathResult.AddAxisTrends[i].ContainsIndex(no)) ? pathResult.AddAxisTrends[i][no] : null;
					} ));
				}
				// Always adds ten PMC address columns so the layout does not depend on the
				// configuration. Only configured addresses get a description line in the title.
				// With three addresses, for example, columns 4 to 10 carry bare titles and blank
				// cells.
				foreach (var i in Enumerable.Range(0, 10))
				{
					var name = string.Format(ResStr(20), i + 1);
					if (i < pathResult.PmcAddressCount)
					{
						name += "\n" + pathResult.PmcAddressNameDescs[i];
					}
					cols.Add(new ColumnInfo(name, (args) => { 
						if(i >= args.PathResult.PmcAddressCount)
						{
							return null;
						}
						var no = pathResult.DateToTrendIndex(args.Date).Round(0).ToInt();

						return pathResult.PmcAddressTrends[i].ContainsIndex(no) ? pathResult.PmcAddressTrends[i][no] : null;
					} ));							
				}
				cols.Add(new ColumnInfo(CutResultTrendType.CommandAccuracyWaveformX, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CommandAccuracyWaveformY, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CommandAccuracyWaveformZ, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CutSegmentsCalcTypePnc, res));

				cols.Add(new ColumnInfo(CutResultTrendType.BreadCrumbDeltaMaxTrendX, res));
				cols.Add(new ColumnInfo(CutResultTrendType.BreadCrumbDeltaMaxTrendY, res));
				cols.Add(new ColumnInfo(CutResultTrendType.BreadCrumbDeltaMaxTrendZ, res));						
				cols.Add(new ColumnInfo(CutResultTrendType.BreadCrumbDeltaMaxTrendW, res));						
				cols.Add(new ColumnInfo(CutResultTrendType.BreadCrumbDeltaMaxTrendV, res));						
			}

			if (res.MachineMajorType.IsWelderRobot())
			{
				if (res.MachineMajorType.IsArcWelder())
				{
					cols.Add(new ColumnInfo(CutResultTrendType.CircumstancesWelding, res));
					cols.Add(new ColumnInfo(CutResultTrendType.OverwriteMode, res));
					cols.Add(new ColumnInfo(CutResultTrendType.WeldingVoltage, res));
					cols.Add(new ColumnInfo(CutResultTrendType.WorkFeedSpeedLimit, res));
					cols.Add(new ColumnInfo(CutResultTrendType.ArcCutOff, res));
				}
				cols.Add(new ColumnInfo(CutResultTrendType.WorkFeedSpeedAdc, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WorkFeedSpeedPvcCompensate, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TemperatureCompensate, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WorkFeedSpeedPvccCompensate, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SheetThicknessPushOutCompensateCoefficient, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SheetThicknessPushOutCompensate, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SensorThicknessWorkFeedSpeedCompensate, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WorkFeedSpeed, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcSwitchingPitch, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcSwitchingGage, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcSwitchingCurrent, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcSwitchingVoltage, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TargetSpeedPsMm, res));
				cols.Add(new ColumnInfo(CutResultTrendType.AngleHuoBian, res));
				cols.Add(new ColumnInfo(CutResultTrendType.MaxSpeedHuoBian, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CombinedDeceleration, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SynthesisMaximumSpeed, res));
				cols.Add(new ColumnInfo(CutResultTrendType.LastDistanceWithBeginingCorner, res));
				cols.Add(new ColumnInfo(CutResultTrendType.LastDistanceWithEndCorner, res));
				if (res.MachineMajorType.IsArcWelder())
				{
					cols.Add(new ColumnInfo(CutResultTrendType.WorkFeedSpeedOverwriteMode, res));
					cols.Add(new ColumnInfo(CutResultTrendType.ArcOverwriteDuration, res));
					cols.Add(new ColumnInfo(CutResultTrendType.ArcOverwriteDistanceInSpace, res));
					cols.Add(new ColumnInfo(CutResultTrendType.ErrorCount, res));
				}
				cols.Add(new ColumnInfo(CutResultTrendType.NormalCount, res));
				if (res.MachineMajorType.IsArcWelder())
				{
					cols.Add(new ColumnInfo(CutResultTrendType.CombinedStatus, res));
				}
				if (res.MachineMajorType.IsLaserWelder())
				{
					cols.Add(new ColumnInfo(CutResultTrendType.LaserOutput, res));
					cols.Add(new ColumnInfo(CutResultTrendType.LaserOutputCommand, res));
					cols.Add(new ColumnInfo(CutResultTrendType.LaserPulseFrequency, res));
					cols.Add(new ColumnInfo(CutResultTrendType.LaserPulseDuty, res));
				}
				cols.Add(new ColumnInfo(CutResultTrendType.WelderCycleTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WelderNonWeldingTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WelderWeldingTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WelderStopTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WelderAlarmTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.AirPressure, res));
			}
			

			if (res.MachineMajorType.IsIotPositioner())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.PositionFrom, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CircumstancesWelding, res));
				cols.Add(new ColumnInfo(CutResultTrendType.WeldingPositionerPositionRcPositionNo, res));
				cols.Add(new ColumnInfo(CutResultTrendType.PositionTo, res));
				cols.Add(new ColumnInfo(CutResultTrendType.PositionToStatus, res));
				cols.Add(new ColumnInfo(CutResultTrendType.PositionToTimeExternalAutomation, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcSwitchingCurrent, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcSwitchingVoltage, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TargetSpeedPsMm, res));
				cols.Add(new ColumnInfo(CutResultTrendType.AngleHuoBian, res));
				cols.Add(new ColumnInfo(CutResultTrendType.MaxSpeedHuoBian, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CombinedDeceleration, res));
				cols.Add(new ColumnInfo(CutResultTrendType.PositionToSignalIssueEx, res));
				cols.Add(new ColumnInfo(CutResultTrendType.PositionToSignalWaitEx, res));
				cols.Add(new ColumnInfo(CutResultTrendType.PositionToSignalWaitTimeEx, res));
			}

			// CSV-group machines get a column for every DataNs type. Other machines only get one
			// for types whose trend file exists for this path.
			foreach (var type in CutResultTrendTypeMixIn.DataNs)
			{
				if (res.MachineMajorType.IsCsvGroup() || pathResult.TrendFileExists[type])
				{
					cols.Add(new ColumnInfo(type, res));
				}
			}

			if (res.MachineMajorType.IsHandlingRobot() || res.MachineMajorType.IsTransferRobotsArm())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.RbSpeed, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbSpeedOverride, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbSpeedOverrideLimit, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbTemperature, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbCurrent, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbOverrideLengthOfTact, res));
				// Twelve servo load columns are added only when the machine maker flag on res.Mc
				// is set.
				if (res.Mc.MachineMakerIsFanuc)
				{
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad1, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad2, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad3, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad4, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad5, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad6, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad7, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad8, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad9, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad10, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad11, res));
					cols.Add(new ColumnInfo(CutResultTrendType.RbServoLoad12, res));
				}
				// Handling robots get their additional-axis trend columns here. Transfer arms get
				// them at the very end of the list instead, after their own counter columns.
				if (!res.MachineMajorType.IsTransferRobotsArm())
				{
					foreach (var item in res.TargetPathResult.TrendInfosOfAddAxis(res))
					{
						var col = new ColumnInfo(item.Name, (x) => {
							return x.PathResult.GetTrend(item, x.Date);
						});
						cols.Add(col);
					}
				}
			}

			if (res.MachineMajorType.IsTransferRobotsArm())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.RbHour, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbServoTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbRunTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbCycleCount, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbEnergySavingCycle, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbServoOffTime, res));
				cols.Add(new ColumnInfo(CutResultTrendType.RbEnergySavingCycleRatio, res));
			}
			cols.Add(new ColumnInfo(CutResultTrendType.VersionNo, res));
			// Each sensor family contributes one column per type, in the order of its list.
			cols.AddRange(CutResultTrendTypeMixIn.PowerNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.TemperatureNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.HumidityNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.ResistanceNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.PmNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.AccMps2Ns.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.SensorCurrentNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.SensorCurrentConversionNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.SensorVoltNs.ToList((x) => new ColumnInfo(x, res)));
			cols.AddRange(CutResultTrendTypeMixIn.SensorVoltConversionNs.ToList((x) => new ColumnInfo(x, res)));
			cols.Add(new ColumnInfo(CutResultTrendType.CorrectionCoefficient, res));
			if (res.MachineMajorType.IsMc())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.SurfaceSpeed, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ChuckingArea, res));
				cols.Add(new ColumnInfo(CutResultTrendType.CuttingArea, res));
				cols.Add(new ColumnInfo(CutResultTrendType.InterruptionCount, res));
				cols.Add(new ColumnInfo(CutResultTrendType.MaterialRemovalRate, res));
				// A value close to 1 is shown as "G94", any other number as "G95", and a
				// non-double value, such as a missing sample, as an empty cell.
				cols.Add(new ColumnInfo(CutResultTrendTypeMixIn.Name(CutResultTrendType.MachiningType, CutTorqueSrc.Hobbing_os), (args) => 
				{
					var v = args.PathResult.GetTrendToObject(CutResultTrendType.MachiningType, args.Date);
					double d;
					if (v is double)
					{
						d = (double)v;
					}
					else
					{
						return "";
					}
					return d.NearlyEquals(1d) ? "G94" : "G95";
				}));
				// Same mapping as the machining type column: a value near 1 gives "G96", other
				// numbers give "G97", and non-doubles give an empty cell.
				cols.Add(new ColumnInfo(CutResultTrendTypeMixIn.Name(CutResultTrendType.CompensationMode, CutTorqueSrc.Hobbing_os), (args) => { var v = args.PathResult.GetTrendToObject(CutResultTrendType.CompensationMode, args.Date); 
					double d;
					if (v is double)
					{
						d = (double)v;
					}
					else
					{
						return "";
					}
					return d.NearlyEquals(1d) ? "G96" : "G97";
				}));
			}
			if (res.MachineMajorType.IsWelderRobot())
			{
				// The raw value is parsed as WelderOperatingStatus from its text, falling back to
				// One when parsing fails; a null value gives an empty cell.
				cols.Add(new ColumnInfo(res.TrendNameWithUnit(CutResultTrendType.Cause, Program.Service.AccountLengthUnit),
					(args) => {var v = args.PathResult.GetTrendToObject(CutResultTrendType.Cause, args.Date);
						return v != null ? WelderOperatingStatusMixIn.Name(v.ToString().ParseOrDefault(WelderOperatingStatus.One)): "";
					}));
				cols.Add(new ColumnInfo(CutResultTrendType.ErrorCode, res));
				cols.Add(new ColumnInfo(CutResultTrendType.JobFeedrateError, res));
				cols.Add(new ColumnInfo(CutResultTrendType.JobHoldRequst, res));
				cols.Add(new ColumnInfo(CutResultTrendType.JobNumber, res));
				cols.Add(new ColumnInfo(CutResultTrendType.JobResumeRequst, res));
				cols.Add(new ColumnInfo(CutResultTrendType.LineNumber, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ManualModeRestartPossible, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ModuleNo, res));
				cols.Add(new ColumnInfo(CutResultTrendType.OverrideLock, res));
				// All messages of the alarm found for the row's time are joined with "|"; no alarm
				// gives an empty cell.
				cols.Add(new ColumnInfo(ResStr(25), (args) =>
				{
					var alm = args.Alarm;
					return alm?.AlmMsgs.JoinStr("|") ?? "";
				}));
				// Operation mode is parsed from text like the cause column, falling back to JOG; a
				// null value gives an empty cell.
				cols.Add(new ColumnInfo(res.TrendNameWithUnit(CutResultTrendType.OperationMode, Program.Service.AccountLengthUnit),
					(args) => { var v = args.PathResult.GetTrendToObject(CutResultTrendType.OperationMode, args.Date);
						return (v != null) ? WelderOperatingModeMixIn.Name(v.ToString().ParseOrDefault(WelderOperatingMode.JOG)) : "";
					}));
				cols.Add(new ColumnInfo(CutResultTrendType.PlaybackOverrideSetting, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ToolFileNumber, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TotalNumberOfJobs, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TeachingSpeedRatio, res));
				cols.Add(new ColumnInfo(CutResultTrendType.NumberOfAccesses, res));
				cols.Add(new ColumnInfo(CutResultTrendType.NumberConfiguringWorkFunction, res));
				cols.Add(new ColumnInfo(CutResultTrendType.NumberReplacementStuds, res));
				cols.Add(new ColumnInfo(CutResultTrendType.NumberWorkFeed, res));
				// Shows the value of the welder job code span for the row's time, or empty when
				// none is found.
				cols.Add(new ColumnInfo(ResStr(31), (args) => args.PathResult.GetWelderFuncJobCodeSpan(args.Date)?.Value ?? ""));
			}
			cols.AddRange(CutResultTrendTypeMixIn.FftAggregateNs.ToList((x) => new ColumnInfo(x, res)));
			cols.Add(new ColumnInfo(CutResultTrendType.TotalMotorCurrent, res));
			cols.Add(new ColumnInfo(CutResultTrendType.MaximumCurrentAbsoluteValue, res));

			if (res.MachineMajorType.IsMc())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.TorqueWithCorrectionApplied, res));
			}

			// Adds abnormal-value columns only for trends flagged true, in the order the
			// dictionary enumerates them.
			foreach (var (type, _) in pathResult.AbnormalValueTrendFileExists.Where(x => x.Value))
			{
				cols.Add(new ColumnInfo(type, res, true));
			}

			if (res.MachineMajorType.IsMc())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleLoadExtractedMinValue, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleLoadExtractionFluctuation1, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SpindleLoadExtractionFluctuation2, res));
			}

			if (res.MachineMajorType.IsMc())
			{
				// The electric power column is added only when the first path measures load as
				// ComprehensivePowerDerived; a missing first path skips it.
				var firstResult = res.FirstPath;
				if (firstResult?.LoadMeasValueType == GalleVio.LoadViews.LoadMeasValueType.ComprehensivePowerDerived)
				{
					cols.Add(new ColumnInfo(CutResultTrendType.ElectricPower, res));
				}

				if (res.MachineMajorType.IsMc())
				{
					cols.Add(new ColumnInfo(CutResultTrendType.TurningToFacingSpeedRatio, res));
					cols.Add(new ColumnInfo(CutResultTrendType.ExternalCheck1, res));
					cols.Add(new ColumnInfo(CutResultTrendType.ExternalCheck2, res));
				}
			}

			if (res.MachineMajorType.PotentialTrendSupport())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.Potential, res));
			}

			if (res.MachineMajorType.IsArcWelder())
			{
				cols.AddRange(CutResultTrendTypeMixIn.AxisNAngles.ToList((x) => new ColumnInfo(x, res)));
				cols.Add(new ColumnInfo(CutResultTrendType.AverageOfG1Speed, res));
				cols.Add(new ColumnInfo(CutResultTrendType.StandardDeviationOfG1Speed, res));
				cols.Add(new ColumnInfo(CutResultTrendType.UpperAndLowerLimitRangeOfAverageAndStandardDeviation, res));
				cols.Add(new ColumnInfo(CutResultTrendType.MedianOfG1Speed, res));
				cols.Add(new ColumnInfo(CutResultTrendType.G1SpeedSamplingCount, res));
				cols.Add(new ColumnInfo(CutResultTrendType.G1SpeedCumulativeDistance, res));

				cols.AddRange(CutResultTrendTypeMixIn.AxisNTorques.ToList((x) => new ColumnInfo(x, res)));
				cols.Add(new ColumnInfo(CutResultTrendType.AverageOfWeldingTorque, res));
				cols.Add(new ColumnInfo(CutResultTrendType.StandardDeviationOfWeldingTorque, res));
				cols.Add(new ColumnInfo(CutResultTrendType.UpperAndLowerLimitRangeOfAverageAndStandardDeviationWeldingTorque, res));
				cols.Add(new ColumnInfo(CutResultTrendType.MedianOfWeldingTorque, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TorqueSamplingCount, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TorqueSumOfDifferencesPerSamplingCycle, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TorqueSumOfDifferencesPerMinute, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TorqueCumulativeDistance, res));
				cols.Add(new ColumnInfo(CutResultTrendType.TorqueMaximumDifference, res));
				// Text trend columns read through GetTrendStr rather than numeric trends.
				cols.Add(new ColumnInfo(CutResultTrendStrType.G95OrG94));
				cols.Add(new ColumnInfo(CutResultTrendStrType.G96OrG97));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcOutputVertical, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ArcOutputHorizontal, res));
				cols.Add(new ColumnInfo(CutResultTrendType.SensingRange, res));
			}
			if (res.MachineMajorType.IsMc())
			{
				cols.Add(new ColumnInfo(CutResultTrendType.MultitaskCommonValue_eVariable_MCOUNT, res));
				cols.Add(new ColumnInfo(CutResultTrendType.MultitaskCommonValue_eVariable_MDATE, res));
				cols.Add(new ColumnInfo(CutResultTrendType.ElapsedTime124Sec, res));
			}

			if (res.MachineMajorType.IsTransferRobotsArm())
			{
				foreach (var item in res.TargetPathResult.TrendInfosOfAddAxis(res))
				{
					var col = new ColumnInfo(item.Name, (x) => {
						return x.PathResult.GetTrend(item, x.Date);
					});
					cols.Add(col);
				}
			}
			return cols;
		}

		/// <summary>
		/// Makes the per-export working workbook "&lt;fileName&gt;_Temp.xlsx" in the save folder,
		/// building the shared template first if it is missing. In the copy, it fills the tool info
		/// sheet when the machine supports tools and deletes that sheet otherwise. It then writes
		/// one sheet per program name and lets plugins add sheets. The Write result is returned,
		/// and false makes the export stop before any data is produced.
		/// </summary>
		static bool CreateTempExcelForSplit(string savePath, string fileName, ICutResult res, int pathIndex, PathTools tools)
		{
			if (new FileInfo(TemporaryXlsPath).Exists == false)
			{
				CreateTemplateExcel(
					res.MachineMajorType.ToolSupport(),
					tools.Items.Count);
			}
			return ExcelEPPlus.Write(TempSplitXlsPath(savePath, fileName), TemporaryXlsPath, false, (wb) =>
			{
				// The tool info sheet exists only when the template was created with tool support.
				var sheet = wb.Worksheets.FirstOrDefault(x => x.Name == ToolExcel.InfosSheetName);
				if (sheet != null)
				{
					if (res.MachineMajorType.ToolSupport())
					{
						tools.Excel(Program.DbManager.ToolInfos).ExportToolInfo(sheet, res.Mc, true);
					}
				}
				// A template built with tool support may be reused for a machine type without
				// tools, so the sheet is removed from the copy in that case.
				if (sheet != null && res.MachineMajorType.ToolSupport() == false)
				{
					wb.Worksheets.Delete(ToolExcel.InfosSheetName);
				}

				// Each program name moves to the sheet after the current one, or adds a new
				// unnamed sheet when there is none, starting from the last existing sheet.
				var prgSheet = wb.Sheets().Last();
				// Names are compared upper-cased, so two names that differ only in case produce a
				// single program sheet.
				foreach (var prgName in res.PrgNames(pathIndex, true).Distinct(x => x.ToUpper()))
				{
					prgSheet = prgSheet.Next() ?? EPPlusMixIn.Add(wb.Worksheets, "");
					AnyClass.WriteProgram(prgSheet, res, prgName, pathIndex);
				}
				Program.PluginMng.AddCutResultExcelSheet(res, wb);
			});
		}

		/// <summary>
		/// 一時ファイルを作成
		/// </summary>
		/// <param name="toolSupport"></param>
		/// <param name="itemsCount"></param>
		internal static void CreateTemplateExcel(bool toolSupport, int itemsCount)
		{
			// Copies the shipped template to the temporary path. With tool support it adds the
			// tool info sheet and deletes 60000 rows starting just below the needed rows, the
			// needed rows being the tool count plus 6. For example, 20 tools delete from row 26,
			// and a count of 0 or less is treated as 1000, deleting from row 1006.
			ExcelEPPlus.Write(TemporaryXlsPath, TemplateXlsPath, false, (wb) =>
			{
				if (toolSupport)
				{
					var sheet = wb.Worksheets.Add(ToolExcel.TemplatePath, ToolExcel.InfosSheetName);
					if (itemsCount <= 0)
					{
						itemsCount = 1000;
					}
					sheet.DeleteRow(itemsCount + 1 + 5, 60000);
				}
			});
		}

		/// <summary>
		/// テンプレートエクセルを削除します。
		/// </summary>
		internal static void DeleteTemplateExcel()
		{
			// Failures are only logged, so calling this from the finally block in Write never
			// replaces the export's own result or exception.
			try
			{
				if (IgnoreDeleteTemplate)
				{
					return;
				}
				var fileInfo = new FileInfo(TemporaryXlsPath);
				if (fileInfo.Exists)
				{
					fileInfo.Delete();
				}
			}
			catch
			{
				Log.Add("CutResultExcel.DeleteTemplateExcel failed.", false);
			}
		}

		/// <summary>
		/// シートに書き込む前のデータを作成します。
		/// </summary>
		/// <param name="res"></param>
		/// <param name="span"></param>
		internal static List<object[]> OutputData(ICutResult res, int pathIndex, TimeSpan span, PathTools tools, Operations operations)
		{
			// カラム情報
			var r = new List<object[]>();
			PathResult pathResult = res.PathResults[pathIndex];
			var colInfos = CreateColInfos(res, pathResult);
			var titles = colInfos.Select((x) => { return x.Name; }).ToList();
			// The first row holds the titles; every later row has one value per column, in the
			// same order.
			r.Add(titles.Cast<object>().ToArray());

			// The tool dictionary maps each tool number of the path to tools.Find. ToDictionary
			// throws on a duplicate key, so ToolNos must list each number once.
			var args = new GetCellFuncArgs()
			{
				Result = res,
				PathResult = pathResult,
				Tools = pathResult.ToolNos.ToDictionary(x => x, tools.Find)
			};

			// Alarms for the whole result range are read once, then looked up per row by binary
			// search on the row's time.
			var alarms = GetAlarms(res, pathIndex);
			// Rows are sampled from BeginDate inclusive to EndDate exclusive in steps of span; a
			// one-second result with a 100 ms span gives 10 data rows. The span must be positive
			// for the loop to end.
			for (var date = res.BeginDate; date < res.EndDate; date += span)
			{
				args.Date = date;
				args.Operation = operations.GetOperation(date, pathIndex);
				// Spans match with an inclusive begin and an exclusive end, and the first match
				// wins, so a time on a shared boundary belongs to the later span.
				args.PrgSpan = args.PathResult.PrgSpans.FirstOrDefault(x => date >= x.BeginDate && date < x.EndDate);
				args.ToolSpan = args.PathResult.ToolSpans.FirstOrDefault(x => date >= x.BeginDate && date < x.EndDate);
				args.Alarm = alarms.FindByBinarySearch(date);

				// Every column function is called with the same args object, now holding this
				// row's time, operation, spans and alarm.
				var list = colInfos.Select((x) => x.GetCellFunc(args)).ToList();
				r.Add(list.ToArray());
			}
			return r;
		}

		/// <summary>
		/// Looks up localized text number no in the "CutResultExcel" section; the titles and header
		/// labels in this class all come from here.
		/// </summary>
		static string ResStr(int no)
		{
			return Program.ResStr.Get("CutResultExcel", no);
		}

		/// <summary>
		/// For a save folder "out" and file name "r1" this gives "out\r1_Temp.xlsx".
		/// </summary>
		static string TempSplitXlsPath(string savePath, string fileName)
		{
			return string.Format(@"{0}\{1}_Temp.{2}", savePath, fileName, Extension);
		}

		/// <summary>
		/// In FFT mode, only path 0 goes to WriteFft, and span is then used only for the
		/// acceleration sheet. Otherwise the paged export runs. A cancellation returns true and
		/// skips the macro step. When macros are enabled, the rows are built again from the
		/// result's own tools and passed to the macro output together with the first file written.
		/// </summary>
		internal static bool Write(string savePath, string fileName, ICutResult res, TimeSpan span,
			Operations operations = null, bool fftModeEnabled = false, int pathIndex = 0, MachineInfo info = null, ICancellationPending cancel = null,
			EvlaTix.KMV.CutResults.CutResultOutputArgs args = null)
		{
			if (fftModeEnabled && pathIndex == 0)
			{
				return WriteFft(savePath, fileName, res, pathIndex, span);
			}
			(bool r, var fileNames) = Write(savePath, fileName, res, pathIndex, span, operations, info, cancel, args);
			if (!r)
			{
				return false;
			}

			if (cancel != null && cancel.CancellationPending)
			{
				return true;
			}

			if (args?.MacroEnabled == true)
			{
				var tools = res.Tools.GetPathTools(pathIndex);
				var operations2 = operations ?? res.GetOperations();
				// The rows are rebuilt here instead of reusing those of the paged write, so the
				// macro sees the full data, including the title row, in one list.
				var data = OutputData(res, pathIndex, span, res.Tools.GetPathTools(pathIndex), operations2);
				// fileNames holds at least one name here, because the data always contains the
				// title row, so at least one page is written.
				CutResultMacroFunc.OutputMacro(data, tools, fileNames.First(), false, true);
			}

			return true;
		}

		/// <summary>
		/// Works on a copy of the result's tools, builds the working workbook, then writes the rows
		/// page by page. It returns the success flag and the files written so far. The finally
		/// block removes the working workbook and the shared template on every exit, including
		/// cancellation and exceptions.
		/// </summary>
		internal static (bool, List<string>) Write(string savePath, string fileName, ICutResult res, int pathIndex, TimeSpan span,
			Operations operations, MachineInfo info, ICancellationPending cancel, CutResultOutputArgs args)
		{
			var tools = new Tools();
			var fileNames = new List<string>();
			tools.CopyFrom(res.Tools);
			Directory.CreateDirectory(savePath);

			try
			{
				if (CreateTempExcelForSplit(savePath, fileName, res, pathIndex, tools.GetPathTools(pathIndex)) == false)
				{
					return (false, fileNames);
				}

				var operations2 = operations ?? res.GetOperations();
				var data = OutputData(res, pathIndex, span, tools.GetPathTools(pathIndex), operations2);

				// Page count rounds up over all rows, title included. For 250001 rows, the pages
				// take 100000, 100000 and 50001 rows and are named "_0", "_1" and "_2". A single
				// page gets no suffix, and only the first page starts with the title row.
				int pages = Math.Ceiling((double)data.Count / OnePageRowCount).ToInt();
				for (int i = 0; i < pages; ++i)
				{
					var outputFileName = $"{savePath}\\{fileName}" + ((pages > 1) ? "_" + i.ToString() : "") + "." + Extension;
					int skip = i * OnePageRowCount;
					int take = Math.Min(OnePageRowCount, data.Count - skip);
					var rangeList = data.GetRange(skip, take);
					// Each page is a fresh copy of the working workbook, so every page file
					// carries the tool info, program and plugin sheets.
					var result = ExcelEPPlus.Write(outputFileName, TempSplitXlsPath(savePath, fileName), false, cancel, (wb) =>
					{
						WriteCutResult(wb.Worksheets.First(), res, rangeList, info);
						// The high-sampling sheet is added only to the first page and moved to
						// follow the first sheet.
						if (i.Equals(0))
						{
							if (args?.HighSamplingOutEnabled == true)
							{
								var sheet = wb.Worksheets.Add("CutResult(highSampling-data)");
								wb.Worksheets.MoveAfter(sheet.Index, 1);
								var writer = new HighSpeedSamplingResultExcel();
								writer.OutputToSheet(res, sheet, res.TargetPathResult.HighSamplingResult);
							}
						}
					});
					// A cancellation after a page returns success with the pages finished so far;
					// the finally block still cleans up.
					if (cancel != null && cancel.CancellationPending)
					{
						return (true, fileNames);
					}
					if (result == false)
					{
						return (false, fileNames);
					}
					fileNames.Add(outputFileName);
				}
			}
			finally
			{
				var fileInfo = new FileInfo(TempSplitXlsPath(savePath, fileName));
				if (fileInfo.Exists)
				{
					fileInfo.Delete();
				}
				DeleteTemplateExcel();
			}
			return (true, fileNames);
		}

		/// <summary>
		/// Alarms are read for the machine over the result's time range, then narrowed to that
		/// range and the given path.
		/// </summary>
		static List<McAlarm> GetAlarms(ICutResult res, int pathIndex)
		{
			var errorData = new McAlarms();
			errorData.Read(res.Mc.McId, res.BeginDate, res.EndDate);
			return errorData.GetErrors(res.BeginDate, res.EndDate, pathIndex);
		}

		/// <summary>
		/// Names the first sheet "CutResult" and copies the page rows into a 2D array for one range
		/// write starting at row 2. Row 1 gets a single text cell of "label:[value]" pairs
		/// separated by two spaces. The columns are then sized from their first 100 rows.
		/// </summary>
		static void WriteCutResult(ExcelWorksheet sheet, ICutResult res, List<object[]> data, MachineInfo mcInfo)
		{
			sheet.Name = "CutResult";

			// The column count comes from the first row, which is safe because every row is built
			// from the same column list; Write never passes an empty page.
			object[,] wd = new object[data.Count, data.First()?.Length ?? 0];
			for (int i1 = 0; i1 < wd.GetLength(0); ++i1)
			{
				for (int i2 = 0; i2 < wd.GetLength(1); ++i2)
				{
					wd[i1, i2] = data[i1][i2];
					if (wd[i1, i2] is float)
					{
						// Floats are converted through their text so that 0.1f is stored as 0.1
						// rather than the wider double 0.100000001490116.
						wd[i1, i2] = wd[i1, i2].ToString().ToDbl();
					}
				}
			}
			sheet.WriteRange(2, 1, wd);

			var mcPrgInfo = res.MainPgInfo;
			var items = new List<(string, string)>();
			items.Add((ResStr(1), mcInfo?.McStr(",") ?? ""));
			items.Add((ResStr(2), res.BeginDate.ToYYMMDD_HHMMSS()));
			items.Add((ResStr(24), res.EndDate.ToYYMMDD_HHMMSS()));
			items.Add((ResStr(26), mcPrgInfo.PartCode));
			items.Add((ResStr(27), mcPrgInfo.PartName));
			items.Add((ResStr(28), mcPrgInfo.ProcessName));
			items.Add((ResStr(29), res.WorkIds.JoinStr("|")));
			items.Add((ResStr(30), res.PersonIds.JoinStr("|")));
			sheet.WriteCell(1, 1, items.ToList((x) => $"{x.Item1}:[{x.Item2}]").JoinStr("  "));

			foreach (var col in Enumerable.Range(1, wd.GetLength(1)))
			{
				sheet.Column(col).BestFit = true;
				// Autofit failures are swallowed so that column sizing never stops the export.
				Skin.ExceptionIgnore(() => 
				{
					sheet.Cells[1, col, 100, col].AutoFitColumns();
				});
			}
		}

		/// <summary>
		/// Writes every acceleration trend that has a file for the path into the first sheet, which
		/// is renamed. Titles go in row 1 from column 2, and rows hold a millisecond timestamp
		/// followed by one value per trend, sampled like OutputData. With no such trend the sheet
		/// is left untouched.
		/// </summary>
		static void WriteCutResultAcc(ExcelWorkbook wb, ICutResult res, int pathIndex, TimeSpan span)
		{
			PathResult resPathResult = res.PathResults[pathIndex];
			var targetTypes = CutResultTrendTypeMixIn.GetAll().Where(x => x.IsAcc() && resPathResult.TrendFileExists[x]).ToList();
			if (targetTypes.Any() == false)
			{
				return;
			}
			var sheet = wb.Worksheets.First();
			sheet.Name = ResStr(21);

			foreach (var i in targetTypes.Indexes())
			{
				sheet.WriteCell(1, 2 + i, targetTypes[i].Name(CutTorqueSrc.Hobbing_os));
			}

			var data = new List<object[]>();
			for (DateTime d = res.BeginDate; d < res.EndDate; d += span)
			{
				var row = new object[targetTypes.Count + 1];
				row[0] = d.ToYYMMDD_HHMMSSFFF();
				foreach (var i in targetTypes.Indexes())
				{
					row[1 + i] = (resPathResult.GetTrendToObject(targetTypes[i], d));
				}
				data.Add(row);
			}

			// An empty range takes no samples, so only the titles are written.
			if (data.Count == 0)
			{
				return;
			}
			object[,] wd = new object[data.Count, data[0].Length];
			for (int i1 = 0; i1 < wd.GetLength(0); ++i1)
			{
				for (int i2 = 0; i2 < wd.GetLength(1); ++i2)
				{
					wd[i1, i2] = data[i1][i2];
				}
			}
			sheet.WriteRange(2, 1, wd);
			sheet.Column(1).AutoFit();
		}

		/// <summary>
		/// Writes one sheet per FFT trend that has a file. The first list of the trend holds the
		/// frequencies, used as "&lt;f&gt;Hz" titles from column 2. Each later list is one spectrum
		/// row, timestamped by the trend start plus its offset in seconds. A trend with 5 lists,
		/// for example, yields 4 rows.
		/// </summary>
		static void WriteCutResultAccFft(ExcelWorkbook wb, ICutResult res, int pathIndex, CutResultTrendType type)
		{
			PathResult resPathResult = res.PathResults[pathIndex];
			if (resPathResult.TrendFileExists[type] == false)
			{
				return;
			}
			var sheet = EPPlusMixIn.Add(wb.Worksheets, "");
			sheet.Name = type.Name(CutTorqueSrc.Hobbing_os);

			// Drops the first list, which holds frequencies rather than a spectrum, leaving only
			// spectrum rows.
			var fftData = new List<List<float>>(resPathResult.ListValueTrends[type].GetRange(1, resPathResult.ListValueTrends[type].Count - 1));
			var freqs = new List<float>(resPathResult.ListValueTrends[type][0]);
			foreach (var i in freqs.Indexes())
			{
				sheet.WriteCell(1, 2 + i, $"{freqs[i]}Hz");
			}
			int dataCount = resPathResult.ListValueTrends[type].Count - 1;
			var secs = resPathResult.GetSecondsFromDataCount(dataCount);
			// A default trend begin date falls back to the result's begin date as the time base.
			var start = resPathResult.TrendBeginDate.IsDefault() ? res.BeginDate : resPathResult.TrendBeginDate;
			var data = new List<object[]>();
			foreach (var i in fftData.Indexes())
			{
				var row = new object[freqs.Count + 1];
				row[0] = start.AddSeconds(secs[i]).ToYYYYMMDD_HHMMSSFFF();
				foreach (var i2 in freqs.Indexes())
				{
					row[1 + i2] = fftData[i][i2];
				}
				data.Add(row);
			}
			object[,] wd = new object[data.Count, data[0].Length];
			for (int i1 = 0; i1 < wd.GetLength(0); ++i1)
			{
				for (int i2 = 0; i2 < wd.GetLength(1); ++i2)
				{
					wd[i1, i2] = data[i1][i2];
				}
			}
			sheet.WriteRange(2, 1, wd);
			sheet.Column(1).AutoFit();
			// Spectrum values are shown with three decimals; the timestamp column keeps its text.
			sheet.Cells[2, 2, 2 + data.Count, 2 + data[0].Length].Style.Numberformat.Format = "0.000";
		}

		/// <summary>
		/// Each acceleration FFT type gets its own sheet, and types without a trend file are
		/// skipped inside WriteCutResultAccFft.
		/// </summary>
		static void WriteCutResultAccFfts(ExcelWorkbook wb, ICutResult res, int pathIndex)
		{
			foreach (var type in CutResultTrendTypeMixIn.GetAll().Where(x => x.IsAccFft()).ToList())
			{
				WriteCutResultAccFft(wb, res, pathIndex, type);
			}
		}

		/// <summary>
		/// Builds a new workbook without a template: the acceleration sheet first, then one FFT
		/// sheet per type. This path takes no cancellation and writes no macro output.
		/// </summary>
		static bool WriteFft(string savePath, string fileName, ICutResult res, int pathIndex, TimeSpan span)
		{
			Directory.CreateDirectory(savePath);
			return ExcelEPPlus.Write($"{savePath}\\{fileName}.{Extension}", "", (wb) =>
			{
				WriteCutResultAcc(wb, res, pathIndex, span);
				WriteCutResultAccFfts(wb, res, pathIndex);
			});
		}
	}
}
