/*
 * Wraps the native cdio.dll digital I/O driver for managed code. Each public method of Cdio
 * forwards its arguments to one imported function with the same name plus a Dio prefix, and
 * returns that function's int status unchanged. The class keeps no state of its own: device state
 * lives in the driver and is reached through the Int16 Id that Init returns, so Init comes before
 * any Id-based call and Exit after the last one. The wrappers add only what C# out parameters and
 * string marshalling need. They zero each out value before passing it by ref, and they give native
 * string functions 256-capacity StringBuilder buffers, copying the text out only when the status
 * is 0. GetErrorString, QueryDeviceName, GetDeviceType and GetDeviceInfo take an error code, index
 * or device name instead of an Id.
 */
using System;
using System.Text; // StringBuilder
using System.Runtime.InteropServices; // DLLImport

namespace CdioCs
{
	 /// <summary>
	 /// Has no fields, so every instance behaves the same and holds nothing to dispose. With no
	 /// access modifier it is internal to its assembly. The imports in the first region are private
	 /// and reachable only through the public wrappers in the second. The 'cdio.dll' and 'cdio.DLL'
	 /// spellings load the same module on Windows, where file names ignore case.
	 /// </summary>
	 class Cdio
	{
		#region インポート
        // 初期化
		[DllImport("cdio.dll")]
		static extern int DioInit(string DeviceName,ref Int16 Id);

        // 終了化
		[DllImport("cdio.dll")]
		static extern int DioExit(Int16 Id);

        // 入出力ポート設定の初期化
		[DllImport("cdio.dll")]
		static extern int DioResetDevice(Int16 Id);

        // エラー文字列取得
		[DllImport("cdio.dll")]
		static extern int DioGetErrorString(int ErrorCode,StringBuilder ErrorString);

        // フィルタ値設定（専用入力ポート 0,1 共通)
		[DllImport("cdio.dll")]
		static extern int DioSetDigitalFilter(Int16 Id, Int16 FilterValue);

        // フィルタ値取得（専用入力ポート 0,1 共通)
		[DllImport("cdio.dll")]
		static extern int DioGetDigitalFilter(Int16 Id,ref Int16 FilterValue);

        // 入出力指定(0-31 bit)(非推奨)
		[DllImport("cdio.dll")]
		static extern int DioSetIoDirection(Int16 Id,UInt32 dwDir);

        // 入出力指定(0-31 bit)(非推奨)
		[DllImport("cdio.dll")]
		static extern int DioGetIoDirection(Int16 Id,ref UInt32 dwDir);

        // 入出力指定(ディジタル入出力、カウンタ入力、汎用カウンタ入出力)
        [DllImport("cdio.dll")]
		static extern int DioSetIoDirectionEx(Int16 Id,UInt32 dwDir);

        // 入出力指定(ディジタル入出力、カウンタ入力、汎用カウンタ入出力)
        [DllImport("cdio.dll")]
		static extern int DioGetIoDirectionEx(Int16 Id,ref UInt32 dwDir);

        // 8255の制御ワードの設定
        [DllImport("cdio.dll")]
		static extern int DioSet8255Mode(Int16 Id,Int16 ChipNo,Int16 CtrlWord);

        // 8255の制御ワードの設定取得
        [DllImport("cdio.dll")]
		static extern int DioGet8255Mode(Int16 Id,Int16 ChipNo,ref Int16 CtrlWord);

        // データの入力(ポート指定)
        [DllImport("cdio.dll")]
		static extern int DioInpByte(Int16 Id,Int16 PortNo,ref byte Data);

        // データの入力(ビット指定)
        [DllImport("cdio.dll")]
		static extern int DioInpBit(Int16 Id,Int16 BitNo,ref byte Data);

        // データの出力(ポート指定)
        [DllImport("cdio.dll")]
        static extern int DioOutByte(Int16 Id, Int16 PortNo, byte Data);

        // データの出力(ビット指定)
        [DllImport("cdio.dll")]
        static extern int DioOutBit(Int16 Id, Int16 BitNo, byte Data);

        // 出力データのEcho back(ポート指定)
        [DllImport("cdio.dll")]
        static extern int DioEchoBackByte(Int16 Id,Int16 PortNo,ref byte Data);

        // 出力データのEcho back(ビット指定)
		[DllImport("cdio.dll")]
		static extern int DioEchoBackBit(Int16 Id,Int16 BitNo,ref byte Data);

        // 複数データの入力(ポート指定)
        [DllImport("cdio.dll")]
		static extern int DioInpMultiByte(Int16 Id,Int16[] PortNo,Int16 PortNum,byte[] Data);

        // 複数データの入力(ビット指定)
        [DllImport("cdio.dll")]
		static extern int DioInpMultiBit(Int16 Id,Int16[] BitNo,Int16 BitNum,byte[] Data);

        // 複数データの出力(ポート指定)
        [DllImport("cdio.dll")]
		static extern int DioOutMultiByte(Int16 Id,Int16[] PortNo,Int16 PortNum,byte[] Data);

        // 複数データの出力(ビット指定)
		[DllImport("cdio.dll")]
		static extern int DioOutMultiBit(Int16 Id,Int16[] BitNo,Int16 BitNum,byte[] Data);

        // 複数データの出力のEcho back(ポート指定)
        [DllImport("cdio.dll")]
		static extern int DioEchoBackMultiByte(Int16 Id,Int16[] PortNo,Int16 PortNum,byte[] Data);

        // 複数データの出力のEcho back(ビット指定)
        [DllImport("cdio.dll")]
		static extern int DioEchoBackMultiBit(Int16 Id,Int16[] BitNo,Int16 BitNum,byte[] Data);

        // 割り込みを発生させるクラスを登録する
        [DllImport("cdio.dll")]
		static extern int DioNotifyInterrupt(Int16 Id,Int16 IntBit,Int16 Logic,Int32 hWnd);

        // 外部入力割込みが発生した際に、呼び出されるコールバック関数を登録する
        [DllImport("cdio.dll")]
        static extern unsafe int DioSetInterruptCallBackProc(Int16 Id, PINTCALLBACK pIntCallBack, void* Param); 

        // トリガイベントの登録
        [DllImport("cdio.dll")]
		static extern int DioNotifyTrg(Int16 Id,Int16 TrgBit,Int16 TrgKind,Int32 Tim,Int32 hWnd);

        // トリガイベント通知停止
        [DllImport("cdio.dll")]
		static extern int DioStopNotifyTrg(Int16 Id,Int16 TrgBit);

        // トリガイベント発生時に呼ばれるコールバック関数の設定
        [DllImport("cdio.dll")]
		static extern int DioSetTrgCallBackProc(Int16 Id,PTRGCALLBACK CallBackProc,ref Int32 Param);

        // 各種情報の取得
        [DllImport("cdio.dll")]
		static extern int DioGetDeviceInfo(string Device ,Int16 InfoType ,ref Int32 Param1 , ref Int32 Param2 , ref Int32 Param3 );

        // デバイス名の取得
        [DllImport("cdio.dll")]
		static extern int DioQueryDeviceName(Int16 Index, StringBuilder DeviceName,StringBuilder Device);

        // ドライバ上のタイプ取得
        [DllImport("cdio.dll")]
		static extern int DioGetDeviceType(string Device,ref Int16 DeviceType);

        // サポートしているポート数（最大InPort数、最大OutPort数）を取得
        [DllImport("cdio.dll")]
		static extern int DioGetMaxPorts(Int16 Id ,ref Int16 InPortNum ,ref Int16 OutPortNum);

        // 転送方向設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetDirection( Int16 Id, Int16 Direction );

        // 転送方向取得
        [DllImport("cdio.DLL")]
		static extern int DioDmGetDirection( Int16 Id, ref Int16 Direction );

        // スタンドアロンモード設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetStandAlone( Int16 Id );

        // マスタの動作を設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetMaster( Int16 Id, Int16 ExtSig1, Int16 ExtSig2, Int16 ExtSig3, Int16 MasterHalt, Int16 SlaveHalt );

        // スレーブの動作を設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetSlave( Int16 Id, Int16 ExtSig1, Int16 ExtSig2, Int16 ExtSig3, Int16 MasterHalt, Int16 SlaveHalt );

        // 転送開始トリガを設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetStartTrigger( Int16 Id, Int16 Direction, Int16 Start );

        // 転送開始パターンマッチを設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetStartPattern( Int16 Id, UInt32 Pattern, UInt32 Mask );

        // 外部クロックモードの設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetClockTrigger( Int16 Id, Int16 Direction, Int16 Clock );

        // 内部クロックモードの設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetInternalClock( Int16 Id, Int16 Direction, UInt32 Clock, Int16 Unit );

        // 転送終了トリガを設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetStopTrigger( Int16 Id, Int16 Direction, Int16 Stop );

        // 転送終了点を設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetStopNumber( Int16 Id, Int16 Direction, UInt32 StopNumber );

        // 直接転送用FIFOのリセット
        [DllImport("cdio.DLL")]
		static extern int DioDmFifoReset( Int16 Id, Int16 Reset );

        // 転送するバッファの設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetBuffer( Int16 Id, Int16 Direction, IntPtr Buffer, UInt32 Length, Int16 IsRing );

        // 転送開始ディレイタイムを設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetTransferStartWait( Int16 Id, Int16 Time );

        // 転送の開始
        [DllImport("cdio.DLL")]
		static extern int DioDmTransferStart( Int16 Id, Int16 Direction );

        // 転送の停止
        [DllImport("cdio.DLL")]
		static extern int DioDmTransferStop( Int16 Id, Int16 Direction );

        // 転送のステータスを取得
        [DllImport("cdio.DLL")]
		static extern int DioDmGetStatus( Int16 Id, Int16 Direction, ref UInt32 Status, ref UInt32 Err );

        // 転送のポインタを取得
        [DllImport("cdio.DLL")]
		static extern int DioDmGetCount( Int16 Id, Int16 Direction, ref UInt32 Count, ref UInt32 Carry );

        // バッファでDMAされたポインタの位置を取得
        [DllImport("cdio.DLL")]
		static extern int DioDmGetWritePointer( Int16 Id, Int16 Direction, ref UInt32 WritePointer, ref UInt32 Count, ref UInt32 Carry );

        // 転送停止時に呼び出すイベントの設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetStopEvent( Int16 Id, Int16 Direction, Int32 hWnd );

        // 転送停止時に呼び出すコールバック関数の設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetStopCallBackProc( Int16 Id, PDMSTOPCALLBACK CallBackProc, ref Int32 Param );

        // カウント発生時に呼ばれるイベントの設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetCountEvent( Int16 Id, Int16 Direction, UInt32 Count, Int32 hWnd );

        // カウント発生時に呼ばれるコールバック関数の設定
        [DllImport("cdio.DLL")]
		static extern int DioDmSetCountCallBackProc( Int16 Id, PDMCOUNTCALLBACK CallBackProc, ref Int32 Param );

        // 8255のポート単位のデータをデモモードに指定
        [DllImport("cdio.dll")]
        static extern int DioSetDemoByte(Int16 Id, Int16 PortNo, byte Data);

        // 8255のビット単位のデータをデモモードに指定
        [DllImport("cdio.dll")]
        static extern int DioSetDemoBit(Int16 Id, Int16 BitNo, byte Data);
		
		#endregion
	
		#region メッソド（エントリポイント）
        // 初期化
		public int Init(string DeviceName,out Int16 Id)
		{
			// Id is an out parameter, so it must be assigned before the by-ref native call.
			// Starting at 0 means the caller sees 0 if the driver does not write it.
			Id = 0;
			// The status is returned as is. Callers should check it for 0 before using Id, which
			// is the success test GetErrorString and QueryDeviceName apply.
			return DioInit(DeviceName, ref Id);
		}

        // 終了化
		public int Exit(Int16 Id)
		{
			// Takes the Id that Init produced. No managed cleanup happens here because the class
			// has nothing to release.
			return DioExit(Id);
		}

        // 入出力ポート設定の初期化
		public int ResetDevice(Int16 Id)
		{
			// Forwards straight to the driver. No managed state needs resetting alongside it,
			// since the class keeps none.
			return DioResetDevice(Id);
		}

        // エラー文字列取得
		public int GetErrorString(int ErrorCode,out string ErrorString)
		{
			// Fallback value: on a nonzero status the caller gets this one-character string "0"
			// rather than null. The return code, not the text, tells success from failure.
			ErrorString = new string('0',1);
			// The capacity of 256 sets the size of the writable buffer the marshaller hands to the
			// native function. The text the driver writes is read back through ToString below.
			StringBuilder strBuf = new StringBuilder(256);
            int ret = DioGetErrorString(ErrorCode, strBuf);
			// Only a zero status counts as success, so the buffer is read only then.
			if(ret == 0)
			{
				ErrorString = strBuf.ToString();
			}
			// Returns the status of the string lookup itself, not the ErrorCode passed in.
			return ret;
		}

        // フィルタ値設定（専用入力ポート 0,1 共通)
		public int SetDigitalFilter( Int16 Id, Int16 FilterValue)
		{
			// FilterValue is not range-checked here. Any limit shows up only in the driver's
			// returned status.
			return DioSetDigitalFilter( Id, FilterValue);
		}

        // フィルタ値取得（専用入力ポート 0,1 共通)
		public int GetDigitalFilter( Int16 Id, out Int16 FilterValue)
		{
			// Zeroed to meet the out rule before the ref call. The caller sees whatever value the
			// driver leaves here.
			FilterValue=0;
			return DioGetDigitalFilter( Id, ref FilterValue);
		}

        // 入出力指定(0-31 bit)(非推奨)
		public int SetIoDirection( Int16 Id, UInt32 dwDir)
		{
            // This forwards to DioSetIoDirection, which uses the plain 0-31 bit layout.
            return DioSetIoDirection(Id, dwDir);
        }

        // 入出力指定(0-31 bit)(非推奨)
		public int GetIoDirection( Int16 Id, out UInt32 dwDir)
		{
			// Zeroed as in the other out wrappers, so a caller reading dwDir after a failed call
			// gets 0 unless the driver wrote to it.
			dwDir = 0;
			// This reads through DioGetIoDirection, to match SetIoDirection above.
			return DioGetIoDirection(Id, ref dwDir);
		}

        // 8255の制御ワードの設定
        public int Set8255Mode( Int16 Id, Int16 ChipNo, Int16 CtrlWord)
		{
			// ChipNo and CtrlWord go to the driver exactly as given; no encoding or validation
			// happens here.
			return DioSet8255Mode( Id, ChipNo, CtrlWord);
		}

        // 8255の制御ワードの設定取得
        public int Get8255Mode( Int16 Id, Int16 ChipNo, out Int16 CtrlWord)
		{
			// Reads back using the same ChipNo numbering that Set8255Mode takes, zeroing CtrlWord
			// first.
			CtrlWord=0;
			return DioGet8255Mode( Id, ChipNo, ref CtrlWord);
		}

        // 入出力指定(ディジタル入出力、カウンタ入力、汎用カウンタ入出力)
        public int SetIoDirectionEx( Int16 Id, UInt32 dwDir)
		{
			// Calls DioSetIoDirectionEx, not DioSetIoDirection. Which bits of dwDir mean what is
			// left entirely to the driver.
			return DioSetIoDirectionEx( Id, dwDir);
		}

        // 入出力指定(ディジタル入出力、カウンタ入力、汎用カウンタ入出力)
        public int GetIoDirectionEx( Int16 Id, out UInt32 dwDir)
		{
			// Zeroed for the out rule. This getter pairs with SetIoDirectionEx, not with
			// GetIoDirection.
			dwDir = 0;
			return DioGetIoDirectionEx( Id, ref dwDir);
		}

        // データの入力(ポート指定)
		public int InpByte( Int16 Id, Int16 PortNo, out byte Data)
		{
			// Data starts at 0 and the driver fills it by reference with the byte read from
			// PortNo.
			Data=0;
			return DioInpByte( Id, PortNo, ref Data);
		}

        // データの入力(ビット指定)
		public int InpBit( Int16 Id, Int16 BitNo, out byte Data)
		{
			// Same zero-then-ref pattern as InpByte, but the driver addresses a bit number and
			// writes its value into a whole byte.
			Data=0;
			return DioInpBit( Id, BitNo, ref Data);
		}

        // データの出力(ポート指定)
        public int OutByte(Int16 Id, Int16 PortNo, byte Data)
		{
			// The byte is passed by value and nothing is read back. EchoBackByte is the matching
			// way to read what was output.
			return DioOutByte( Id, PortNo, Data);
		}

        // データの出力(ビット指定)
        public int OutBit(Int16 Id, Int16 BitNo, byte Data)
		{
			// Data is a full byte even though one bit is addressed. Which values are accepted is
			// up to the driver.
			return DioOutBit( Id, BitNo, Data);
		}

        // 出力データのEcho back(ポート指定)
		public int EchoBackByte( Int16 Id, Int16 PortNo, out byte Data)
		{
			// Reads back output data for PortNo through the same zero-then-ref pattern as InpByte.
			Data=0;
			return DioEchoBackByte( Id, PortNo, ref Data);
		}

        // 出力データのEcho back(ビット指定)
		public int EchoBackBit( Int16 Id, Int16 BitNo, out byte Data)
		{
			// Bit-level echo back, zeroing Data before the ref call just like EchoBackByte.
			Data=0;
			return DioEchoBackBit( Id, BitNo, ref Data);
		}

        // 複数データの入力(ポート指定)
		public int InpMultiByte( Int16 Id, Int16[] PortNo, Int16 PortNum, byte[] Data)
		{
			// No length checks happen here. The driver receives the two array addresses and
			// PortNum, so PortNo and Data must each hold at least PortNum elements. For example,
			// PortNo {0, 1} with PortNum 2 needs Data of length 2 or more. Data is filled in
			// place.
			return DioInpMultiByte( Id, PortNo, PortNum, Data);
		}

        // 複数データの入力(ビット指定)
		public int InpMultiBit( Int16 Id, Int16[] BitNo, Int16 BitNum, byte[] Data)
		{
			// Bit version of InpMultiByte. BitNum must not exceed the length of either BitNo or
			// Data, because only the count and the array addresses reach the driver.
			return DioInpMultiBit( Id, BitNo, BitNum, Data);
		}

        // 複数データの出力(ポート指定)
		public int OutMultiByte( Int16 Id, Int16[] PortNo, Int16 PortNum, byte[] Data)
		{
			// Output counterpart: Data supplies the bytes and PortNum limits how many entries of
			// both arrays are used. The arrays are not checked against each other here.
			return DioOutMultiByte( Id, PortNo, PortNum, Data);
		}

        // 複数データの出力(ビット指定)
		public int OutMultiBit( Int16 Id, Int16[] BitNo, Int16 BitNum, byte[] Data)
		{
			// Same count rule as OutMultiByte, with bit numbers in place of port numbers.
			return DioOutMultiBit( Id, BitNo, BitNum, Data);
		}

        // 複数データの出力のEcho back(ポート指定)
		public int EchoBackMultiByte( Int16 Id, Int16[] PortNo, Int16 PortNum, byte[] Data)
		{
			// Multi-port echo back. Data receives the values and must be sized for PortNum
			// entries.
			return DioEchoBackMultiByte( Id, PortNo, PortNum, Data);
		}

        // 複数データの出力のEcho back(ビット指定)
		public int EchoBackMultiBit( Int16 Id, Int16[] BitNo, Int16 BitNum, byte[] Data)
		{
			// Multi-bit echo back, following the same array-length rule as InpMultiBit.
			return DioEchoBackMultiBit( Id, BitNo, BitNum, Data);
		}

        // 割り込みを発生させるクラスを登録する
		public int NotifyInterrupt( Int16 Id, Int16 IntBit, Int16 Logic, Int32 hWnd)
		{
			// hWnd is taken as a 32-bit integer and forwarded without conversion from any handle
			// type.
			return DioNotifyInterrupt( Id, IntBit, Logic, hWnd);
		}

        // 外部入力割込みが発生した際に、呼び出されるコールバック関数を登録する
		public unsafe int SetInterruptCallBackProc( Int16 Id, PINTCALLBACK pIntCallBack, void* Param)
		{
			// Param is an untyped pointer passed through unchanged, which is why this method and
			// its import need unsafe code. The delegate is marshalled as a native function
			// pointer. This class keeps no reference to it, so the caller must hold one for as
			// long as the driver may call back, or the garbage collector can reclaim it.
			return DioSetInterruptCallBackProc(Id,pIntCallBack, Param);
		}

        // トリガイベントの登録
		public int NotifyTrg( Int16 Id, Int16 TrgBit, Int16 TrgKind, Int32 Tim, Int32 hWnd)
		{
			// TrgBit, TrgKind, Tim and hWnd reach the driver unchanged. StopNotifyTrg takes the
			// matching TrgBit.
			return DioNotifyTrg( Id, TrgBit, TrgKind, Tim, hWnd);
		}

        // トリガイベント通知停止
        public int StopNotifyTrg(Int16 Id, Int16 TrgBit)
		{
			// Forwards the Id and TrgBit only; no callback or handle is involved.
			return DioStopNotifyTrg( Id, TrgBit);
		}

        // トリガイベント発生時に呼ばれるコールバック関数の設定
		public int SetTrgCallBackProc( Int16 Id, PTRGCALLBACK CallBackProc, out int Param)
		{
			// Param is an out value here, zeroed and then passed by reference. The caller supplies
			// no context value and gets back whatever the driver leaves in it. The delegate
			// lifetime rule from SetInterruptCallBackProc applies.
			Param=0;
			return DioSetTrgCallBackProc( Id, CallBackProc, ref Param);
		}

        // 各種情報の取得
		public int GetDeviceInfo( string Device, Int16 InfoType, out Int32 Param1, out Int32 Param2, out Int32 Param3)
		{
			// All three outputs are zeroed first. Which of them InfoType fills is decided by the
			// driver, so any it does not write come back as 0.
			Param1 = 0;
			Param2 = 0;
			Param3 = 0;
			return DioGetDeviceInfo( Device, InfoType, ref Param1, ref Param2, ref Param3);
		}

        // デバイス名の取得
		public int QueryDeviceName( Int16 Index, out string DeviceName, out string Device)
		{
			// Both outputs default to the one-character string "0", which is what the caller gets
			// on a nonzero status.
			DeviceName = new string('0',1);
			Device = new string('0',1);
			// Two separate 256-capacity buffers, one for each native output string.
			StringBuilder strBufDeviceName = new StringBuilder(256);
			StringBuilder strBufDevice = new StringBuilder(256);
			int ret = DioQueryDeviceName(  Index, strBufDeviceName, strBufDevice);
			// Both strings are copied only on success, so the caller never gets a fresh value
			// paired with a fallback.
			if(ret == 0)
			{
				DeviceName = strBufDeviceName.ToString();
				Device = strBufDevice.ToString();
			}
			// Index is not range-checked here; the status is the only result of a failed lookup.
			return ret;
		}

        // ドライバ上のタイプ取得
		public int GetDeviceType( string Device,out short DeviceType )
		{
			// Looks up by device name rather than Id, zeroing DeviceType before the ref call.
			DeviceType=0;
			return DioGetDeviceType( Device, ref DeviceType);
		}

        // サポートしているポート数（最大InPort数、最大OutPort数）を取得
		public int GetMaxPorts( Int16 Id ,out Int16 InPortNum ,out Int16 OutPortNum)
		{
			// Both counts are zeroed so that each out parameter is assigned regardless of what the
			// driver writes.
			InPortNum=0;
			OutPortNum=0;
			return DioGetMaxPorts(  Id , ref InPortNum , ref OutPortNum);
		}

        // 転送方向設定
		public int DmSetDirection( Int16 Id, Int16 Direction )
		{
			// Direction is a raw Int16 with no enum or range check. The other Dm methods that take
			// Direction receive the same kind of value.
			return DioDmSetDirection( Id,  Direction );
		}

        // 転送方向取得
		public int DmGetDirection( Int16 Id, out Int16 Direction )
		{
			// Zeroed for the out rule before the driver reports the current direction.
			Direction=0;
			return DioDmGetDirection( Id,  ref Direction );
		}

        // スタンドアロンモード設定
		public int DmSetStandAlone( Int16 Id )
		{
			// Takes only the Id; there is no mode argument to forward.
			return DioDmSetStandAlone( Id  );
		}

        // マスタの動作を設定
        public int DmSetMaster( Int16 Id, Int16 ExtSig1, Int16 ExtSig2, Int16 ExtSig3, Int16 MasterHalt, Int16 SlaveHalt )
		{
			// The five signal and halt settings are forwarded in order. The argument list matches
			// DmSetSlave, so the two differ only in the native function called.
			return DioDmSetMaster( Id, ExtSig1, ExtSig2, ExtSig3,  MasterHalt,  SlaveHalt );
		}

        // スレーブの動作を設定
        public int DmSetSlave( Int16 Id, Int16 ExtSig1, Int16 ExtSig2, Int16 ExtSig3, Int16 MasterHalt, Int16 SlaveHalt )
		{
			// Same argument order as DmSetMaster.
			return DioDmSetSlave( Id,  ExtSig1,  ExtSig2,  ExtSig3, MasterHalt, SlaveHalt);
		}

        // 転送開始トリガを設定
        public int DmSetStartTrigger( Int16 Id, Int16 Direction, Int16 Start )
		{
			// Start is forwarded unchanged for the given Direction.
			return DioDmSetStartTrigger( Id, Direction, Start );
		}

        // 転送開始パターンマッチを設定
        public int DmSetStartPattern( Int16 Id, UInt32 Pattern, UInt32 Mask )
		{
			// Pattern and Mask are 32-bit values passed as given. No direction argument is taken
			// here.
			return DioDmSetStartPattern( Id,  Pattern,  Mask );
		}

        // 外部クロックモードの設定
        public int DmSetClockTrigger( Int16 Id, Int16 Direction, Int16 Clock )
		{
			// Clock is forwarded as a raw Int16 for the given Direction.
			return DioDmSetClockTrigger( Id,  Direction,  Clock );
		}

        // 内部クロックモードの設定
        public int DmSetInternalClock( Int16 Id, Int16 Direction, UInt32 Clock, Int16 Unit )
		{
			// Clock and Unit go to the driver together; no unit conversion is done here.
			return DioDmSetInternalClock( Id,  Direction,  Clock,  Unit );
		}

        // 転送終了トリガを設定
        public int DmSetStopTrigger( Int16 Id, Int16 Direction, Int16 Stop )
		{
			// Stop is forwarded unchanged, in the same form as the start trigger.
			return DioDmSetStopTrigger( Id,  Direction,  Stop );
		}

        // 転送終了点を設定
        public int DmSetStopNumber( Int16 Id, Int16 Direction, UInt32 StopNumber )
		{
			// StopNumber is unsigned 32-bit and is not bounded here.
			return DioDmSetStopNumber( Id,  Direction,  StopNumber );
		}

        // 直接転送用FIFOのリセット
        public int DmFifoReset( Int16 Id, Int16 Reset )
		{
			// Reset is passed as a raw Int16 and is not interpreted by the wrapper.
			return DioDmFifoReset( Id,  Reset );
		}

        // 転送するバッファの設定
        public int DmSetBuffer( Int16 Id, Int16 Direction, IntPtr Buffer, UInt32 Length, Int16 IsRing )
		{
			// Only the address and Length reach the driver. This class neither allocates nor frees
			// Buffer, so the caller owns that memory and must keep it valid while the driver may
			// use it. IsRing is passed as an Int16 flag.
			return DioDmSetBuffer( Id,  Direction,  Buffer,  Length,  IsRing);
		}

        // 転送開始ディレイタイムを設定
        public int DmSetTransferStartWait( Int16 Id, Int16 Time )
		{
			// Time is forwarded as a raw Int16.
			return DioDmSetTransferStartWait( Id,  Time );
		}

        // 転送の開始
        public int DmTransferStart( Int16 Id, Int16 Direction )
		{
			// Starts the transfer for Direction. Any buffer, clock and trigger settings are those
			// already passed to the driver by the setters above.
			return DioDmTransferStart( Id,  Direction );
		}

        // 転送の停止
        public int DmTransferStop( Int16 Id, Int16 Direction )
		{
			// Stops the transfer for the given Direction; the wrapper adds nothing.
			return DioDmTransferStop( Id,  Direction );
		}
		
        // 転送のステータスを取得
        public int DmGetStatus( Int16 Id, Int16 Direction, out UInt32 Status, out UInt32 Err )
		{
			// Both outputs are zeroed and then filled by a single native call.
			Status =0;
			Err=0;
			return DioDmGetStatus( Id,  Direction, ref Status,  ref Err);
		}

        // 転送のポインタを取得
        public int DmGetCount( Int16 Id, Int16 Direction, out UInt32 Count, out UInt32 Carry )
		{
			// Count and Carry are returned separately rather than combined here.
			Count=0;
			Carry=0;
			return DioDmGetCount( Id,  Direction, ref Count, ref Carry );
		}

        // バッファでDMAされたポインタの位置を取得
        public int DmGetWritePointer( Int16 Id, Int16 Direction, out UInt32 WritePointer, out UInt32 Count, out UInt32 Carry )
		{
			// All three outputs are zeroed first; the driver fills them in one call.
			WritePointer=0;
			Count=0;
			Carry=0;
			return DioDmGetWritePointer( Id,  Direction, ref WritePointer,  ref Count,  ref Carry );
		}

        // 転送停止時に呼び出すイベントの設定
        public int DmSetStopEvent( Int16 Id, Int16 Direction, Int32 hWnd )
		{
			// hWnd is passed as a 32-bit integer, as in NotifyInterrupt.
			return DioDmSetStopEvent( Id,  Direction, hWnd );
		}

        // 転送停止時に呼び出すコールバック関数の設定
        public int DmSetStopCallBackProc( Int16 Id, PDMSTOPCALLBACK CallBackProc, out Int32 Param )
		{
			// Param is zeroed and passed by reference, as in SetTrgCallBackProc. The delegate must
			// likewise stay referenced by the caller.
			Param=0;
			return DioDmSetStopCallBackProc( Id,  CallBackProc, ref Param);
		}

        // カウント発生時に呼ばれるイベントの設定
        public int DmSetCountEvent( Int16 Id, Int16 Direction, UInt32 Count, Int32 hWnd )
		{
			// Count is forwarded unchanged along with the direction and hWnd.
			return DioDmSetCountEvent( Id,  Direction,  Count, hWnd );
		}

        // カウント発生時に呼ばれるコールバック関数の設定
        public int DmSetCountCallBackProc( Int16 Id, PDMCOUNTCALLBACK CallBackProc, out Int32 Param )
		{
			// Same zeroed out-Param pattern and delegate lifetime rule as DmSetStopCallBackProc.
			Param=0;
			return DioDmSetCountCallBackProc( Id, CallBackProc, ref Param );
		}

        //8255のポート単位のデータをデモモードに指定
        public int SetDemoByte(Int16 Id, Int16 PortNo, byte Data)
		{
			// Port-level demo data is forwarded unchanged, mirroring OutByte's arguments.
			return DioSetDemoByte( Id, PortNo, Data );
		}

        //8255のビット単位のデータをデモモードに指定
        public int SetDemoBit(Int16 Id, Int16 BitNo, byte Data)
		{
			// Bit-level counterpart of SetDemoByte, mirroring OutBit's arguments.
			return DioSetDemoBit( Id, BitNo, Data );
		}

		#endregion
	}
}
