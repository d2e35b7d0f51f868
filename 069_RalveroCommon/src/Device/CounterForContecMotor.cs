/*
 * Provides counter channels on a ContecMotor board by using each channel's axis pulse counter.
 * InitCh creates the axis, chooses its encoder mode, and records a direction and a preset for the
 * channel. GetValue combines the raw count with both, and Reset zeroes the hardware count and
 * stores a new preset. Open must succeed before the other calls, and Close throws away all
 * per-channel state.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
	public class CounterForContecMotor : CounterBase
	{
		private ContecMotor Motor { get; set; }

		private Dictionary<int, ContecMotorAxis> Axes { get; } = new Dictionary<int, ContecMotorAxis>();

		private Dictionary<int, bool> IsDowns { get; } = new Dictionary<int, bool>();

		// リセットした時の0代わり
		private Dictionary<int, int> Presets { get; } = new Dictionary<int, int>();

		public override bool Open(string deviceName)
		{
			try
			{
				// Reopening drops any earlier motor and channel setup first.
				Close();

				Motor = new ContecMotor(IsDebug);
				Motor.Init(deviceName);
				return true;
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				Motor = null;
				return false;
			}
		}

		public override bool Close()
		{
			Axes.Clear();
			IsDowns.Clear();
			Presets.Clear();

			Skin.ExceptionIgnore(() => Motor?.Exit());
			Motor = null;

			return true;
		}

		/// <summary>
		/// 開いていなければ例外
		/// </summary>
		private void ChkOpen()
		{
			if (Motor == null)
			{
				Program.ThrowException(Exceptions.NotInitialized(), "");
			}
		}

		public override bool IsOpen
		{
			get { return Motor != null; }
		}

		public override bool InitCh(int ch, CntPhase phase, int mul, bool downCounter, CntSigType sigType = CntSigType.LineReceiver, int digitalFilterNo = 0)
		{
			try
			{
				ChkOpen();

				var axis = Motor.CreateAxis(IsDebug, ch.ToShort());
				Axes[ch] = axis;

				// カウンタモード
				axis.SetCounterMode(0, 0, 0, 0); // サンプル参考

				// One phase maps to Ud, and two phases map to multiplier 1, 2 or 4. Any other
				// combination leaves the encoder unused.
				MotorEncType encType = MotorEncType.NotUse;

				if (phase == CntPhase.One)
				{
					encType = MotorEncType.Ud;
				}
				if (phase == CntPhase.Two && mul == 1)
				{
					encType = MotorEncType.Multiplier1;
				}
				if (phase == CntPhase.Two && mul == 2)
				{
					encType = MotorEncType.Multiplier2;
				}
				if (phase == CntPhase.Two && mul == 4)
				{
					encType = MotorEncType.Multiplier4;
				}

				AddLog($"SetEncType {encType}", false);
				axis.SetEncType(encType);

				IsDowns[ch] = downCounter;
				// Each channel starts at zero with a zero preset.
				Reset(ch);
				return true;
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				return false;
			}
		}

		/// <summary>
		/// Counting needs no start or stop here, so both always succeed.
		/// </summary>
		public override bool Start(int ch)
		{
			return true;
		}

		public override bool Stop(int ch)
		{
			return true;
		}

		public override bool GetValue(IList<int> chs, out List<uint> values, bool writeLog = true)
		{
			values = null;

			try
			{
				ChkOpen();

				if (writeLog)
				{
					AddLog($"ReadCount chs={chs.JoinStr(",")}", false);
				}

				values = new List<uint>();
				foreach (var ch in chs)
				{
					// A channel that InitCh never set up has no axis entry, so the call fails with
					// LastErrMsg set.
					var v = Axes[ch].GetCountPulse();
					if (IsDowns[ch])
					{
						v *= -1;
					}
					// Example: a raw count of 5 on a down counter becomes -5, and a preset of 100
					// makes it 95.
					v += Presets[ch];

					values.Add((uint)v);
				}

				return true;
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				return false;
			}
		}

		public override bool Reset(int ch, uint value = 0)
		{
			try
			{
				ChkOpen();

				AddLog($"Preset Ch={ch} value={value}", false);
				Axes[ch].SetCountPulse(0);

				// プリセット値は読み取り時に加算する
				Presets[ch] = (int)value;

				return true;
			}
			catch (Exception ex)
			{
				LastErrMsg = ex.Message;
				return false;
			}
		}
	}
}
