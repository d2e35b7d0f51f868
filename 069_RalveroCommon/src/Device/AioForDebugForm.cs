/*
 * Simulates the AIO device without hardware by running an AioDebugForm on a background AsyncWork
 * thread and reading values from that form. Open starts the worker and pumps the calling thread's
 * message loop until the worker has created the form, so Frm also serves as the open flag. Close
 * cancels the worker, whose finally block clears Frm. Analog reads are timed from StartDate:
 * StartInInner stamps the start, GetInValueCount works out how many samples the sampling clock has
 * produced since then, and InputedCount tracks how many have been handed out. Digital, range and
 * output calls only log.
 */
using System;
using System.Collections.Generic;
using Ralvero.Common.Data;
using static Ralvero.Common.Data.BoolMixIn;

namespace Ralvero.Common.Device {
	/// <summary>AIOデバイスへの入出力処理を行います。</summary>
	/// <remarks>
	/// デバイス未接続時の使用想定。
	/// 入出力のアニメーションを行う。
	/// </remarks>
	public class AioForDebugForm : AioBase {
		// BoolMixIn.Not is an extension, which "using static" does not bring in as a plain call.
		private static bool Not(bool value) => !value;

		/// <summary>入出力に使用するデバイス名を指定してオブジェクトを初期化します。</summary>
		public AioForDebugForm()
			: this("") {
		}

		/// <summary>入出力に使用するデバイス名を指定してオブジェクトを初期化します。</summary>
		public AioForDebugForm(string keyName) {
			Program.Init();
			Frm = null;
			KeyName = keyName;
			ChCount = 0;
			_InSamplingClock = 1000;
			// A default DateTime means input has not been started; ChkStartedIn tests for it.
			StartDate = new DateTime();
			InputedCount = 0;
		}

		/// <summary>入出力を開始します。</summary>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool Open(string deviceName) {
			Close();
			AddLog("Open START");

			// A fresh worker each time; the Close above has already cancelled and dropped any
			// previous one.
			Work = new AsyncWork();
			Work.Start(() => DoWork());
			// Open blocks, pumping UI messages on the calling thread, until DoWork has assigned
			// Frm.
			while (Frm == null) {
				System.Threading.Thread.Sleep(1);
				System.Windows.Forms.Application.DoEvents();
			}
			return true;
		}

		/// <summary>開くまでの処理を行います。</summary>
		private void DoWork() {
			System.Threading.Thread.CurrentThread.SetName("AioDebugForm");
			try {
				// The form is created on this worker thread and shown there outside debug mode;
				// the thread then keeps its own message loop running with DoEvents until
				// cancellation is requested.
				AioDebugForm frm = new AioDebugForm();
				frm.Aio = this;
				frm.Name = KeyName;
				if (Not(IsDebug)) {
					frm.Show();
				}
				// Frm is assigned only once the form is set up, which releases the wait in Open.
				Frm = frm;
				while (!Work.CancellationPending) {
					System.Threading.Thread.Sleep(1);
					System.Windows.Forms.Application.DoEvents();
				}
				if (Not(IsDebug)) {
					Frm.Close();
				}
			} finally {
				// Clearing Frm in finally makes IsOpen false however the worker ends.
				Frm = null;
			}
		}

		/// <summary>デバイスを開放します。</summary>
		/// <returns>成功すれば、True。失敗すれば、False。</returns>
		public override bool Close() {
			// Close acts only while Frm is set, so a repeated Close, or one before Open, returns
			// true without touching Work.
			if (Frm != null) {
				AddLog("Close START");
				Work.CancelAndWait(false, 2000);
				Work.CancelAndWait(true, 2000);
				Work = null;
			}
			return true;
		}

		/// <summary>ハードウェアを操作する準備ができているかどうか回答します。</summary>
		private bool ChkOpen() {
			if (Frm == null) {
				LastErrMsg = Exceptions.NotInitialized().Message;
				return false;
			}
			return true;
		}

		/// <summary>オープンしているかどうか回答します。</summary>
		public override bool IsOpen {
			get {
				return Frm != null;
			}
		}

		/// <summary>指定した接続に、デジタル値を入力します。</summary>
		/// <param name="bit">コネクタ上のビット位置を指定します。</param>
		/// <param name="on">ビットの値。On=True。</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool InputDiBit(short bit, out bool on, bool writeLog = true) {
			on = false;
			if (Not(ChkOpen())) {
				return false;
			}
			if (writeLog) {
				// on was just set to false, so every bit reads and logs OFF.
				AddLog(string.Format("IN{0}={1}", bit, on ? "ON" : "OFF"));
			}
			return true;
		}

		/// <summary>指定した接続に、デジタル値を出力します。</summary>
		/// <param name="bit">コネクタ上のビット位置を指定します。</param>
		/// <param name="on">ビットの値。On=True。</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool OutputDoBit(short bit, bool on, bool writeLog = true) {
			if (writeLog) {
				AddLog(string.Format("OUT{0}={1}", bit, on ? "ON" : "OFF"));
			}
			if (Not(ChkOpen())) {
				return false;
			}
			return true;
		}

		/// <summary>アナログ入力に使用するチャンネル数を設定します。</summary>
		/// <param name="count">設定する値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetInChCount(int count) {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog(string.Format("SetInChCount Count={0}", count));
			// Any count is accepted; it sets how many values each analog read returns.
			ChCount = count;
			return true;
		}

		/// <summary>入力に使用するAD変換器のサンプリングクロックを設定します。</summary>
		/// <param name="interval">設定値。[usec]</param>
		/// <returns>成功すれば、True。失敗すれば、False。</returns>
		protected override bool SetInSamplingClockInner(int interval) {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog(string.Format("SetInSamplingClock Clock={0}usec", interval));
			_InSamplingClock = interval;
			return true;
		}

		/// <summary>入力に使用するAD変換器のサンプリングクロック。[usec]</summary>
		protected override int InSamplingClockInner {
			get {
				return _InSamplingClock;
			}
		}

		/// <summary>入力操作を開始します。</summary>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool StartInInner() {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog(string.Format("StartIn"));
			// Stamping now and zeroing InputedCount restarts the simulated sample stream at index
			// 0.
			StartDate = DateTime.Now;
			InputedCount = 0;
			return true;
		}

		/// <summary>入力操作を停止します。</summary>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool StopIn() {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog(string.Format("StopIn"));
			// Restoring the default DateTime makes ChkStartedIn fail, so GetInValuesInner and
			// GetInValueCountInner return false until input starts again.
			StartDate = new DateTime();
			InputedCount = 0;
			return true;
		}

		/// <summary>アナログ入力のチャンネル（端子）あたりのレンジを設定します。</summary>
		/// <param name="range">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetInRange(AioRangeType range) {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog("SetInRange {0}".FormatStr(range));
			return true;
		}

		/// <summary>アナログ入力のスキャンクロック（サンプリングクロック＊チャンネル数）を設定します。</summary>
		/// <param name="scanClock">設定値。[s]</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetScanClock(float scanClock) {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog("SetScanClock {0}".FormatStr(scanClock));
			return true;
		}

		/// <summary>アナログ入力から値を取得します。</summary>
		/// <param name="values">取得した値。[ch]</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True。失敗すれば、False。</returns>
		protected override bool GetInValueInner(out List<float> values, bool writeLog = true) {
			values = null;
			if (Not(ChkOpen())) {
				return false;
			}
			// All channels are read for the same instant.
			DateTime now = DateTime.Now;
			if (writeLog) {
				AddLog(string.Format("GetInValue"));
			}
			values = new List<float>();
			for (int c = 0; c < ChCount; c++) {
				if (Not(IsDebug)) {
					// Outside debug mode each channel's value comes from the form at that instant;
					// in debug mode zeros are returned.
					values.Add(Frm.GetValue(c, now));
				} else {
					values.Add(0);
				}
			}

			return true;
		}

		/// <summary>アナログ入力から値を取得します。</summary>
		/// <param name="values">取得した値。[ch][index]</param>
		/// <param name="count">値の読み込みを試みるサンプリング回数。</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True。失敗すれば、False。</returns>
		protected override bool GetInValuesInner(out List<List<float>> values, int count, bool writeLog = true) {
			values = new List<List<float>>();
			DateTime now;
			for (int c = 0; c < ChCount; c++) {
				values.Add(new List<float>());
			}
			if (!ChkOpen()) {
				return false;
			}
			// Unlike GetInValueInner, this read requires input to have been started.
			if (!ChkStartedIn()) {
				return false;
			}
			now = DateTime.Now;
			// The request is cut to the samples the clock has produced since start that have not
			// yet been handed out.
			count = Math.Min(GetInValueCount(now), count);
			if (writeLog) {
				AddLog(string.Format("GetInValues"));
			}
			for (int c = 0; c < ChCount; c++) {
				values[c].Initialize(0, count);
				// In debug mode the lists are left as Initialize set them.
				if (!IsDebug) {
					for (int i = 0; i < count; i++) {
						// This is the sample time in ms. With a 1000 usec clock, InputedCount 5
						// and i 0, it is StartDate + 5 ms.
						DateTime time = StartDate.AddMilliseconds(_InSamplingClock.ToDbl() / 1000 * (InputedCount + i));
						values[c][i] = Frm.GetValue(c, time);
					}
				}
			}
			if (writeLog) {
				AddLog(string.Format("GetInValues GetCount={0}", count));
			}
			// Advancing by the number delivered makes the next read continue at the following
			// sample time and lowers the available count to match.
			InputedCount += count;
			return true;
		}

		/// <summary>アナログ変換した入力値の数を取得します。</summary>
		/// <param name="count">取得値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool GetInValueCountInner(out int count) {
			count = 0;
			if (Not(ChkOpen())) {
				return false;
			}
			if (!ChkStartedIn()) {
				return false;
			}
			count = GetInValueCount(DateTime.Now);
			return true;
		}

		/// <summary>アナログ変換した入力値の数を取得します。</summary>
		private int GetInValueCount(DateTime now) {
			// Elapsed microseconds divided by the clock gives the samples produced; 1 is added for
			// the sample at time zero, those already read are subtracted, and ToOver(0) is
			// applied. Example: 1000 usec clock, 12 ms elapsed, InputedCount 5 gives 12000/1000 =
			// 12, then 12 + 1 - 5 = 8.
			return (((now - StartDate).TotalMilliseconds * 1000 / _InSamplingClock.ToDbl()).ToInt() + 1 - InputedCount)
				.ToOver(0);
		}

		/// <summary>入力操作が開始されているかどうか回答します。</summary>
		private bool ChkStartedIn() {
			// StartDate is default both before StartInInner and after StopIn.
			if (StartDate.IsDefault()) {
				LastErrMsg = Exceptions.Device().Message;
				return false;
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
			// The value is only logged, whatever writeLog says.
			AddLog("SetOutValue ch:{0} value:{1}".FormatStr(ch, value));
			return true;
		}

		/// <summary>アナログ出力のレンジを設定します。</summary>
		/// <param name="range">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetOutRange(AioRangeType range) {
			if (Not(ChkOpen())) {
				return false;
			}
			AddLog("SetOutRange {0}".FormatStr(range));
			return true;
		}

		/// <summary>入力が処理中かどうか取得します。</summary>
		/// <param name="isBusy">取得した値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool GetInBusy(out bool isBusy) {
			isBusy = false;
			if (Not(ChkOpen())) {
				return false;
			}
			// Once open, input is always reported as not busy.
			return true;
		}

		// UI出力をバックグラウンドで行うオブジェクト
		private AioDebugForm Frm {get; set;}
		// チャンネル数
		private int ChCount {get; set;}
		// AD変換速度[usec]
		private int _InSamplingClock {get; set;}
		// スレッド処理
		private AsyncWork Work {get; set;}
		// 入力操作を開始した時刻
		private DateTime StartDate {get; set;}
		// 取得した回数
		private int InputedCount {get; set;}
		// 呼び出しキー
		private string KeyName {get; set;}

	}
}
