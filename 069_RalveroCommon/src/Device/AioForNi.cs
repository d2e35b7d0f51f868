/*
 * Reads analog input from DAQmx hardware through a single Task that is built up one channel at a
 * time. Open creates an empty Task and stores the device name, and each Add*Ch method adds one
 * channel and counts it in ChCount. StartInInner configures a continuous sample clock at Rate,
 * verifies the task, sizes the buffer, creates the multi-channel reader and starts acquisition;
 * GetInValuesInner then reads the samples that are available. StopIn and Close undo this, with
 * Close disposing the Task. Digital I/O, analog output, busy status and most clock and range
 * setters return false with "not support".
 */
using System;
using System.Collections.Generic;
using System.Linq;
using NationalInstruments;
using NationalInstruments.DAQmx;
using Ralvero.Common.Data;
using static Ralvero.Common.Data.BoolMixIn;

namespace Ralvero.Common.Device {
	/// <summary>AIOデバイスへの入出力処理を行います。</summary>
	/// <remarks>
	/// National Instruments 社製ドライバ使用。
	/// デバイス未接続時の使用は想定していない。
	/// </remarks>
	public class AioForNi : AioBase {
		/// <summary>
		/// 入出力に使用するデバイス名を指定してオブジェクトを初期化します。
		/// </summary>
		public AioForNi() {
			DeviceName = "";
			Task = null;
			Reader = null;
			IsLogging = false;
			// Rate is the sample clock rate in samples per second; 100 here means a 10000 usec
			// clock through InSamplingClockInner.
			Rate = 100;
			ChCount = 0;
		}

		/// <summary>入出力を開始します。</summary>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool Open(string deviceName) {
			try {
				// Closing first disposes any earlier Task, so its channels are lost and must be
				// added again after Open.
				Close();
				AddLog("Open");
				DeviceName = deviceName;
				Task = new Task();
				// The new Task has no channels yet, so ChCount is reset to match.
				ChCount = 0;
				return true;
			} catch (Exception ex) {
				LastErrMsg = ex.Message;
				// On an exception, Close runs again to release whatever was created.
				Close();
				return false;
			}
		}

		/// <summary>デバイスを開放します。</summary>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool Close() {
			try {
				AddLog("Close");
				// With no Task there is nothing to release, so a repeated Close succeeds.
				if (Task == null) {
					return true;
				}
				// Acquisition is stopped before the Task is disposed; StopIn's result is not
				// checked here.
				StopIn();
				Task.Dispose();
				Task = null;
				return true;
			} catch (Exception ex) {
				LastErrMsg = ex.Message;
				return false;
			}
		}

		/// <summary>オープンしているかどうか回答します。</summary>
		public override bool IsOpen {
			get {
				return Task != null;
			}
		}

		/// <summary>指定した接続に、デジタル値を入力します。</summary>
		/// <param name="bit">コネクタ上のビット位置を指定します。</param>
		/// <param name="on">ビットの値。On=True</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool InputDiBit(short bit, out bool on, bool writeLog = true) {
			on = false;
			// Digital input is not offered through this class; callers always get false with this
			// message.
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>指定した接続に、デジタル値を出力します。</summary>
		/// <param name="bit">コネクタ上のビット位置を指定します。</param>
		/// <param name="on">ビットの値。On=True</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool OutputDoBit(short bit, bool on, bool writeLog = true) {
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>入力を停止します。</summary>
		public override bool StopIn() {
			try {
				// Nothing is done unless StartInInner set IsLogging, so this returns true even
				// when no Task exists.
				if (Not(IsLogging)) {
					return true;
				}
				AddLog("StopIn");
				if (Not(IsDebug)) {
					Task.Stop();
				}
				// IsLogging is cleared only after Stop returns; if Stop throws, the flag stays set
				// and LastErrMsg holds the exception text.
				IsLogging = false;
				return true;
			} catch (Exception ex) {
				LastErrMsg = ex.Message;
				return false;
			}
		}

		/// <summary>アナログ入力に使用するチャンネル数を設定します。</summary>
		/// <param name="count">設定する値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetInChCount(int count) {
			// count is ignored; ChCount follows the channels added with the Add*Ch methods
			// instead.
			return true;
		}

		/// <summary>AD変換のサンプリングクロック（AD変換単位時間）を設定します。</summary>
		/// <param name="interval">設定する値。[sec]</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool SetInSamplingClockInner(int interval) {
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>AD変換のサンプリングクロック（サンプリング単位時間）を設定します。</summary>
		/// <param name="rate">設定値。[sec]</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public bool SetRate(double rate) {
			// The new rate only takes effect at the next StartInInner, where it is passed to the
			// sample clock.
			Rate = rate;
			return true;
		}
		protected override int InSamplingClockInner {
			get {
				// Converts the rate into a period in microseconds: Rate 100 gives 1/100*1000*1000
				// = 10000, and Rate 2000 gives 500.
				return (1 / Rate * 1000 * 1000).ToInt();
			}
		}

		/// <summary>アナログ入力から値を取得します。</summary>
		/// <returns>取得後の値[ch]。</returns>
		protected override bool GetInValueInner(out List<float> values, bool writeLog = true) {
			values = new List<float>();
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>アナログ変換した入力値の数を取得します。</summary>
		/// <param name="count">取得値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool GetInValueCountInner(out int count) {
			count = 0;
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>アナログ入力のスキャンクロック（サンプリングクロック×チャネル数）を設定します</summary>
		/// <param name="scanClock">設定する値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetScanClock(float scanClock) {
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>アナログ入力のチャンネル（端子）あたりのレンジを設定します</summary>
		/// <param name="range">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetInRange(AioRangeType range) {
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>ハードウェアをコントロールするための準備ができているかどうか回答します。</summary>
		private bool ChkOpen() {
			if (Not(IsOpen)) {
				LastErrMsg = ResStr(1);
				return false;
			}
			return true;
		}

		/// <summary>入力を開始します。</summary>
		protected override bool StartInInner() {
			try {
				AddLog("StartIn");
				if (!ChkOpen()) {
					return false;
				}
				// A second start while acquiring is refused with a resource message instead of
				// reconfiguring the running task.
				if (IsLogging) {
					LastErrMsg = ResStr(2);
					return false;
				}
				if (Not(IsDebug)) {
					Task.Timing.ConfigureSampleClock("", Rate, SampleClockActiveEdge.Rising, SampleQuantityMode.ContinuousSamples);
					Task.Control(TaskAction.Verify);
					Task.Stream.Buffer.InputBufferSize = 4000000;
					Reader = new AnalogMultiChannelReader(Task.Stream);
					Task.SynchronizeCallbacks = true;
					// The driver may coerce the requested rate; if the rate it settled on is not
					// nearly equal to Rate, the start is refused before acquisition begins.
					if (Not(Task.Timing.SampleClockRate.NearlyEquals(Rate))) {
						LastErrMsg = ResStr(3);
						return false;
					}
					// Each channel's low-pass setting is logged, with the cutoff frequency only
					// when the filter is enabled.
					foreach (AIChannel ch in Task.AIChannels) {
						AddLog("chName={0} LowpassEnable={1}".FormatStr(ch.PhysicalName, ch.LowpassEnable));
						if (ch.LowpassEnable) {
							AddLog("chName={0} LowpassCutoffFrequency={1}".FormatStr(ch.PhysicalName, ch.LowpassCutoffFrequency));
						}
					}
					Task.Start();
				}
				// IsLogging is set in debug mode too, so StopIn and a repeated start behave as
				// they do with hardware.
				IsLogging = true;
				return true;
			} catch (Exception ex) {
				LastErrMsg = ex.Message;
				// Any exception during setup stops a task that may already be running and returns
				// false with the exception text.
				StopIn();
				return false;
			}
		}

		/// <summary>値を取得します。</summary>
		/// <param name="values">取得した値。[ch][index]</param>
		/// <param name="count">値の読み込みを試みるサンプリング回数。</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		protected override bool GetInValuesInner(out List<List<float>> values, int count, bool writeLog = true) {
			values = null;
			try {
				// One empty list per channel is prepared, so a failed open check still returns
				// ChCount empty lists.
				values = new List<List<float>>();
				for (int c = 0; c < ChCount; c++) {
					values.Add(new List<float>());
				}
				if (!ChkOpen()) {
					return false;
				}
				if (writeLog) {
					AddLog("GetInValues");
				}
				if (Not(IsDebug)) {
					// ReadWaveform(-1) reads the samples currently available on every channel; the
					// count argument is not used here.
					AnalogWaveform<double>[] waveforms = Reader.ReadWaveform(-1);
					for (int i = 0; i < waveforms.Length; i++) {
						// Each channel's waveform replaces the prepared list, with each sample
						// converted from double to float.
						values[i] = waveforms[i].Samples.Select(
							x => x.Value.ToFloat()
						).ToList();
					}
				}
				return true;
			} catch (Exception ex) {
				LastErrMsg = ex.Message;
				// A read error also stops acquisition, so input must be started again before the
				// next read.
				StopIn();
				return false;
			}
		}

		/// <summary>切断状態のデバイスも含めて、利用可能なデバイスの一覧を取得します。</summary>
		public static IList<string> GetDevices(bool isDebug) {
			if (isDebug) {
				// Debug mode returns two fixed device names without querying the system.
				return new List<string>(new[] { "Dev0", "Dev1" });
			}
			List<string> devNames = new List<string>();
			foreach (var devName in DaqSystem.Local.Devices) {
				// Device names that contain "Mod" are left out.
				if (!devName.Contains("Mod")) {
					devNames.Add(devName);
				}
			}
			return devNames;
		}

		/// <summary>登録されている使用可能なデバイスを取得します。</summary>
		public static IList<string> GetMeasUnits(bool isDebug) {
			if (isDebug) {
				return new List<string>(new[] { "Dev0", "Dev1" });
			}
			// Each device is loaded to check its product category, and CompactDAQ chassis are
			// excluded; GetDevices instead filters by name.
			return DaqSystem.Local.Devices
			  .Select(
				  dev => DaqSystem.Local.LoadDevice(dev)
			  ).ToList()
			  .Where(
				  x => Not(x.ProductCategory.Equals(ProductCategory.CompactDaqChassis))
			  ).Select(
				  x => x.DeviceID
			  ).ToList();
		}

		/// <summary>入力CH一覧を取得します。</summary>
		public IList<string> GetChs() {
			// Uses the name stored by the last Open.
			return GetChs(DeviceName, IsDebug);
		}
		public static IList<string> GetChs(string deviceName, bool isDebug) {
			if (isDebug) {
				return new List<string>(new[] { deviceName + "/ai0", deviceName + "/ai1" });
			}
			List<string> chNames = new List<string>();
			foreach (var chName in DaqSystem.Local.GetPhysicalChannels(PhysicalChannelTypes.AI, PhysicalChannelAccess.External)) {
				// Only external AI channels whose names start with deviceName are kept.
				if (Not(chName.StartsWith(deviceName))) {
					continue;
				}
				chNames.Add(chName);
			}
			return chNames;
		}

		/// <summary>熱電対のチャンネルを追加します。</summary>
		/// <param name="chName">物理CH名。</param>
		/// <param name="minValue">測定電圧の最小値。</param>
		/// <param name="maxValue">測定電圧の最大値。</param>
		/// <param name="thermocoupleType">センサーの種類。</param>
		public void AddThermoCh(string chName, double minValue, double maxValue, AIThermocoupleType thermocoupleType) {
			if (!IsDebug) {
				// Each channel goes into the Task created by Open and reads in degrees Celsius.
				Task.AIChannels.CreateThermocoupleChannel(
					chName, "",
					minValue,
					maxValue,
					thermocoupleType,
					AITemperatureUnits.DegreesC);
			}
			// ChCount grows even in debug mode, where no channel is created, and it sets how many
			// lists each analog read returns.
			ChCount++;
		}

		/// <summary>歪ゲージのチャンネルを追加します。</summary>
		/// <param name="chName">物理CH名。</param>
		/// <param name="minValue">測定の最小値。</param>
		/// <param name="maxValue">測定の最大値。</param>
		/// <param name="gageConfig">歪ゲージの各センサの抵抗器構成。</param>
		/// <param name="excSource">励起源設定。</param>
		/// <param name="excValue">励起に使用する電流あるいは電圧。</param>
		/// <param name="gageFactor">歪ゲージのゲージ係数。</param>
		/// <param name="initGageValt">未納歪中の各歪みゲージの初期電圧。</param>
		/// <param name="poissonRatio">歪中のゲージが位置する材料のポアソン比。</param>
		/// <param name="gageResistance">ブリッジ構成用に指定された各歪ゲージの抵抗値。</param>
		public void AddStrainCh(string chName, double minValue, double maxValue, AIStrainGageConfiguration gageConfig,
		 AIExcitationSource excSource, double excValue, double gageFactor, double initGageValt, double poissonRatio, double gageResistance) {
			if (!IsDebug) {
				// The lead wire resistance is fixed at 0, and readings are in strain units.
				Task.AIChannels.CreateStrainGageChannel(
					chName, "",
					minValue,
					maxValue,
					gageConfig,
					excSource,
					excValue,
					gageFactor,
					initGageValt,
					poissonRatio,
					gageResistance,
					0,	// Lead wire resistance
					AIStrainUnits.Strain);
			}
			ChCount++;
		}

		/// <summary>Voltageのチャンネルを追加します。</summary>
		/// <param name="chName">物理CH名。</param>
		/// <param name="minValue">測定の最小値。</param>
		/// <param name="maxValue">測定の最大値。</param>
		public void AddVoltCh(string chName, double minValue, double maxValue) {
			if (!IsDebug) {
				Task.AIChannels.CreateVoltageChannel(
					chName, "",
					AITerminalConfiguration.Default | AITerminalConfiguration.Rse | AITerminalConfiguration.Nrse | AITerminalConfiguration.Differential,
					minValue,
					maxValue,
					AIVoltageUnits.Volts);
			}
			ChCount++;
		}

		/// <summary>加速度のチャンネルを追加します。</summary>
		/// <param name="chName">物理CH名。</param>
		/// <param name="minValue">測定の最小値。</param>
		/// <param name="maxValue">測定の最大値。</param>
		public void AddAccelCh(string chName, double minValue, double maxValue, double sensitivity) {
			if (!IsDebug) {
				// Sensitivity is taken in millivolts per g, with internal excitation at a fixed
				// 0.004 and readings in metres per second squared.
				Task.AIChannels.CreateAccelerometerChannel(
					chName, "",
					AITerminalConfiguration.Default | AITerminalConfiguration.Rse | AITerminalConfiguration.Nrse | AITerminalConfiguration.Differential,
					minValue,
					maxValue,
					sensitivity,
					AIAccelerometerSensitivityUnits.MillivoltsPerG,
					AIExcitationSource.Internal,
					0.004,
					AIAccelerationUnits.MetersPerSecondSquared);
			}
			ChCount++;
		}

		/// <summary>指定したIDの文字列を取得します。</summary>
		private static string ResStr(int no) {
			return Program.ResStr.Get(nameof(AioForNi), no);
		}

		/// <summary>アナログ出力を行います。</summary>
		/// <param name="ch">出力先を指定します。</param>
		/// <param name="value">出力するデジタル値。</param>
		/// <param name="writeLog">ログ出力するか</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetOutValue(int ch, float value, bool writeLog = true) {
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>アナログ出力のレンジを設定します。</summary>
		/// <param name="range">設定値。</param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool SetOutRange(AioRangeType range) {
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>ライブラリが入力中かどうか取得します。</summary>
		/// <param name="isBusy"></param>
		/// <returns>成功すれば、True、失敗すれば、False。</returns>
		public override bool GetInBusy(out bool isBusy) {
			isBusy = false;
			LastErrMsg = "not support";
			return false;
		}

		/// <summary>
		/// Set by Open and used by the instance GetChs.
		/// </summary>
		private string DeviceName;
		private Task Task;
		/// <summary>
		/// Created only by StartInInner; GetInValuesInner reads through it.
		/// </summary>
		private AnalogMultiChannelReader Reader;
		private bool IsLogging {get; set;}
		private double Rate {get; set;}
		private int ChCount {get; set;}
	}
}
