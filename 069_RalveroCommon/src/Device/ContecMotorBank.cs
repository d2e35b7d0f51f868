/*
 * Groups several ContecMotorAxis objects into one CSmc bank so they move together under
 * interpolation. The constructor registers bank number 1 and Linear1 interpolation. After that,
 * the Set methods load distance and speed values, SetReady commits them, and StartMotion starts
 * the move through the lowest-numbered axis. Every setter clears CanStart and only SetReady sets
 * it, so StartMotion expects SetReady after the last change. With IsDebug on, no CSmc call is
 * made, and the axes' ForDebug fields are updated to simulate the move.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using Ralvero.Common.Data;
using CSmcCs;

namespace Ralvero.Common.Device
{
	public class ContecMotorBank
	{
		private CSmc Smc { get; }

		public bool IsDebug { get; }

		private short Id { get; }

		private short No { get; }

		private List<ContecMotorAxis> Axes { get; }

		/// <summary>
		/// The lowest-numbered axis. Bank-wide CSmc calls are addressed through it.
		/// </summary>
		private ContecMotorAxis FirstAxis { get; }

		/// <summary>
		/// BankのSet系でも作成した値を適用しないと動かない場合があるので、その時はfalseにする
		/// </summary>
		private bool CanStart { get; set; }

		private double TargetSpeedForDebug { get; set; }

		private MotorInterpolationType InterpolationType { get; set; }

		/// <summary>
		/// Simulation bank with id -1 and no axes, so FirstAxis is null. The constructor's hardware
		/// calls are skipped because IsDebug is true.
		/// </summary>
		internal ContecMotorBank() : this(true, -1, new List<ContecMotorAxis>())
		{
		}

		internal ContecMotorBank(bool debug, short id, List<ContecMotorAxis> axes)
		{
			IsDebug = debug;
			Smc = new CSmc();
			Id = id;
			No = 1;
			Axes = axes;

			FirstAxis = Axes.OrderBy(x => x.No).FirstOrDefault();

			SetBankNumber(1);

			SetInterpolation(MotorInterpolationType.Linear1);
		}

		public string Name => Axes.JoinStr("", x => x.Name);

		#region private Smc

		/// <summary>
		/// A non-zero CSmc return code becomes an exception that carries the library's error text.
		/// </summary>
		private void ChkCode(int code)
		{
			if (code != 0)
			{
				ThrowException(code);
			}
		}

		private void ThrowException(int errCode)
		{
			string errMsg;
			Smc.WGetErrorString(errCode, out errMsg);
			throw new Exception(errMsg);
		}

		#endregion

		#region private Log

		private void AddDumpLog(object obj, [CallerMemberName] string callerName = "")
		{
			AddLog(obj?.GetDump() ?? "", callerName);
		}

		private void AddLog(string text, [CallerMemberName] string callerName = "")
		{
			// Logging follows the first axis's motor setting. With no axes, nothing is logged.
			if (Axes?.FirstOrDefault()?.Motor.LogEnabled != true)
			{
				return;
			}

			Log.Add($"ContecMotorAxis.{Name}", $"{callerName} {text}", false);
		}

		#endregion

		#region public モーション

		/// <summary>
		/// このモータバンクの番号を登録します。
		/// </summary>
		private void SetBankNumber(short num)
		{
			AddDumpLog(new
			{
				No = FirstAxis?.No,
				num,
			});

			CanStart = false;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankNumber(Id, FirstAxis.No, num));
		}

		/// <summary>
		/// このモータバンクを使用する補間を登録します
		/// </summary>
		private void SetInterpolation(MotorInterpolationType type)
		{
			var bankPattern = 0;
			foreach (var axis in Axes)
			{
				// Sets one bit per axis number; for example, axes 0 and 2 give 0b101. The result
				// is passed as the bank's axis pattern.
				bankPattern = bankPattern.SetBit(axis.No);
			}

			AddDumpLog(new
			{
				No = FirstAxis?.No,
				type,
				bankPattern,
			});

			CanStart = false;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankInterpolation(Id, FirstAxis.No, No, type.ToShort(), bankPattern.ToShort(), 0));
			// Recorded only after a successful hardware call, so in debug mode it keeps its
			// previous value.
			InterpolationType = type;
		}

		public void SetReady()
		{
			AddDumpLog(null);

			CanStart = false;

			if (!IsDebug)
			{
				ChkCode(Smc.WSetBankReady(Id, FirstAxis.No, 4));
			}
			// In debug mode the bank becomes startable without any hardware call.
			CanStart = true;
		}

		public void StartMotion()
		{
			if (!CanStart)
			{
				Log.Add(this.Method(), "can not start!", true);
			}
			// The start is still sent when CanStart is false; that case is only logged.
			FirstAxis.StartMotionCo();
			// Another SetReady is needed before the next start.
			CanStart = false;

			if (IsDebug)
			{
				// In simulation, speeds are scaled so all axes finish together. The longest move
				// gets TargetSpeed, and the others get it in proportion to their distance. For
				// example, with distances 1000 and 250 at 400 PPS, the axes run at 400 and 100.
				// With a zero maximum distance every axis gets speed 0.
				var maxDistance = Axes.Max(x => (x.StopPositionForDebug - x.OutPulseForDebug).Abs());
				Axes.ForEach(x =>
				{
					x.TargetSpeedForDebug = maxDistance == 0 ? 0 : TargetSpeedForDebug / maxDistance * (x.StopPositionForDebug - x.OutPulseForDebug).Abs();

					x.MotionTypeForDebug = MotorMotionType.Ptp;
					x.PulseStatusTypeForDebug = MotorPulseStatusType.FhConstantSpeedMove;
					x.StopStatusTypeForDebug = MotorStopStatusType.Move;
				});
			}
		}

		/// <summary>
		/// モータが指定した距離分回転します。
		/// <para>パルス数で指定します。</para>
		/// </summary>
		public void SetDistance(ContecMotorAxis axis, int distance)
		{
			AddDumpLog(new
			{
				axis.No,
				distance,
			});

			CanStart = false;

			// The simulated end point is updated in both modes, relative to the axis's current
			// simulated pulse count. For example, 300 with distance -100 gives 200.
			axis.StopPositionForDebug = axis.OutPulseForDebug + distance;

			if (IsDebug)
			{
				return;
			}

			// Distance is set per axis. The other setters address the bank through FirstAxis.
			ChkCode(Smc.WSetBankDistance(Id, axis.No, No, distance));
		}

		/// <summary>
		/// モータの初速度(PPS)を設定します。
		/// </summary>
		public void SetStartSpeed(double startSpeed)
		{
			AddDumpLog(new
			{
				startSpeed,
			});

			CanStart = false;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankStartSpeed(Id, FirstAxis.No, No, startSpeed));
		}

		/// <summary>
		/// モータの定速度(PPS)を設定します。
		/// </summary>
		public void SetTargetSpeed(double targetSpeed)
		{
			AddDumpLog(new
			{
				targetSpeed,
			});

			CanStart = false;

			// Kept so StartMotion can split the speed between axes in simulation.
			TargetSpeedForDebug = targetSpeed;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankTargetSpeed(Id, FirstAxis.No, No, targetSpeed));
		}

		/// <summary>
		/// モータの加速時間(S)を設定します。
		/// </summary>
		public void SetAccelTime(double accelTime)
		{
			AddDumpLog(new
			{
				accelTime,
			});

			CanStart = false;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankAccelTime(Id, FirstAxis.No, No, accelTime));
		}

		/// <summary>
		/// モータの減速時間(S)を設定します。
		/// </summary>
		public void SetDecelTime(double decelTime)
		{
			AddDumpLog(new
			{
				decelTime,
			});

			CanStart = false;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankDecelTime(Id, FirstAxis.No, No, decelTime));
		}

		public void SetResolveSpeed(double resolveSpeed)
		{
			AddDumpLog(new
			{
				resolveSpeed,
			});

			CanStart = false;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankResolveSpeed(Id, FirstAxis.No, No, resolveSpeed));
		}

		public void SetSSpeed(double sSpeed)
		{
			AddDumpLog(new
			{
				sSpeed,
			});

			CanStart = false;

			if (IsDebug)
			{
				return;
			}

			ChkCode(Smc.WSetBankSSpeed(Id, FirstAxis.No, No, sSpeed));
		}

		/// <summary>
		/// モータの回転を減速停止します。
		/// </summary>
		public void StopMotionDec()
		{
			// Stops axis by axis rather than through a bank call.
			Axes.ForEach(x => { x.StopMotionDec(); });
		}

		public void StopMotion()
		{
			Axes.ForEach(x => { x.StopMotion(); });
		}

		#endregion
	}
}
