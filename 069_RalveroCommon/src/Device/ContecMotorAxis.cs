/*
 * Wraps one motor axis of a CSmc motion controller. Each setter and getter either calls the driver
 * with Id and No or, when IsDebug is set, works on in-memory fields that a timer-driven simulation
 * advances. Nonzero driver return codes go through ChkCode, which stores the driver's message in
 * LastErrMsg and throws. Most configuration calls clear CanStart, and only a successful SetReady
 * sets it again. StartMotion warns when CanStart is not set, so speeds, positions and modes must
 * be set before SetReady, and StartMotion must follow it. Most calls log their arguments through
 * the owning motor when its logging is enabled.
 */
using System;
using System.Runtime.CompilerServices;
using CSmcCs;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device {
	public class ContecMotorAxis {
		#region Properties
		/// <summary>
		/// One driver object per axis; every non-debug call below goes through it and passes Id and
		/// No unchanged.
		/// </summary>
		private CSmc Smc { get; } = new CSmc();
		public bool IsDebug { get; }
		private short Id { get; }
		public ContecMotor Motor { get; }
		internal short No { get; }
		/// <summary>
		/// Holds the text of the most recent driver error from ThrowException; later successful
		/// calls do not reset it.
		/// </summary>
		public string LastErrMsg { get; private set; }
		public string Name { get; set; }

		/// <summary>
		/// Simulated state used when IsDebug is true: start and stop calls write these,
		/// DoWorkForDebug advances them, and the getters return them instead of querying the
		/// driver.
		/// </summary>
		internal MotorPulseStatusType PulseStatusTypeForDebug { get; set; }
		internal MotorStopStatusType StopStatusTypeForDebug { get; set; } = MotorStopStatusType.Finish;
		internal MotorMotionType MotionTypeForDebug { get; set; }
		/// <summary>
		/// Direction recorded by SetReady (StartDir 1 means true); when set, the jog simulation
		/// steps in the negative direction.
		/// </summary>
		private bool IsCcw { get; set; }
		public short DigitalInForDebug { get; set; }
		internal int OutPulseForDebug { get; set; }
		private TimerWork WorkForDebug { get; }
		internal double TargetSpeedForDebug { get; set; }
		internal int StopPositionForDebug { get; set; }
		private int CountPulseForDebug { get; set; }

		/// <summary>
		/// Last stop status seen by GetStopStatus, kept only so that a log entry is written when
		/// the status changes; it starts at Finish.
		/// </summary>
		private MotorStopStatusType StopStatusType { get; set; } = MotorStopStatusType.Finish;
		/// <summary>
		/// Start guard: the configuration setters clear it, only a SetReady whose driver call
		/// succeeded sets it, and StartMotion consumes it.
		/// </summary>
		private bool CanStart { get; set; }
		#endregion


		#region Constructor
		/// <summary>
		/// Default instance: not debug, Id -1, No 0 and no owning motor, so nothing is logged,
		/// because AddLog needs a motor with logging enabled.
		/// </summary>
		public ContecMotorAxis() : this(false, -1, 0) { }

		internal ContecMotorAxis(bool debug, short id, short no) : this(debug, id, no, null) { }

		internal ContecMotorAxis(bool debug, short id, short no, ContecMotor motor) {
			this.IsDebug = debug;
			this.Id = id;
			this.No = no;
			this.Motor = motor;
			this.LastErrMsg = "";
			// Name defaults to the axis number and becomes part of the log source in AddLog.
			this.Name = this.No.ToString();
			// Only debug axes get the simulation timer; with a 200 ms period, a step of
			// TargetSpeed/5 pulses per tick matches the target speed in pulses per second.
			if (this.IsDebug)
				WorkForDebug = new TimerWork(IntMixIn.MSec(200), DoWorkForDebug);

		}
		#endregion

		/// <summary>
		/// Advances the simulated axis by one tick. In point-to-point moves the step is
		/// TargetSpeed/5, at least 1, and is cut so the position does not pass
		/// StopPositionForDebug; in jog moves it has the same size and is negative for CCW.
		/// Example: speed 1000, position 0 and stop 150 give a raw step of 200, which is cut to
		/// 150; the position is then within 1 of the target, so the status becomes Stop with
		/// Finish.
		/// </summary>
		private void DoWorkForDebug() {
			var delta = 0;
			if (this.PulseStatusTypeForDebug.IsMove() && this.MotionTypeForDebug == MotorMotionType.Ptp) {
				delta = (this.TargetSpeedForDebug / 5).ToInt().ToOver(1);
				if (this.OutPulseForDebug < this.StopPositionForDebug)
					delta = (this.OutPulseForDebug + delta).ToUnder(this.StopPositionForDebug) - this.OutPulseForDebug;
				if (this.OutPulseForDebug > this.StopPositionForDebug)
					delta = (this.OutPulseForDebug - delta).ToOver(this.StopPositionForDebug) - this.OutPulseForDebug;
			}
			if (this.PulseStatusTypeForDebug.IsMove() && this.MotionTypeForDebug == MotorMotionType.Jog) {
				delta = (this.TargetSpeedForDebug / 5).ToInt().ToOver(1);
				delta *= this.IsCcw ? -1 : 1;
			}
			this.OutPulseForDebug += delta;
			// The simulated counter moves with the output position, while SetCountPulse can offset
			// it independently.
			this.CountPulseForDebug += delta;
			// A point-to-point move ends within one pulse of its target; jog moves end only
			// through StopMotion or StopMotionDec.
			if (this.PulseStatusTypeForDebug.IsMove() && this.MotionTypeForDebug == MotorMotionType.Ptp && (this.OutPulseForDebug - this.StopPositionForDebug).Abs() <= 1) {
				this.PulseStatusTypeForDebug = MotorPulseStatusType.Stop;
				this.StopStatusTypeForDebug = MotorStopStatusType.Finish;
			}
		}

		/// <summary>
		/// Zero means success; any other return code becomes an exception.
		/// </summary>
		private void ChkCode(int code) {
			if (code != 0)
				ThrowException(code);
		}

		/// <summary>
		/// Asks the driver for the text of the code, stores it in LastErrMsg and throws a plain
		/// Exception carrying that text, so callers see the driver's message rather than the
		/// number.
		/// </summary>
		private void ThrowException(int errCode) {
			string errMsg;
			Smc.WGetErrorString(errCode, out errMsg);
			LastErrMsg = errMsg;
			throw new Exception(errMsg);
		}


		//------------------------------------------------------------------
		//機能　　：カウンタモードをセットする
		//------------------------------------------------------------------
		public void SetCounterMode(short ClrCounterLtc, short LtcMode, short ClrCounterClr, short ClrMode) {
			// Pattern shared by the setters below: log the arguments, drop the start permission so
			// that a fresh SetReady is needed, then either return in debug mode or forward to the
			// driver and throw on failure.
			this.AddDumpLog(new { ClrCounterLtc, LtcMode, ClrCounterClr, ClrMode });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetCounterMode(this.Id, this.No, ClrCounterLtc, LtcMode, ClrCounterClr, ClrMode));
		}


		//------------------------------------------------------------------
		//機能　　：リミット信号及び非常停止入力論理レベルをセットする
		//------------------------------------------------------------------
		public void SetCtrlInOutLog(short CtrlInOutLog) {
			this.AddDumpLog(new { CtrlInOutLog });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetCtrlInOutLog(this.Id, this.No, CtrlInOutLog));
		}


		//------------------------------------------------------------------
		//機能　　：リミット信号入力タイプをセットする
		//------------------------------------------------------------------
		public void SetCtrlTypeIn(short CtrlIn) {
			this.AddDumpLog(new { CtrlIn });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetCtrlTypeIn(this.Id, this.No, CtrlIn));
		}


		//------------------------------------------------------------------
		//機能　　：信号出力タイプをセットする
		//------------------------------------------------------------------
		public void SetCtrlTypeOut(short CtrlOut1, short CtrlOut2, short CtrlOut3) {
			this.AddDumpLog(new { CtrlOut1, CtrlOut2, CtrlOut3 });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetCtrlTypeOut(this.Id, this.No, CtrlOut1, CtrlOut2, CtrlOut3));
		}


		//------------------------------------------------------------------
		//機能　　：ERCクリア信号出力時間、ERCクリア信号オフ時間、アラームクリア信号出力時間をセットする
		//------------------------------------------------------------------
		public void SetErcAlmClearTime(short ErcTime, short ErcOffTimer, short AlmTime) {
			this.AddDumpLog(new { ErcTime, ErcOffTimer, AlmTime });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetErcAlmClearTime(this.Id, this.No, ErcTime, ErcOffTimer, AlmTime));
		}


		//------------------------------------------------------------------
		//機能　　：ERC出力ONモードをセットする
		//------------------------------------------------------------------
		public void SetErcMode(short ErcMode) {
			this.AddDumpLog(new { ErcMode });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetErcMode(this.Id, this.No, ErcMode));
		}


		//------------------------------------------------------------------
		//機能　　：ERCを出力する
		//------------------------------------------------------------------
		public void SetErcOut() {
			this.AddDumpLog();
			this.CanStart = false;
			if (this.IsDebug) return;
			// The last driver argument is fixed at 0, so callers cannot choose it.
			this.ChkCode(Smc.WSetErcOut(this.Id, this.No, 0));
		}


		//------------------------------------------------------------------
		//機能　　：原点信号入力論理レベルをセットする
		//------------------------------------------------------------------
		public void SetOrgLog(short OrgLog) {
			this.AddDumpLog(new { OrgLog });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetOrgLog(this.Id, this.No, OrgLog));
		}


		//------------------------------------------------------------------
		//機能　　：原点復帰モードをセットする
		//------------------------------------------------------------------
		public void SetOrgMode(short LimitTurn, short OrgType, short EndDir, short ZCount) {
			this.AddDumpLog(new { LimitTurn, OrgType, EndDir, ZCount });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetOrgMode(this.Id, this.No, LimitTurn, OrgType, EndDir, ZCount));
		}


		//------------------------------------------------------------------
		//機能　　：パルス出力モードと方向切替えまでのタイマをセットする
		//------------------------------------------------------------------
		public void SetPulseType(short PulseMode, short DirTimer) {
			this.AddDumpLog(new { PulseMode, DirTimer });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetPulseType(this.Id, this.No, PulseMode, DirTimer));
		}


		//------------------------------------------------------------------
		//機能　　：S字加減速タイプをセットする
		//------------------------------------------------------------------
		public void SetSAccelType(short SAccelType) {
			this.AddDumpLog(new { SAccelType });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetSAccelType(this.Id, this.No, SAccelType));
		}


		//------------------------------------------------------------------
		//機能　　：減速停止停止入力モード（SD信号）の論理をセットする
		//------------------------------------------------------------------
		public void SetSdMode(short sdMode) {
			this.AddDumpLog(new { sdMode });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetSDMode(this.Id, this.No, sdMode));
		}


		//------------------------------------------------------------------
		//機能　　：X(11,12,13)軸入力信号のフィルタタイプをセットする　
		//------------------------------------------------------------------
		public void SetInFilterType(short FilterType) {
			this.AddDumpLog(new { FilterType });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetInFilterType(this.Id, this.No, FilterType));
		}


		//------------------------------------------------------------------
		//機能　　：出力パルスデューティ設定☆※デフォルト50％（注参照）
		//------------------------------------------------------------------
		public void SetPulseDuty(short Duty) {
			this.AddDumpLog(new { Duty });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetPulseDuty(this.Id, this.No, Duty));
		}


		//------------------------------------------------------------------
		//機能　　：パラメータの設定を実機に反映する
		//------------------------------------------------------------------
		public void SetInitParam() {
			// Like the other configuration calls, this clears CanStart, so SetReady must come
			// after it.
			this.AddDumpLog();
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetInitParam(this.Id, this.No));
		}


		//------------------------------------------------------------------
		//機能　　：+-リミットをマスクする
		//------------------------------------------------------------------
		public void SetLimitMask(short LimitMask, short LimitMaskEnable) {
			this.AddDumpLog(new { LimitMask, LimitMaskEnable });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetLimitMask(this.Id, this.No, LimitMask, LimitMaskEnable));
		}


		//------------------------------------------------------------------
		//機能　　：アラーム信号を出力する
		//------------------------------------------------------------------
		public void SetAlarmClear() {
			this.AddDumpLog();
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetAlarmClear(this.Id, this.No));
		}
		/// <summary>
		/// In debug mode this moves the simulated axis directly, which also changes the distance
		/// DoWorkForDebug still has to cover to the stop position.
		/// </summary>
		public void SetOutPulse(int OutPulse) {
			this.AddDumpLog(new { OutPulse });
			this.CanStart = false;
			if (this.IsDebug) {
				this.OutPulseForDebug = OutPulse;
				return;
			}
			this.ChkCode(Smc.WSetOutPulse(this.Id, this.No, OutPulse));
		}

		public int GetOutPulse() {
			if (this.IsDebug)
				return OutPulseForDebug;
			int nowPulse;
			this.ChkCode(Smc.WGetOutPulse(this.Id, this.No, out nowPulse));
			return nowPulse;
		}


		//------------------------------------------------------------------
		//機能　　：停止要因を取得する
		//------------------------------------------------------------------
		public short GetStopStatus() {
			// Reads the stop cause from the simulation or the driver, and logs the old and new
			// values only when they differ from the last reading; the raw short is returned
			// unchanged.
			short GetValue;
			if (this.IsDebug) {
				GetValue = this.StopStatusTypeForDebug.ToShort();
			} else {
				this.ChkCode(Smc.WGetStopStatus(this.Id, this.No, out GetValue));
			}
			var newStatusType = (MotorStopStatusType)GetValue;
			if (this.StopStatusType != newStatusType)
				this.AddDumpLog(new { Old = this.StopStatusType, New = newStatusType });
			this.StopStatusType = newStatusType;
			return GetValue;
		}

		/// <summary>
		/// Typed view of GetStopStatus; the cast accepts any short, so values outside the enum pass
		/// through, and the call also updates the cached status and the change log.
		/// </summary>
		public MotorStopStatusType GetStopStatusType() {
			return (MotorStopStatusType)this.GetStopStatus();
		}


		//------------------------------------------------------------------
		//機能　　：+-リミットのステータスを読み出す
		//------------------------------------------------------------------
		public short GetLimitStatus() {
			// Debug axes report no limits by returning 0, so every GetLimitStatus(type) check is
			// false.
			if (this.IsDebug) {
				return 0;
			}
			short GetValue;
			this.ChkCode(Smc.WGetLimitStatus(this.Id, this.No, out GetValue));
			return GetValue;
		}

		/// <summary>
		/// Shifts the status right by the enum's integer value and tests bit 0; for example, a
		/// status of 0b10 with a type value of 1 gives true.
		/// </summary>
		public bool GetLimitStatus(MotorLimitType type) {
			return (GetLimitStatus() >> type.ToInt()).AnyBitOn(1);
		}


		//------------------------------------------------------------------
		//機能　　：運動準備を行う
		//------------------------------------------------------------------
		public void SetReady(short motionType, short StartDir) {
			this.AddDumpLog(new { motionType, StartDir });
			this.CanStart = false;
			// Motion type and direction are stored for the simulation even on hardware; StartDir 1
			// is taken as CCW.
			this.MotionTypeForDebug = (MotorMotionType)motionType;
			this.IsCcw = StartDir == 1;
			if (this.IsDebug.Not()) {
				this.ChkCode(Smc.WSetReady(this.Id, this.No, motionType, StartDir));
			}
			// Reached only if the driver call did not throw, so a failed preparation leaves
			// CanStart false.
			this.CanStart = true;
		}

		/// <summary>
		/// Maps isCcw true to StartDir 1 and false to 0, and passes the enum as its short value.
		/// </summary>
		public void SetReady(MotorMotionType motionType, bool isCcw) {
			this.SetReady(motionType.ToShort(), isCcw.To01().ToShort());
		}


		//------------------------------------------------------------------
		//機能　　：運動開始を行う
		//------------------------------------------------------------------
		public void StartMotion() {
			// A missing SetReady is only logged as a warning and the start is still issued;
			// CanStart is cleared once the start returns, so each SetReady permits one start.
			if (!this.CanStart)
				Log.Add(this.Method(), "can not start!", true);
			this.StartMotionCo();
			this.CanStart = false;
		}

		/// <summary>
		/// Starts without checking or resetting CanStart. In debug it puts the simulation into
		/// constant-speed movement with stop status Move, which DoWorkForDebug then advances.
		/// </summary>
		internal void StartMotionCo() {
			this.AddDumpLog();
			if (this.IsDebug) {
				this.PulseStatusTypeForDebug = MotorPulseStatusType.FhConstantSpeedMove;
				this.StopStatusTypeForDebug = MotorStopStatusType.Move;
				return;
			}
			this.ChkCode(Smc.WMotionStart(this.Id, this.No));
		}


		//------------------------------------------------------------------
		//機能　　：目標速度を返す
		//------------------------------------------------------------------
		public double GetTargetSpeed() {
			// In debug this returns whatever SetTargetSpeed last stored, not a live speed.
			if (this.IsDebug)
				return this.TargetSpeedForDebug;
			double value;
			this.ChkCode(Smc.WGetTargetSpeed(this.Id, this.No, out value));
			return value;
		}


		//------------------------------------------------------------------
		//機能　　：運動時の停止位置をセットする
		//------------------------------------------------------------------
		/// <summary>
		/// 実際にモータを動かす場合は|isRelative=false|にすること。現在位置から0に動く場合|isRelative=true|では動かないため。
		/// </summary>
		public bool SetStopPosition(bool isRelative, int stopPosition) {
			// The unmoving code is reported as false instead of an exception; any other nonzero
			// code still throws through ChkCode.
			var ret = SetStopPositionCo(isRelative.To01().ToShort(), stopPosition);
			if (ret == this.UnmovingValueErrorCode)
				return false;
			this.ChkCode(ret);
			return true;
		}

		[Obsolete("||SetStopPosition(bool isRelative, int stopPosition)メソッドを使用すること。このメソッドでは同じ位置に移動する場合に例外発生します。||")]
		public void SetStopPosition(short coodinate, int stopPosition) {
			// Every nonzero code, including the unmoving one, goes to ChkCode and throws.
			this.ChkCode(SetStopPositionCo(coodinate, stopPosition));
		}

		/// <summary>
		/// Returns the raw driver code without checking it and leaves that to the caller. In debug,
		/// coordinate 0 sets an absolute target, 1 adds to the current position, and any other
		/// value keeps the previous target; for example, position 100 with a relative offset of 0
		/// leaves the target at 100 and returns the unmoving code.
		/// </summary>
		private int SetStopPositionCo(short coodinate, int stopPosition) {
			this.AddDumpLog(new { coodinate, stopPosition });
			this.CanStart = false;
			if (this.IsDebug) {
				if (coodinate == 0)
					this.StopPositionForDebug = stopPosition;
				if (coodinate == 1)
					this.StopPositionForDebug = this.OutPulseForDebug + stopPosition;
				if (this.StopPositionForDebug != this.OutPulseForDebug)
					return 0;
				else
					return this.UnmovingValueErrorCode;
			}
			return this.Smc.WSetStopPosition(this.Id, this.No, coodinate, stopPosition);
		}

		/// <summary>
		/// Code that SetStopPosition treats as no movement needed; the debug branch of
		/// SetStopPositionCo returns it when the target equals the current position.
		/// </summary>
		private int UnmovingValueErrorCode { get { return 20205; } }


		//------------------------------------------------------------------
		//機能　　：運動速度変化準備を行う
		//------------------------------------------------------------------
		public void SetMotionChangeReady(short ChangeType) {
			this.AddDumpLog(new { ChangeType });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetMotionChangeReady(this.Id, this.No, ChangeType));
		}


		//------------------------------------------------------------------
		//機能　　：運動速度を変化させる
		//------------------------------------------------------------------
		public void ChangeMotion() {
			// Unlike the setters, this leaves CanStart unchanged, and in debug the speed change is
			// not simulated.
			this.AddDumpLog();
			if (this.IsDebug) return;
			this.ChkCode(Smc.WMotionChange(this.Id, this.No));
		}


		//------------------------------------------------------------------
		//機能　　：変更後の速度（PPS）を設定する
		//------------------------------------------------------------------
		public void SetResolveSpeed(double ResolveSpeed) {
			this.AddDumpLog(new { ResolveSpeed });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetResolveSpeed(this.Id, this.No, ResolveSpeed));
		}


		//------------------------------------------------------------------
		//機能　　：加速時間（秒）を設定する
		//------------------------------------------------------------------
		public void SetAccelTime(double AccelTime) {
			this.AddDumpLog(new { AccelTime });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetAccelTime(this.Id, this.No, AccelTime));
		}


		//------------------------------------------------------------------
		//機能　　：減速時間（秒）を設定する
		//------------------------------------------------------------------
		public void SetDecelTime(double DecelTime) {
			this.AddDumpLog(new { DecelTime });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetDecelTime(this.Id, this.No, DecelTime));
		}


		//------------------------------------------------------------------
		//機能　　：ｓ字速度（PPS）を設定する
		//------------------------------------------------------------------
		public void SetSSpeed(double SSpeed) {
			this.AddDumpLog(new { SSpeed });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetSSpeed(this.Id, this.No, SSpeed));
		}


		//------------------------------------------------------------------
		//機能　　：始動速度設定
		//------------------------------------------------------------------
		public void SetStartSpeed(double StartSpeed) {
			this.AddDumpLog(new { StartSpeed });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetStartSpeed(this.Id, this.No, StartSpeed));
		}


		//------------------------------------------------------------------
		//機能　　：目標速度（PPS）を設定する　設定の範囲 100～4000000
		//------------------------------------------------------------------
		public void SetTargetSpeed(double targetSpeed) {
			this.AddDumpLog(new { targetSpeed });
			this.CanStart = false;
			// Stored before the debug check so that in debug GetTargetSpeed and the simulation
			// step size follow it; on hardware GetTargetSpeed reads the driver instead.
			this.TargetSpeedForDebug = targetSpeed;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetTargetSpeed(this.Id, this.No, targetSpeed));
		}


		//------------------------------------------------------------------
		//機能　　：減速停止を行う
		//------------------------------------------------------------------
		public void StopMotionDec() {
			this.AddDumpLog();
			// In debug both stop kinds halt the simulation at once and differ only in the stop
			// cause they report.
			if (this.IsDebug) {
				this.PulseStatusTypeForDebug = MotorPulseStatusType.Stop;
				this.StopStatusTypeForDebug = MotorStopStatusType.StopDecCommand;
				return;
			}
			this.ChkCode(Smc.WMotionDecStop(this.Id, this.No));
		}


		//------------------------------------------------------------------
		//機能　　：即停止を行う
		//------------------------------------------------------------------
		public void StopMotion() {
			this.AddDumpLog();
			if (this.IsDebug) {
				this.PulseStatusTypeForDebug = MotorPulseStatusType.Stop;
				this.StopStatusTypeForDebug = MotorStopStatusType.StopCommand;
				return;
			}
			this.ChkCode(Smc.WMotionStop(this.Id, this.No));
		}


		//------------------------------------------------------------------
		//機能　　：パルス出力状態を取得する
		//------------------------------------------------------------------
		public short GetPulseStatus() {
			if (this.IsDebug) return this.PulseStatusTypeForDebug.ToShort();
			short GetValue;
			this.ChkCode(Smc.WGetPulseStatus(this.Id, this.No, out GetValue));
			return GetValue;
		}

		/// <summary>
		/// Typed view of GetPulseStatus, usable with the IsMove and IsStop extensions.
		/// </summary>
		public MotorPulseStatusType GetPulseStatusType() {
			return (MotorPulseStatusType)this.GetPulseStatus();
		}



		//------------------------------------------------------------------
		//機能　　：デジタル出力　の出力指定（1bitを1chに対応。 1=on、 0=off ）
		//------------------------------------------------------------------
		public void SetDigitalOut(short OutData, short OutDataEnable) {
			// Does no logging and leaves CanStart unchanged; in debug the call is ignored, and
			// GetDigitalOut returns 0.
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetDigitalOut(this.Id, this.No, OutData, OutDataEnable));
		}
		/// <summary>
		/// Builds a one-bit value and a matching enable mask; for example, bit 3 on gives data 8
		/// and mask 8, and bit 3 off gives data 0 and mask 8.
		/// </summary>
		public void SetDigitalOutBit(short bit, bool on) {
			short newData = (on.To01() << bit).ToShort();
			short newMask = (1 << bit).ToShort();
			this.SetDigitalOut(newData, newMask);
		}



		//------------------------------------------------------------------
		//機能　　：デジタル入力を読み出す（1bitを1chに対応。 2bit目はダウン・リミット、3bit目はアップ・リミット）
		//------------------------------------------------------------------
		public short GetDigitalIn() {
			// The debug value comes from the public DigitalInForDebug, so inputs can be set from
			// outside.
			if (this.IsDebug) return this.DigitalInForDebug;
			short GetValue;
			this.ChkCode(Smc.WGetDigitalIn(this.Id, this.No, out GetValue));
			return GetValue;
		}
		/// <summary>
		/// Tests one input bit by shifting it down to bit 0.
		/// </summary>
		public bool GetDigitalInBit(short bit) {
			return (GetDigitalIn() >> bit).AnyBitOn(1);
		}



		//------------------------------------------------------------------
		//機能　　：デジタル出力を読み出す　
		//------------------------------------------------------------------
		public short GetDigitalOut() {
			if (this.IsDebug) return 0;
			short GetValue;
			this.ChkCode(Smc.WGetDigitalOut(this.Id, this.No, out GetValue));
			return GetValue;
		}
		public bool GetDigitalOutBit(short bit) {
			return (GetDigitalOut() >> bit).AnyBitOn(1);
		}


		/// <summary>
		/// Returns a new wrapper built around this axis on each call.
		/// </summary>
		public DioForContecMotorAxis CreateDio() {
			return new DioForContecMotorAxis(this);
		}


		/// <summary>
		/// CallerMemberName fills in the calling method's name, so each entry shows which operation
		/// ran; a null argument logs an empty text.
		/// </summary>
		private void AddDumpLog(object obj = null, [CallerMemberName] string callerName = "") {
			var text = obj?.GetDump();
			if (text == null) text = "";
			this.AddLog(text, callerName);
		}
		private void AddLog(string text, [CallerMemberName] string callerName = "") {
			// Logs only when an owning motor exists and its LogEnabled is true; the
			// null-conditional makes a missing motor count as disabled.
			if (this.Motor?.LogEnabled != true) return;
			Log.Add("ContecMotorAxis." + this.Name, callerName + " " + text);
		}

		//------------------------------------------------------------------
		//機能　　：エンコーダタイプをセットする
		//------------------------------------------------------------------
		public void SetEncType(MotorEncType type) {
			this.AddDumpLog(new { type });
			this.CanStart = false;
			if (this.IsDebug) return;
			this.ChkCode(Smc.WSetEncType(this.Id, this.No, type.ToShort()));
		}

		//------------------------------------------------------------------
		//機能　　：カウント値をセットする
		//------------------------------------------------------------------
		public void SetCountPulse(int pulse) {
			this.AddDumpLog(new { pulse });
			this.CanStart = false;
			// In debug this resets only the simulated counter and leaves the output position
			// untouched.
			if (this.IsDebug) {
				this.CountPulseForDebug = pulse;
				return;
			}
			this.ChkCode(Smc.WSetCountPulse(this.Id, this.No, pulse));
		}
		public int GetCountPulse() {
			if (this.IsDebug)
				return CountPulseForDebug;
			int _Counter;
			this.ChkCode(Smc.WGetCountPulse(this.Id, this.No, out _Counter));
			return _Counter;
		}
	}
}
