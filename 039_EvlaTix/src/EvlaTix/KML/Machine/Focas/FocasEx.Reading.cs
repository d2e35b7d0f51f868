/*
 * Reads data from a CNC through the Focas1 wrappers: uploading a part program, run state, current
 * tool number, PMC values (with a write counterpart), work offsets, and the Open sequence that
 * connects and caches controller settings. Most reads return true with default values when
 * IsConnect is false, and false when a call wrapped in Retry fails. When CanUseDll is false, calls
 * are skipped and fixed or debug values fill in. The Debug flag also overrides several results.
 * Open fills Hndl, Info, axis indexes and coefficients, which GetWorkOffset and the parameter
 * readers depend on, so it must run before them.
 */
using EvlaTix.KMLL;
using System;
using System.Threading;
using System.Linq;
using System.Collections.Generic;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Mc;
using EvlaTix.NcLib;

using static Ralvero.Common.Utils;

using BitVal = System.Int16;
using EvlaTix.KML.Configs;
using EvlaTix.KMLib.ToolRelated;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using Ralvero.Common;
using Ralvero.Common.Data;
using GalleVio;
using System.Diagnostics;

namespace EvlaTix.KML.Machine.Focas {
	public partial class FocasEx : IFocasEx {

		#region プログラムアップロード
		/// <summary>
		/// 指定パスでcnc_upstart4を開き、そのプログラムをアップロードする
		/// </summary>
		/// <param name="prgs">プログラムの行配列</param>
		/// <param name="pgPath">プログラム名</param>
		/// <param name="isBusy">BUSYの場合true</param>
		/// <returns></returns>
		public bool GetPrgStart4WithPath(out string[] prgs, string pgPath, out bool isBusy) {
			var ret = (short)0;
			prgs = new string[0];
			isBusy = false;

			var byteArray = new byte[1024];
			// The trailing null is appended before Shift-JIS encoding so the native call receives
			// a terminated string; the debug branch below also sees this null in the last segment.
			pgPath += '\0';
			var pgNameByte = SJis.Encoding.GetBytes(pgPath);
			// This Retry overload hands back the raw return code in ret, so BUSY can be told apart
			// from other failures.
			var isSuccess = this.Retry(() => Focas1.cnc_upstart4(this.Hndl, 0, pgNameByte), out ret, "GetPrgStart4WithPath");
			if (!this.IsConnect) {
				Program.AddLog($"Power down at cnc_upstart4");
				return false;
			}

			// BUSY returns false without setting DisableUpstart4, unlike the other start failures,
			// so the caller can try again later.
			if (ret == Focas1.focas_ret.EW_BUSY.ToShort()) {
				isBusy = true;
				return false;
			}

			if (!isSuccess) {
				this.DisableUpstart4 = true;
				return false;
			}

			// A config switch that forces the failure path, including DisableUpstart4, without
			// touching the controller result.
			if (Config.DebugUpstart4Faild) {
				this.AddLog("DebugUpstart4Faild");
				this.DisableUpstart4 = true;
				return false;
			}

			try {

				var text = "";
				do {
					// Reset on every pass because cnc_upload4 takes length by ref and writes back
					// the byte count actually returned.
					var length = 1024 /*1kB*/;
					Program.AddLog($"cnc_upload4");
					if (this.CanUseDll) {
						// The lambda always reports EW_OK to Retry; the real code is kept in the
						// captured ret and checked after this block.
						if (!this.Retry(() => {
							ret = Focas1.cnc_upload4(this.Hndl, ref length, byteArray);
							return Focas1.focas_ret.EW_OK.ToShort();
						}, "GetPrgStart4WithPath")) {
							return false;
						}
					} else {
						var focasLineNo = 0;
						// Without the DLL, the first digit run in the last '|' segment picks the
						// debug program lines, e.g. "A|O12" followed by the null gives 12.
						var tmpPgName = pgPath.Split('|').LastOrDefault("");
						if (tmpPgName.NotNullOrEmpty()) {
							focasLineNo = Regex.Match(tmpPgName, @"\d+").Value.ToInt();
						}
						byteArray = this.DebugPrg.Get(focasLineNo, focasLineNo);
						length = byteArray.Length;
						ret = Focas1.focas_ret.EW_OK.ToShort();
					}
					// Code 10 waits 50 ms; continue jumps to the while condition, which accepts
					// 10, so the chunk is requested again.
					if (ret == 10) {
						Thread.Sleep(50);
						continue;
					}
					// Returning here still runs the finally block, so cnc_upend4 closes the
					// session.
					if (ret == Focas1.focas_ret.EW_DATA.ToShort()) {
						return false;
					}

					var tmpTxt = SJis.Encoding.GetString(byteArray, 0, length).DeleteNullBack();
					text+= tmpTxt;
					Program.AddLog($"cnc_upload4 partPrg={tmpTxt}");
					// A chunk whose last byte is '%' ends the upload. A zero length makes the
					// index -1 throw, which the catch treats as failure.
					var lastChar = (char)byteArray[length - 1];
					if (lastChar == '%') {
						break;   //終了
					}

				} while ((ret == Focas1.focas_ret.EW_OK.ToShort()) || ret == 10);
				prgs = text.Split('\n');
			} catch (Exception ex) {
				Program.SetErr(ex);
				this.DisableUpstart4 = true;
				return false;
			} finally {
				Program.AddLog($"cnc_upend4");
				this.Retry(() => Focas1.cnc_upend4(this.Hndl), "GetPrgStart4WithPath");
			}
			return true;
		}
		#endregion

		#region 読み込み

		/// <summary>
		/// Decodes cnc_statinfo into run state, mode and flags; while disconnected it returns true
		/// with Stop and MDI.
		/// </summary>
		public bool GetState(out McRunState runState, out bool isDwell, out bool isMotion, out bool isAlam, out bool isEmg, out McAutoRunMode mode) {
			runState = McRunState.Stop;
			isDwell = false;
			isMotion = false;
			isAlam = false;
			isEmg = false;
			mode = McAutoRunMode.MDI;
			Focas1.ODBST f0 = new Focas1.ODBST();
			if(this.IsConnect.Not()) {
				return true;
			}
			if(this.Retry(() => Focas1.cnc_statinfo(this.Hndl, f0), "GetState").Not()) {
				return false;
			}

			if(this.Debug) {
				f0.run = (short)McRunState.Start;
				f0.aut = (short)McAutoRunMode.MEMRY;
			}
			// Only the S15 type goes through the 15-series mapping extensions; every other type
			// casts the raw codes directly.
			if(this.Info.CncType.Equals(CncType.S15).Not()) {
				runState = (McRunState)f0.run;
				mode = (McAutoRunMode)f0.aut;
			}
			else {
				runState = f0.run.GetStateOn15Series();
				mode = f0.aut.GetModeOn15Series();
			}
			this.RunStateRaw = f0.run;
			this.MotionRaw = f0.motion;
			// motion 2 is reported as dwell and 1 as moving; the raw run and motion values are
			// also kept in fields for other code.
			isDwell = f0.motion == 2;
			isMotion = f0.motion == 1;
			isAlam = f0.alarm != 0;
			isEmg = f0.emergency == 1;
			this.AddDetailLog($"cnc_statinfo run={runState} aut={f0.aut} isDwell={isDwell} isMotion={isMotion} isArm={isAlam} isEmg={isEmg}");

			return true;
		}

		/// <summary>
		/// 現在の工具番号を取得する
		/// </summary>
		/// <param name="toolNo"></param>
		/// <returns></returns>
		public bool GetToolNo(out int toolNo) {
			toolNo = Tool.InvalidNo;
			if(this.IsConnect.Not()) {
				return true;
			}
			// Reads modal data with code 108 and takes the auxiliary data as the tool number;
			// Debug forces 5.
			var f0 = new Focas1.ODBMDL_3();
			if(this.Retry(() => Focas1.cnc_modal(this.Hndl, 108, 0, f0), "GetToolNo").Not()) {
				return false;
			}
			toolNo = f0.aux.aux_data;
			if(this.Debug) {
				toolNo = 5;
			}
			this.AddDetailLog(string.Format("cnc_modal T={0}", toolNo));

			return true;
		}

		public bool GetValue(out int value, McAdress adr, bool isDetailLog = true) {
			value = 0;
			var result = this.GetValueDbl(out var val, adr, isDetailLog);
			// The double from GetValueDbl is converted with ToInt, so a fractional Float or Double
			// value is not preserved.
			value = val.ToInt();
			return result;
		}
		public bool GetValueDbl(out double value, McAdress adr, bool isDetailLog = true) {
			value = 0;
			if(this.IsConnect.Not()) {
				return true;
			}
			// Each unit passes its own data type code and a length of the 8-byte header plus the
			// data size: 1, 2, 4, 4 or 8 bytes. Without the DLL, value stays 0 unless Debug
			// replaces it.
			if(adr.Unit == McAdressUnit.Byte) {
				Focas1.IODBPMC0 f0 = new Focas1.IODBPMC0();
				if (this.CanUseDll) {
					if (this.Retry(() => Focas1.pmc_rdpmcrng(this.Hndl, adr.DeviceValue, 0, adr.Value, adr.Value, 8 + 1, f0), "GetValueDbl").Not()) {
						return false;
					}
					value = f0.cdata[0];
				}
				
			}
			else if(adr.Unit == McAdressUnit.iByte) {
				Focas1.IODBPMC1 f1 = new Focas1.IODBPMC1();
				if (this.CanUseDll) {
					if (this.Retry(() => Focas1.pmc_rdpmcrng(this.Hndl, adr.DeviceValue, 1, adr.Value, (ushort)(adr.Value + 1), 8 + 2, f1), "GetValueDbl").Not()) {
						return false;
					}
					value = f1.idata[0];
				}
			}
			else if(adr.Unit == McAdressUnit.lByte) {
				Focas1.IODBPMC2 f2 = new Focas1.IODBPMC2();
				if (this.CanUseDll) {
					if (this.Retry(() => Focas1.pmc_rdpmcrng(this.Hndl, adr.DeviceValue, 2, adr.Value, (ushort)(adr.Value + 3), 8 + 4, f2), "GetValueDbl").Not()) {
						return false;
					}
					value = f2.ldata[0];
				}
			}
			else if(adr.Unit == McAdressUnit.Float) {
				Focas1.IODBPMC3 f2 = new Focas1.IODBPMC3();
				if (this.CanUseDll) {
					if (this.Retry(() => Focas1.pmc_rdpmcrng(this.Hndl, adr.DeviceValue, 4, adr.Value, adr.Value, 8 + 4, f2), "GetValueDbl").Not()) {
						return false;
					}
					value = f2.fdata[0];
				}
			}
			else if(adr.Unit == McAdressUnit.Double) {
				Focas1.IODBPMC4 f2 = new Focas1.IODBPMC4();
				if (this.CanUseDll) {
					if (this.Retry(() => Focas1.pmc_rdpmcrng(this.Hndl, adr.DeviceValue, 5, adr.Value, adr.Value, 8 + 8, f2), "GetValueDbl").Not()) {
						return false;
					}
					value = f2.dfdata[0];
				}
			}
			else {
				// An unknown unit records an error and returns false before any logging.
				this.SetErr(ResStr(UnsupportedUnit));
				return false;
			}
			if (this.Debug) {
				if (this.DebugPmcValueNotRandom.Not()) {
					value = GetRandom(1, 100);
				} else {
					value = this.DebugPmcValue;
				}
			}
			var raw = value;
			// With BitEnabled, the full value is reduced to 0 or 1 for the chosen bit; Raw in the
			// log keeps the value before that.
			if (adr.BitEnabled) {
				value = GetBitValue(value.ToInt(), adr.Bit).To01();
			}
			var message = $"GetValue adr={adr.AddressNo} value={value} BitEnabled={adr.BitEnabled} BitNo={adr.Bit} Raw={raw}";
			if (isDetailLog) {
				this.AddDetailLog(message);

			} else {
				this.AddLog(message);
			}
			return true;
		}
		public bool SetPmcValue(double setValue, IMcAddress adr, bool isDetailLog = true) {

			if (this.IsConnect.Not()) {
				return true;
			}

			Log($"SetPmcValue {adr.GetDump()} SetValue={setValue}");

			// A bit write is read-modify-write: the whole unit is read with BitEnabled cleared,
			// then one bit is changed. E.g. read 5 (101), bit 1, nonzero setValue gives 5 | 2 = 7;
			// setValue 0 on bit 2 gives 5 & ~4 = 1.
			if(adr.BitEnabled) {
				var adrPie = McAdress.FromIMcAdr(adr);
				adrPie.BitEnabled = false;
				if (this.GetValue(out var value, adrPie, isDetailLog: false).Not()) {
					this.AddLog("SetPmcValue BitSet ReadValue Fail");
					return false;
				}
				setValue = SetBitValue(value, adr.Bit, setValue != 0.0);
			}
			var mcAddress = McAdress.FromIMcAdr(adr);

			Focas1.IODBPMC0 f0 = new Focas1.IODBPMC0();
			// Start and end address are both the unit's address; GetLength and GetDataType tell
			// the controller how many of the buffer bytes belong to the unit.
			var length = mcAddress.Unit.GetLength();
			f0.type_a = mcAddress.DeviceValue;
			f0.type_d = mcAddress.Unit.GetDataType();
			f0.datano_s = (short)mcAddress.Value;
			f0.datano_e = (short)mcAddress.Value;
			// The integer value is split low byte first into the cdata buffer, which is used for
			// every unit width.
			var byteValues = new byte[5] { (byte)setValue, (byte)((int)setValue >> 8), (byte)((int)setValue >> 16), (byte)((int)setValue >> 24), (byte)((int)setValue >> 32) }.ToList();
			byteValues.Resize(5, (byte)0);
			f0.cdata = byteValues.ToArray();
			if (this.CanUseDll) {
				if (this.Retry(() => Focas1.pmc_wrpmcrng(this.Hndl, length, f0), "SetPmcValue").Not()) {
					return false;
				} 
			}

			Log($"pmc_wrpmcrng end {adr.GetDump()} SetValue={setValue}");

			return true;

			// Any nonzero setValue sets the bit; zero clears it.
			int SetBitValue(int baseValue, int bitNo, bool bitVal) {
				if (bitVal.Not()) {
					return baseValue & ~(1 << bitNo);
				}
				return baseValue | 1 << bitNo;
			}

			// Chooses the detail log or the normal log from isDetailLog, the same way GetValueDbl
			// does.
			void Log(string message) {
				if (isDetailLog) {
					this.AddDetailLog(message);
				} else {
					this.AddLog(message);
				}
			}
		}

		public bool GetWorkOffset(short offsetNo, out Dictionary<McAxisType, double> offsets) {
			// Every axis starts at 0.0, so disconnected calls and disabled axes report zero.
			offsets = new Dictionary<McAxisType, double>();
			offsets.Initialize(McAxisTypeMixIn.GetAll(), 0.0);
			if (this.IsConnect.Not()) {	//未接続時はゼロを返す
				return true;
			}
			var offsetF = new Focas1.IODBZOFS();
			var axisSize = Marshal.SizeOf(offsetF).ToShort();

			if(this.Retry(()=> {
				var ret = Focas1.cnc_rdzofs(this.Hndl, offsetNo, -1, axisSize, offsetF);
				// A no-option reply counts as success with the first three entries zeroed; other
				// failed codes go to ChkRet and, when rejected, Program.ThrowException.
				if(ret == Focas1.focas_ret.EW_NOOPT.ToShort()) {
					offsetF.data[0] = 0;
					offsetF.data[1] = 0;
					offsetF.data[2] = 0;
					return;
				}
				if(this.ChkRet(ret, "cnc_rdzofs").Not()) {
					Program.ThrowException();
				}
			}).Not()) {
				return false;
			}
			if(this.Debug) {
				offsetF.data[0] = 100;
				offsetF.data[1] = 200;
				offsetF.data[2] = 300;
				offsetF.data[3] = 400;
				offsetF.data[4] = 500;
				offsetF.data[5] = 600;
				offsetF.data[6] = 700;
				offsetF.data[7] = 800;
			}
			foreach (var mcAxis in McAxisTypeMixIn.GetAll()) {
				if(this.AxisEnableds[mcAxis].Not()) {
					continue;
				}
				// Raw integers are scaled by the per-axis coefficient, e.g. raw 12345 with
				// coefficient 1000 gives 12.345.
				var value = offsetF.data[this.AxisToIndex(mcAxis)].ToDbl() / this.AxisCoes[mcAxis];
				offsets[mcAxis] = value;
			}
			this.AddDetailLog($"cnc_rdzofs offsetNo={offsetNo} offsets={offsets.JoinStr(",")}");
			return true;
		}

		#endregion

		public bool IsConnect {
			get {
				return this._isConnect;
			}
			set {
				// Logs only real changes, so repeated assignments of the same state add no log
				// lines.
				if (this._isConnect == value) {
					return;
				}
				this._isConnect = value;
				this.AddLog($"Connect={this._isConnect.ToOnOff()}");
			}
		}
		/// <summary>
		/// E.g. AddName "A", PathNo 1 and DataTargetPathNo 0 give "(A)" + the emulation name
		/// resource + "1:0"; an empty AddName drops the parentheses.
		/// </summary>
		public string Name => (this.AddName.IsNullOrEmpty() ? "" : "(" + this.AddName + ")") + ResStr(EmulationName)
			+ $"{this.PathNo}:{this.DataTargetPathNo}";


		/// <summary>
		/// ファナック通信開始
		/// </summary>
		/// <returns></returns>
		public bool Open(bool debug, string ipAdr, int port) {
			this.Debug = debug;
			this.OpenThreadId = Current.Thread.ManagedThreadId;
			JtektToolMngFunc.Debug = this.Debug;
			// With the DLL, any previous handle is closed first and a close error is only logged.
			// Without it, handle 1 and IsConnectForDebug simulate a connection.
			if(this.CanUseDll) {
				try {
					this.Close();
				} catch (Exception ex) {
					Program.SetErr(ex);
				}
				if(this.CreateFocasHndl(ipAdr, port, out this.Hndl).Not()) {
					return false;
				}
			} else {
				this.Hndl = 1;
				this.IsConnect = this.IsConnectForDebug;
			}
			
			var checkMac = this.CheckNcMacAddress();
			if(this.SetPath((short)(this.DataTargetPathNo + 1)).Not()) {		//設定者はTパスを1オリジンで設定しているのでFOCASのために調整
				return false;
			}
			// Only the path, system info and coefficient steps can make Open return false; the
			// later readers are called without checking a result.
			if(this.GetSysInfo().Not()) {
				return false;
			}
			this.SetAxisIndex();
			if(this.RefreshAxisCoes().Not()) {
				return false;
			}
			if(this.RefreshToolOffsetCoes().Not()) {
				return false;
			}
			this.GetSpindleName();
			this.CheckAxisSystem();
			// IgnoreOpenCheck returns after the basic setup, skipping every check and parameter
			// read below.
			if (this.IgnoreOpenCheck) {
				return true;
			}
			this.ResetReadPrgProp();
			this.ReadTapData();
			if(Info.MtType.IsLathe()) {
				this.ReadDiameterData();
			}
			this.CheckBlockValid();
			this.CheckAndGenWarning();
			this.CheckAndGenWarning0i();
			this.CheckStrokeConfig();
			this.CheckNcPrgLock();
			if (Config.ConnectionType.IsEther()) {
				this.GetEtherInfo();
			} else if (Config.ConnectionType.IsHSSB()) {
				this.Info.CommType = "HSSB";
			}
			// 3x-series lathes read the T-code tool change setting; other lathes force it on. Both
			// the live and edited configs get the same value.
			if (this.IsConnect && checkMac && this.Info.MtType.IsLathe() && this.Info.CncType.Is3x) {
				this.ReadTCodeToolChangeParam();
				Program.Logger.EditedConfig.Mc.EnableTcodeAtc = Program.Logger.Config.Mc.EnableTcodeAtc = this.Info.TCodeToolChange;
			}
			else if (this.IsConnect && checkMac && this.Info.MtType.IsLathe()) {
				Program.Logger.EditedConfig.Mc.EnableTcodeAtc = Program.Logger.Config.Mc.EnableTcodeAtc = true;
			}
			this.GetFOCAS2_Option16i();
			this.GetNowGCodes(out var gCodes);
			// Checks for modal code 70 on the lathe G-code type and 20 otherwise; the result
			// changes how GetMaxFeedRate reads its limits.
			var isDiaRadiusMessCode = this.Info.GCodeType.Equals(GCodeType.Lathe) ? gCodes.Contains(70) : gCodes.Contains(20);
			this.Get31i_BlockOption();
			this.Get31i_PowerEnabled();
			this.ShowPowerWarning();
			this.GetMaxMainAxisRev();
			this.GetMaxFeedRate(isDiaRadiusMessCode);
			this.CalcFeedSpeedRate();
			if (Config.ResistanceEnabled) {
				this.GetResistanceParam();
			}
			this.ShowResistanceWarning();
			if (Config.ToolManageEnabled) {
				if (Program.Logger.Config.McInfo.MachineMakerIsJTEKT) {
					JtektToolMngFunc.CreateToolNoSetForJTEKT(LoggerToolNos);
				} else {
					// Tool management is turned on only when the group count read succeeds and is
					// above zero.
					var (enabled, groupCount) = this.ReadToolGroupCount();
					this.Info.EnableToolManage = enabled && groupCount > 0;
					if (this.Info.EnableToolManage) {
						this.GetToolLifeType();
						this.CreateToolNoSet(LoggerToolNos);
						this.ToolManageSeq.LifeType = this.Info.ToolLifeType;
					}
				}
			}

			if (Config.AtcPrgEnabled) {
				this.GetAtcPrgs();
			}
			this.GetMinUnitParams();
			this.GetCommandMultiplyParams();
			this.CheckCustomMacroEnabled();
			this.CheckAbnormalLoadDetOption();
			// Diagnosis data is set up only for the axes marked enabled in Info.
			this.DiagnosisDataSeq.Data.Init(
				this.Info.AxisEnabled
				.Where(x => x.Value)
				.Select(x => x.Key)
				.ToList());
			this.BefoToolLifeUpdateTime = new DateTime();
			this.GetRdopParams();
			this.ResetUserOpInfo();
			this.GetSAR_Enable();
			return true;
		}

		private void CheckAxisSystem() {
			try {
				// Both lists are cleared first, so a disconnected or failed read leaves them empty
				// rather than stale.
				this.MainAxisSystemByteValues.Clear();
				this.FeedAxisSystemByteValues.Clear();

				if (this.IsConnect.Not()) {
					return;
				}

				var result = this.ReadCncParameter3ForByte(982, -1, out var systemBytes, isDetailLog: true);
				Program.AddLog($@"CheckAxisSystemParam3 ret={result} 982 {systemBytes.JoinStr(",")}", isShowSplashMessage:false);
				if (result) {
					this.MainAxisSystemByteValues.AddRange(systemBytes);
				}

				result = this.ReadCncParameter3ForByte(981, -1, out systemBytes, isDetailLog: true);
				Program.AddLog($@"CheckAxisSystemParam3 ret={result} 981 {systemBytes.JoinStr(",")}", isShowSplashMessage: false);
				if (result) {
					this.FeedAxisSystemByteValues.AddRange(systemBytes);
				}

				// Without the DLL, fixed sample byte lists replace whatever was read.
				if (this.CanUseDll.Not()) {
					this.MainAxisSystemByteValues.Clear();
					this.MainAxisSystemByteValues.AddRange(new byte[] { 0, 1, 2, 2, 3, 4, 3, 1, 1, 2, 2 });
					this.FeedAxisSystemByteValues.Clear();
					this.FeedAxisSystemByteValues.AddRange(new byte[] { 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 2, 1, 1, 1 });
				}
			} catch(Exception ex) {
				Program.SetErr(ex);
			}
		}

		private void GetSAR_Enable() {
			if(this.IsConnect.Not()) {
				return;
			}
			try {
				if (this.CanUseDll) {
					// Bit 0 of parameter 3708 becomes 0 or 1. A failed read throws into the catch,
					// which logs it and leaves SAR_Enabled unchanged.
					if (this.ReadCncBitParameter(3708, 0, 0, out var value, isDetailLog: true).Not()) {
						Program.ThrowException();
					}
					this.Info.SAR_Enabled = (short)value.To01();
				} else
					this.Info.SAR_Enabled = 0;

			} catch (Exception ex) {
				Program.SetErr(ex);
			}
		}

		private void CheckAbnormalLoadDetOption() {
			try {
				if (this.IsConnect.Not()) {
					return;
				}
				var result = false;
				if (this.CanUseDll) {
					// 15-series controllers use parameter 3015 and others 4015; without the DLL
					// the option counts as present.
					var number = this.Info.CncType.Is15 ? 3015 : 4015;
					if (this.ReadCncBitParameter(number.ToShort(), 1, 1, out result, isDetailLog: true).Not()) {
						Program.ThrowException();
					}
				} else {
					result = true;
				}
				this.Info.AbnormalLoadDetOption = result;
			} catch (Exception ex) {
				Program.SetErr(ex);
			}
		}


		private void CheckCustomMacroEnabled() {
			if (this.IsConnect.Not()) {
				return;
			}

			var modalD = new Focas1.ODBM();
			bool isSuccess;
			short ret = 0;
			if (this.CanUseDll) {
				var length = Marshal.SizeOf(modalD).ToShort();
				// Reads macro variable 100 only to probe the option: every reply except EW_NOOPT,
				// errors included, marks custom macros as enabled, and so does the non-DLL path
				// with ret 0.
				ret = Focas1.cnc_rdmacro(this.Hndl, 100.ToShort(), length, modalD);
				isSuccess = ChkRet(ret, "cnc_rdmacro", false); 
			} else {
				isSuccess = false;
				ret = 0;
			}
			this.Info.CustomMacroEnabled = ret != Focas1.focas_ret.EW_NOOPT.ToShort();
			this.AddDetailLog($"CheckCustomMacroEnabled ret={ret} isSuccess={isSuccess}");
		}

		private void GetResistanceParam() {
			foreach (var (axis,idx) in this.Info.AxisEnabled
								.Where(x => x.Value)
								.ToDictionary(x => x.Key, x => this.AxisIndexes[x.Key])
								.ToList()) {
				// Diagnosis 1700 is read per enabled axis at its 1-based index; a clear bit 1
				// marks resistance as enabled. Failed reads leave the previous value.
				if(this.GetDiagnosisParam(1700, idx + 1, out var bits)) {
					this.Info.AxisResistanceEnabled[axis] = bits[1].Not();
					if (this.Debug) {
						this.Info.AxisResistanceEnabled[axis] = true;
					}
				}
			}
			// Diagnosis 1702 is read once at index 1 for the main axis with the same bit rule;
			// Debug forces both results to true.
			if(this.GetDiagnosisParam(1702, 1, out var mainBits)) {
				this.Info.MainAxisResistanceEnabled = mainBits[1].Not();
				if (this.Debug) {
					this.Info.MainAxisResistanceEnabled = true;
				}
			}
		}

	}
}
