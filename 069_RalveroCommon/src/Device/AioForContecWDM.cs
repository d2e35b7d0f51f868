/*
 * Drives an analog and digital I/O board through one CaioCs Caio object, using the device ID that
 * Open gets from the driver. Open closes any earlier session, initializes the named device, resets
 * it, and then probes the analog-input channel count. Only when at least one channel exists does
 * it go on to set the input memory and clock types. Every later call first checks that an ID is
 * held, and each driver return code goes through ChkRet, which turns a failure into LastErrMsg and
 * a false result. With IsDebug set, driver calls are skipped and fixed values are used (ID 0, 8
 * channels, 100 samples), so the same call sequence runs without hardware.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using CaioCs;
using static Ralvero.Common.Data.BoolMixIn;

namespace Ralvero.Common.Device {
	/// <summary>AIOデバイスへの入出力処理を行います。</summary>
	/// <remarks>
	/// contec 社製ドライバ使用。
	/// デバイス未接続時の使用は想定していない。
	/// </remarks>
	public class AioForContecWDM : AioBase {
		/// <summary>入出力に使用するデバイス名を指定してオブジェクトを初期化します。</summary>
		public AioForContecWDM() {
			// Default sampling clock in microseconds, the unit SetInSamplingClockInner logs; it
			// stays in effect until that method succeeds with a supported board.
			_InSamplingClock = 1000;
			// Assumed true until Open replaces it with the result probed by GetInSupport.
			InSupport = true;
		}

		/// <summary>入出力を開始します。</summary>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool Open(string deviceName) {
			// Closing first releases any ID held from an earlier Open, so reopening does not leave
			// a driver session behind.
			Close();
			AddLog("Open START");
			short? id;
			if (Not(IsDebug)) {
				short idInner;
				// Init hands back the driver's device ID through its out parameter; on a rejected
				// return ChkRet has already set LastErrMsg, and _ID keeps the null that Close
				// left, so IsOpen stays false.
				if (Not(ChkRet(_Aio.Init(deviceName, out idInner)))) {
					return false;
				}
				id = idInner;
			} else {
				// In debug mode ID 0 is taken without the driver, so ChkOpen and IsOpen behave as
				// after a real Open.
				id = 0;
			}
			// _ID is set before the reset and setup steps, so if any of them fails, Open returns
			// false while IsOpen already reports true and Close will still release the device.
			_ID = id;
			AddLog("ResetProcess");
			if (Not(IsDebug)) {
				// ResetProcess's return code is not checked, so at this stage only ResetDevice can
				// make Open fail.
				_Aio.ResetProcess(_ID.Value);
			}
			AddLog("ResetDevice");
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.ResetDevice(_ID.Value)))) {
					return false;
				}
			}
			// The probe needs the ID set above; a board that reports zero channels, or a failed
			// query, makes InSupport false. That skips the input setup below and makes
			// SetInChCount and SetInSamplingClockInner succeed without driver calls.
			InSupport = GetInSupport();
			if (InSupport) {
				AddLog("SetAiMemoryType type=0");
				if (Not(IsDebug)) {
					if (Not(ChkRet(_Aio.SetAiMemoryType(_ID.Value, 0)))) {
						return false;
					}
				}
			}
			if (InSupport) {
				AddLog("SetAiClockType type=0");
				if (Not(IsDebug)) {
					if (Not(ChkRet(_Aio.SetAiClockType(_ID.Value, 0)))) {
						return false;
					}
				}
			}

			return true;
		}

		/// <summary>アナログ入力が対応しているか取得します。</summary>
		/// <returns>True、False。</returns>
		private bool GetInSupport() {
			int count = GetMaxInChCount();
			// A failed channel query yields 0 from GetMaxInChCount, so an error counts as no
			// analog-input support.
			return count >= 1;
		}

		// <summary>ライブラリにより使用される入力リソース数を取得します。</summary>
		private int GetMaxInChCount() {
			short count;
			if (Not(IsDebug)) {
				// On failure 0 is returned and LastErrMsg keeps the driver's error text; in debug
				// mode 8 channels are reported and nothing is logged.
				if (Not(ChkRet(_Aio.GetAiMaxChannels(_ID.Value, out count)))) {
					return 0;
				}
			} else {
				return 8;
			}
			AddLog("GetAiMaxChannels Count=" + count);
			return count;
		}

		/// <summary>デバイスを開放します。</summary>
		/// <returns>成功すれば、True。失敗すれば、False。</returns>
		public override bool Close() {
			// Exit is only called while an ID is held, so a repeated Close, or one before any
			// Open, just returns true.
			if (_ID != null) {
				AddLog("Close START");
				if (Not(IsDebug)) {
					// If Exit fails, the ID is kept, so IsOpen stays true and a later Close tries
					// the release again.
					if (Not(ChkRet(_Aio.Exit(_ID.Value)))) {
						return false;
					}
				}
				_ID = null;
			}
			return true;
		}

		/// <summary>ライブラリから返された値をチェックします。</summary>
		private bool ChkRet(int ret) {
			// Return code 0 and the other listed codes count as success. Any other code becomes
			// the driver's message followed by the code; for example, code 10 gives
			// "message(No.10)".
			if (new[] {
				0,	//正常終了
				21881,
				21885,
				21580,
				21584
			}.Contains(ret)) {
				return true;
			}
			string message;
                // The return value of GetErrorString itself is ignored, and whatever message it
                // produced is used as is.
                _Aio.GetErrorString(ret, out message);
			LastErrMsg = "{0}(No.{1})".FormatStr(message, ret);
			return false;
		}

		/// <summary>指定した接続に、デジタル値を入力します。</summary>
		/// <param name="bit">コネクタ上のビット位置を指定します。</param>
		/// <param name="on">ビットの値。On=True</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool InputDiBit(short bit, out bool on, bool writeLog = true) {
			// on is cleared first, so callers see OFF whenever false is returned.
			on = false;
			if (Not(ChkOpen())) {
				return false;
			}
			short value;
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.InputDiBit(_ID.Value, bit, out value)))) {
					return false;
				}
			} else {
				value = 0;
			}
			// Any nonzero driver value counts as ON; in debug mode the bit always reads OFF.
			on = (value != 0);
			if (writeLog) {
				AddLog(string.Format("IN{0}={1}", bit, on ? "ON" : "OFF"));
			}
			return true;
		}

		/// <summary>指定した接続に、デジタル値を出力します。</summary>
		/// <param name="bit">コネクタ上のビット位置を指定します。</param>
		/// <param name="on">ビットの値。On=True</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool OutputDoBit(short bit, bool on, bool writeLog = true) {
			// Logging comes before the open check, so the requested output appears in the log even
			// when the call then fails.
			if (writeLog) {
				AddLog(string.Format("OUT{0}={1}", bit, on ? "ON" : "OFF"));
			}
			if (Not(ChkOpen())) {
				return false;
			}
			// The driver takes the level as a byte: 1 for ON, 0 for OFF.
			byte value = (byte)(on ? 1 : 0);
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.OutputDoBit(_ID.Value, bit, value)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>ハードウェアをコントロールするための準備ができているかどうか回答します。</summary>
		private bool ChkOpen() {
			if (_ID == null) {
				LastErrMsg = ResStr(1);
				return false;
			}
			return true;
		}

		/// <summary>オープンしているかどうか回答します。</summary>
		public override bool IsOpen {
			get {
				return _ID != null;
			}
		}

		/// <summary>アナログ入力に使用するチャンネル数を設定します。</summary>
		/// <param name="count">設定する値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetInChCount(int count) {
			if (Not(ChkOpen())) {
				return false;
			}
			// Without analog input the call still succeeds but records zero channels, so later
			// reads return an empty outer list.
			if(Not(InSupport)) {
				ChCount = 0;
				return true;
			}

			AddLog(string.Format("SetAiChannels Count={0}", count));
			if (Not(IsDebug)) {
				// count is narrowed to short for the driver, and ChCount changes only after the
				// driver accepts it.
				if (Not(ChkRet(_Aio.SetAiChannels(_ID.Value, (short)count)))) {
					return false;
				}
			}
			ChCount = count;
			return true;
		}

		/// <summary>AD変換のサンプリングクロック（AD変換単位時間）を設定します。</summary>
		/// <param name="interval">設定する値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool SetInSamplingClockInner(int interval) {
			if (Not(ChkOpen())) {
				return false;
			}
			// Without analog input the call succeeds, but _InSamplingClock keeps its previous
			// value.
			if(Not(InSupport)) {
				return true;
			}

			AddLog(string.Format("SetAiSamplingClock Clock={0}usec", interval));
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.SetAiSamplingClock(_ID.Value, interval)))) {
					return false;
				}
			}
			_InSamplingClock = interval;
			return true;
		}
		protected override int InSamplingClockInner {
			get {
				return _InSamplingClock;
			}
		}

		/// <summary>入力操作を開始します。</summary>
		protected override bool StartInInner() {
			if (Not(ChkOpen())) {
				return false;
			}
			// The stop trigger is set, the input memory is cleared, and then sampling starts, in
			// that order; the first failing step returns false and leaves the later steps undone.
			AddLog("SetAiStopTrigger Trigger=4");
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.SetAiStopTrigger(_ID.Value, 4)))) {
					return false;
				}
			}
			AddLog("ResetAiMemory");
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.ResetAiMemory(_ID.Value)))) {
					return false;
				}
			}
			AddLog("StartAi");
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.StartAi(_ID.Value)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>入力操作を停止します。</summary>
		public override bool StopIn() {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog("StopAi");
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.StopAi(_ID.Value)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>アナログ入力から値を取得します。</summary>
		/// <param name="values">取得後の値。[ch][index]</param>
		/// <param name="count">値の読み込みを試みるサンプリング回数。</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool GetInValuesInner(out List<List<float>> values, int count, bool writeLog = true) {
			// One empty list per channel is added before any check, so even a failed call hands
			// back ChCount empty lists rather than null.
			values = new List<List<float>>();
			for (int c = 0; c < ChCount; c++) {
				values.Add(new List<float>());
			}
			if (Not(ChkOpen())) {
				return false;
			}
			// The buffer is kept across calls and reallocated only when count*ChCount changes;
			// samples in it are interleaved by channel.
			if (_InValueBuf.Length != count * ChCount) {
				_InValueBuf = new float[count * ChCount];
			}

			int bufCount;
			bufCount = count;
			if (Not(IsDebug)) {
				// The driver's buffered sample count, or the requested count itself in debug mode,
				// is combined with the request by ToUnder before reading.
				if (Not(ChkRet(_Aio.GetAiSamplingCount(_ID.Value, out bufCount)))) {
					return false;
				}
			}
			count = count.ToUnder(bufCount);
			if (writeLog) {
				AddLog("GetAiSamplingDataEx");
			}
			if (Not(IsDebug)) {
				// count is passed by ref, so after the call it holds the number of samples the
				// driver actually delivered, and the copy loop below uses that number.
				if (Not(ChkRet(_Aio.GetAiSamplingDataEx(_ID.Value, ref count, ref _InValueBuf)))) {
					return false;
				}
			}
			if (writeLog) {
				AddLog(string.Format("GetAiSamplingDataEx GetCount={0}", count));
			}
			// With ChCount 3, sample i of channel c sits at index i*3+c, so channel 1's second
			// sample (i = 1) is at index 4.
			if (count >= 1) {
				for (int c = 0; c < ChCount; c++) {
					values[c].Capacity = count;
					for (int i = 0; i < count; i++) {
						values[c].Add(_InValueBuf[i * ChCount + c]);
					}
				}
			}

			return true;
		}
		private float[] _InValueBuf = new float[0];

		/// <summary>アナログ入力から値を取得します。</summary>
		/// <param name="values">[ch]</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool GetInValueInner(out List<float> values, bool writeLog = true) {
			// values stays null when the open check or the driver call fails.
			values = null;
			if (Not(ChkOpen())) {
				return false;
			}
			if (writeLog) {
				AddLog("MultiAiEx");
			}
			// temp is sized to ChCount, so in debug mode the result is ChCount zeros; with
			// hardware, MultiAiEx supplies the array through its out parameter.
			float[] temp = new float[ChCount];
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.MultiAiEx(_ID.Value, (short)ChCount, out temp)))) {
					return false;
				}
			}
			values = new List<float>(temp);
			return true;
		}

		/// <summary>指定したIDの文字列を取得します。</summary>
		private static string ResStr(int no) {
			return ResString.GetStr(nameof(AioForContecWDM), no);
		}

		/// <summary>アナログ変換した入力値の数を取得します。</summary>
		/// <param name="count">取得値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool GetInValueCountInner(out int count) {
			count = 0;
			if (Not(ChkOpen())) {
				return false;
			}
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.GetAiSamplingCount(_ID.Value, out count)))) {
					return false;
				}
			} else {
				count = 100;
			}
			return true;
		}

		/// <summary>アナログ入力のレンジを設定します。</summary>
		/// <param name="range">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetInRange(AioRangeType range) {
			if (Not(ChkOpen())) {
				return false;
			}
			// RangeToValue throws ArgumentException for an unmapped range before anything is
			// logged or sent to the driver.
			short toV = RangeToValue(range);
			AddLog(string.Format("SetAiRangeAll {0}".FormatStr(toV)));
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.SetAiRangeAll(_ID.Value, toV)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>アナログ入力方式を設定します。</summary>
		/// <param name="method">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetInMethod(AioInMethod method) {
			if (Not(ChkOpen())) {
				return false;
			}
			short toV = InMethodToValue(method);
			AddLog(string.Format("SetAiInputMethod {0}".FormatStr(toV)));
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.SetAiInputMethod(_ID.Value, toV)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>スキャンクロックを設定します。</summary>
		/// <param name="scanClock">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetScanClock(float scanClock) {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog(string.Format("SetScanClock {0}".FormatStr(scanClock)));
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.SetAiScanClock(_ID.Value, scanClock)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>アナログ出力を行います。</summary>
		/// <param name="ch">出力先を指定します。</param>
		/// <param name="value">出力するデジタル値。</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetOutValue(int ch, float value, bool writeLog = true) {
			if (Not(ChkOpen())) {
				return false;
			}
			if (writeLog) {
				AddLog("SingleAoEx ch:{0} value:{1}".FormatStr(ch, value));
			}
			if (Not(IsDebug)) {
				// ch is narrowed to short for the driver call.
				if (Not(ChkRet(_Aio.SingleAoEx(_ID.Value, (short)ch, value)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>アナログ出力のレンジを設定します。</summary>
		/// <param name="range">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetOutRange(AioRangeType range) {
			if (Not(ChkOpen())) {
				return false;
			}
			short toV = RangeToValue(range);
			AddLog(string.Format("SetAoRangeAll {0}".FormatStr(toV)));
			if (Not(IsDebug)) {
				if (Not(ChkRet(_Aio.SetAoRangeAll(_ID.Value, toV)))) {
					return false;
				}
			}
			return true;
		}

		/// <summary>アナログ入出力レンジの設定値を変換します。</summary>
		private short RangeToValue(AioRangeType range) {
			CaioConst value;
			switch (range) {
				case AioRangeType.PM10:
					value = CaioConst.PM10;
					break;
				case AioRangeType.PM5:
					value = CaioConst.PM5;
					break;
				case AioRangeType.P10:
					value = CaioConst.P10;
					break;
				case AioRangeType.P5:
					value = CaioConst.P5;
					break;
				default:
					// Only the four listed ranges map to driver constants; any other AioRangeType
					// throws.
					throw new ArgumentException();
			}
			return value.ToShort();
		}

		/// <summary>アナログ入力方式の設定値を変換します。</summary>
		private short InMethodToValue(AioInMethod method) {
			// Single-ended input maps to 0 and differential to 1; any other value throws.
			switch (method) {
				case AioInMethod.SingleEnd:
					return 0;
				case AioInMethod.Differential:
					return 1;
				default:
					throw new ArgumentException();
			}
		}

		/// <summary>ライブラリが入力中かどうか取得します。</summary>
		/// <param name="isBusy"></param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool GetInBusy(out bool isBusy) {
			isBusy = false;
			if (Not(ChkOpen())) {
				return false;
			}
			int status;
			// This status query runs in debug mode as well, since it has no IsDebug branch.
			if (Not(ChkRet(_Aio.GetAiStatus(_ID.Value, out status)))) {
				return false;
			}
			// Input counts as busy only when every bit of AIS_BUSY is set in the status.
			isBusy = status.AllBitOn(CaioConst.AIS_BUSY.ToInt());
			return true;
		}

		/// <summary>利用者が使用できるデバイスの一覧を取得します。</summary>
		public new static IList<string> GetDeviceNames() {
			// Each device name is matched against a quoted string that starts with AIO; only
			// matches are kept, the text inside the quotes is taken, and the names are sorted with
			// StringNaturalComparer.
			return PcDeviceInfo.GetAll().ToList(
				x => x.Name.Match("\"(AIO.*)\""))
			.Where(
				x => x.Success)
			.ToList(
				x => x.Groups[1].Value)
			.OrderBy(
				x => x, new StringNaturalComparer())
			.ToList();
		}

		/// <summary>Aio オブジェクト</summary>
		private readonly CaioCs.Caio _Aio = new CaioCs.Caio();

		/// <summary>
		/// Null whenever no driver session is held; ChkOpen, IsOpen and Close all test this.
		/// </summary>
		private short? _ID {get; set;}
		/// <summary>
		/// Set by SetInChCount; fixes the number of per-channel lists in every analog read and the
		/// interleave stride.
		/// </summary>
		private int ChCount {get; set;}
		private int _InSamplingClock {get; set;}
		private bool InSupport {get; set;}
	}
}
