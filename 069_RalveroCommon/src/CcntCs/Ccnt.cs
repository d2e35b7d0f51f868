namespace CcntCs
{
    /// <summary>
    /// This is simple a conversion of Ccnt.dll from c++ to c# 
    /// </summary>
    class Ccnt
    {
        // *********************************
        // DLL Function Declaration
        // *********************************
        /* ! [1] Device Initialization ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntInit")]
        private static extern int CntInit(string DeviceName, ref System.Int16 Id);

        /* ! [2] Device exit! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntExit")]
        private static extern int CntExit(System.Int16 Id);

        /* ! [3] Device Reset ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntResetDevice")]
        private static extern int CntResetDevice(System.Int16 Id);

        /* ! [4] Getting the error message ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetErrorString")]
        private static extern int CntGetErrorString(int ErrorCode, System.Text.StringBuilder ErrorString);

        /* ! [5] Set Z-Phase Detection Mode ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetZMode")]
        private static extern int CntSetZMode(System.Int16 Id, System.Int16 ChNo, System.Int16 Mode);

        /* ! [6] Set Z-Phase Logic ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetZLogic")]
        private static extern int CntSetZLogic(System.Int16 Id, System.Int16 ChNo, System.Int16 ZLogic);

        /* ! [7] Channel Original Signal Selection ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSelectChannelSignal")]
        private static extern int CntSelectChannelSignal(System.Int16 Id, System.Int16 ChNo, System.Int16 SigType);

        /* ! [8] Setting Count Direction ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetCountDirection")]
        private static extern int CntSetCountDirection(System.Int16 Id, System.Int16 ChNo, System.Int16 Dir);

        /* ! [9] Multiple setting and clear the count register to operation mode! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetOperationMode")]
        private static extern int CntSetOperationMode(System.Int16 Id, System.Int16 ChNo, System.Int16 Phase, System.Int16 Mul, System.Int16 SyncClr);

        /* ! [10] Setting the Digital Filter ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetDigitalFilter")]
        private static extern int CntSetDigitalFilter(System.Int16 Id, System.Int16 ChNo, System.Int16 FilterValue);

        /* ! [11] Setting the Pulse Width of UD Signal Mode ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetPulseWidth")]
        private static extern int CntSetPulseWidth(System.Int16 Id, System.Int16 ChNo, System.Int16 PlsWidth);

        /* ! [12] Setting the Input Type of DI ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetDIType")]
        private static extern int CntSetDIType(System.Int16 Id, System.Int16 ChNo, System.Int16 InputType);

        /* ! [13] Set the hardware event output condition of DO ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetOutputHardwareEvent")]
        private static extern int CntSetOutputHardwareEvent(System.Int16 Id, System.Int16 ChNo, System.Int16 OutputLogic, System.UInt32 EventType, System.Int16 PulseWidth);

        /* ! [14] Set the hardware event input condition of DI ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetInputHardwareEvent")]
        private static extern int CntSetInputHardwareEvent(System.Int16 Id, System.Int16 ChNo, System.UInt32 EventType, System.Int16 RF0, System.Int16 RF1, System.Int16 Reserved);

        /* ! [15] Setting hardware event output on Count match ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetCountMatchHardwareEvent")]
        private static extern int CntSetCountMatchHardwareEvent(System.Int16 Id, System.Int16 ChNo, System.Int16 RegisterNo, System.UInt32 EventType, System.Int16 Reserved);

        /* ! [16] Setting the preset register ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetPresetRegister")]
        private static extern int CntSetPresetRegister(System.Int16 Id, System.Int16 ChNo, System.UInt32 PresetData, System.Int16 Reserved);

        /* ! [17] Getting Z-phase Detection Mode ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetZMode")]
        private static extern int CntGetZMode(System.Int16 Id, System.Int16 ChNo, ref System.Int16 Mode);

        /* ! [18] Getting the Z-phase logic ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetZLogic")]
        private static extern int CntGetZLogic(System.Int16 Id, System.Int16 ChNo, ref System.Int16 ZLogic);

        /* ! [19] Getting the Count mode selection ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetChannelSignal")]
        private static extern int CntGetChannelSignal(System.Int16 Id, System.Int16 ChNo, ref System.Int16 SigType);

        /* ! [20] Getting the Count direction ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetCountDirection")]
        private static extern int CntGetCountDirection(System.Int16 Id, System.Int16 ChNo, ref System.Int16 Dir);

        /* ! [21] Getting the Multiple, Clear count register, and Operation mode setting ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetOperationMode")]
        private static extern int CntGetOperationMode(System.Int16 Id, System.Int16 ChNo, ref System.Int16 Phase, ref System.Int16 Mul, ref System.Int16 SyncClr);

        /* ! [22] Getting the Digital filter setting ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetDigitalFilter")]
        private static extern int CntGetDigitalFilter(System.Int16 Id, System.Int16 ChNo, ref System.Int16 FilterValue);

        /* ! [23] Getting the Pulse Width of UD Signal Mode ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetPulseWidth")]
        private static extern int CntGetPulseWidth(System.Int16 Id, System.Int16 ChNo, ref System.Int16 PlsWidth);

        /* ! [24] Load the count value to preset ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntPreset")]
        private static extern int CntPreset(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum, System.UInt32[] PresetData);

        /* ! [25] Start the count ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntStartCount")]
        private static extern int CntStartCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum);

        /* ! [26] Stop the count ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntStopCount")]
        private static extern int CntStopCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum);

        /* ! [27] Read the count value ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntReadCount")]
        private static extern int CntReadCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum, System.UInt32[] CntDat);

        /* ! [28] Read the Status ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntReadStatus")]
        private static extern int CntReadStatus(System.Int16 Id, System.Int16 ChNo, ref System.Int16 Sts);

        /* ! [29] Read the Extended Status ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntReadStatusEx")]
        private static extern int CntReadStatusEx(System.Int16 Id, System.Int16 ChNo, ref System.UInt32 Sts);

        /* ! [30] Clear the Count ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntZeroClearCount")]
        private static extern int CntZeroClearCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum);

        /* ! [31] Notoice of the Count up(for Visual Basic) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntNotifyCountUp")]
        private static extern int CntNotifyCountUp(System.Int16 Id, System.Int16 ChNo, System.Int16 RegNo, System.UInt32 Count, int hWnd);

        /* ! [32] Stop notice of the Count up(for Visual Basic) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntStopNotifyCountUp")]
        private static extern int CntStopNotifyCountUp(System.Int16 Id, System.Int16 ChNo, System.Int16 RegNo);

        /* ! [33] Notice of the Counter error(for Visual Basic) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntNotifyCounterError")]
        private static extern int CntNotifyCounterError(System.Int16 Id, int hWnd);

        /* ! [34] Stop notice of the Counter error(for Visual Basic) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntStopNotifyCounterError")]
        private static extern int CntStopNotifyCounterError(System.Int16 Id);

        /* ! [35] Notice of the Carry/Borrow(for Visual Basic) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntNotifyCarryBorrow")]
        private static extern int CntNotifyCarryBorrow(System.Int16 Id, int hWnd);

        /* ! [36] Stop the notice of the Carry/Borrow(for Visual Basic) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntStopNotifyCarryBorrow")]
        private static extern int CntStopNotifyCarryBorrow(System.Int16 Id);

        /* ! [37] Notice by callback function of the Count up(C/C++, C#) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntCountUpCallbackProc")]
        private static unsafe extern int CntCountUpCallbackProc(System.Int16 Id, PCOUNTUPCALLBACK SetCountUpCallBackProc, void* Param);

        /* ! [38] Notice by callback function of the Counter error(C/C++, C#) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntCounterErrorCallbackProc")]
        private static unsafe extern int CntCounterErrorCallbackProc(System.Int16 Id, PCOUNTERERRORCALLBACK CounterErrorCallBackProc, void* Param);

        /* ! [39] Notice by callback function of the Carry/Borrow(C/C++, C#) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntCarryBorrowCallbackProc")]
        private static unsafe extern int CntCarryBorrowCallbackProc(System.Int16 Id, PCARRYBORROWCALLBACK CarryBorrowCallBackProc, void* Param);

        /* ! [40] Notice by callback function of the timer(C/C++, C#) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntTimerCallbackProc")]
        private static unsafe extern int CntTimerCallbackProc(System.Int16 Id, PTIMERCALLBACK TimerCallBackProc, void* Param);

        /* ! [41] Notice of the timer ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntNotifyTimer")]
        private static extern int CntNotifyTimer(System.Int16 Id, System.UInt32 TimeValue, int hWnd);

        /* ! [42] Stop the notice of the timer ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntStopNotifyTimer")]
        private static extern int CntStopNotifyTimer(System.Int16 Id);

        /* ! [43] Getting DI input ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntInputDIByte")]
        private static extern int CntInputDIByte(System.Int16 Id, System.Int16 Reserved, ref System.Byte bData);

        /* ! [44] Setting DO output ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntOutputDOBit")]
        private static extern int CntOutputDOBit(System.Int16 Id, System.Int16 ChNo, System.Int16 Reserved, System.Byte OutData);

        /* ! [45] Getting the Device information ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetDeviceInfo")]
        private static extern int CntGetDeviceInfo(string Device, System.Int16 InfoType, ref System.Int32 Param1, ref System.Int32 Param2, ref System.Int32 Param3);

        /* ! [46] Obtains the Device Name ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntQueryDeviceName")]
        private static extern int CntQueryDeviceName(System.Int16 Index, System.Text.StringBuilder DeviceName, System.Text.StringBuilder Device);

        /* ! [47] Get the Device type ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetDeviceType")]
        private static extern int CntGetDeviceType(string Device, ref System.Int16 DeviceType);

        /* ! [48] Get the Max channel number ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetMaxChannels")]
        private static extern int CntGetMaxChannels(System.Int16 Id, ref System.Int16 ChannelNum);

        /* ! [49] Generate Test pulse ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetTestPulse")]
        private static extern int CntSetTestPulse(System.Int16 Id, System.Int16 Internal, System.Int16 Out, System.UInt32 Reserved);

        /* ! [50] Synchronous signal setup ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetSyncSignal")]
        private static extern int CntSetSyncSignal(System.Int16 Id, System.Int16 StartSignal, System.Int16 StopSignal, System.Int16 ClockSignal);

        /* ! [51] Setting the multi-board operation method(Stand alone) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetStandAlone")]
        private static extern int CntSetStandAlone(System.Int16 Id);

        /* ! [52] Setting the multi-board operation method(Master) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetMaster")]
        private static extern int CntSetMaster(System.Int16 Id, System.Int16 ExtSig1, System.Int16 ExtSig2, System.Int16 ExtSig3, System.Int16 MasterHalt, System.Int16 SlaveHalt);

        /* ! [53] Setting the multi-board operation method(Slave) ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetSlave")]
        private static extern int CntSetSlave(System.Int16 Id, System.Int16 ExtSig1, System.Int16 ExtSig2, System.Int16 ExtSig3, System.Int16 MasterHalt, System.Int16 SlaveHalt);

        /* ! [55] Set the counter operation mode ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetCounterMode")]
        private static extern int CntSetCounterMode(System.Int16 Id, System.Int16 ChNo, System.Int16 CountMode);

        /* ! [56] Setops the sampling start trigger  ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetSamplingStartTrigger")]
        private static extern int CntSetSamplingStartTrigger(System.Int16 Id, System.Int16 StartTrg, System.Int16 CountStartMode, System.Int16 CountChNum);

        /* ! [57] Sets the sampling clock trigger ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetSamplingClockTrigger")]
        private static extern int CntSetSamplingClockTrigger(System.Int16 Id, System.Int16 ClockTrg);

        /* ! [58] Se the sampling stop trigger  ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetSamplingStopTrigger")]
        private static extern int CntSetSamplingStopTrigger(System.Int16 Id, System.Int16 StopTrg, System.Int16 CountStopMode, System.Int16 CountChNum);

        /* ! [59] Se I to internal Clock Sampling the generation ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetSamplingInternalClock")]
        private static extern int CntSetSamplingInternalClock(System.Int16 Id, System.UInt32 Clock, System.Int16 Unit);

        /* ! [60] Specifies number of the times of the sample ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSetSamplingStopNumber")]
        private static extern int CntSetSamplingStopNumber(System.Int16 Id, System.UInt32 StopNum);

        /* ! [61] Event notoice of the sampling stop ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntNotifySamplingStop")]
        private static extern int CntNotifySamplingStop(System.Int16 Id, int hWnd);

        /* ! [62] Notice by callback function of the sampling stop ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSamplingStopCallbackProc")]
        private static unsafe extern int CntSamplingStopCallbackProc(System.Int16 Id, PSAMPLINGSTOPCALLBACK SamplingStopCallBackProc, void* Param);

        /* ! [63] Notice with the event of the data the sampling count ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntNotifySamplingCount")]
        private static extern int CntNotifySamplingCount(System.Int16 Id, int Count, int hWnd);

        /* ! [64] Notice by callback function of the sampling count  ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSamplingCountCallbackProc")]
        private static unsafe extern int CntSamplingCountCallbackProc(System.Int16 Id, PSAMPLINGCOUNTCALLBACK SamplingCountCallBackProc, void* Param);

        /* ! [65] Initializes the data of FIFO ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSamplingFifoReset")]
        private static extern int CntSamplingFifoReset(System.Int16 Id);

        /* ! [66] Register to sampling buffer and transfer ring queue or FIFO queue ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSamplingSetBuffer")]
        private static extern int CntSamplingSetBuffer(System.Int16 Id, System.IntPtr Buffer, System.Int16 ChNum, System.UInt32 ScanNum, System.Int16 IsRing);

        /* ! [67] Start the sampling ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSamplingStart")]
        private static extern int CntSamplingStart(System.Int16 Id);

        /* ! [68] Request to stop sampling ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntSamplingStop")]
        private static extern int CntSamplingStop(System.Int16 Id);

        /* ! [69] Get sampling transfer status ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetSamplingStatus")]
        private static extern int CntGetSamplingStatus(System.Int16 Id, ref System.UInt32 Status, ref System.UInt32 Err);

        /* ! [70] Get the number of sampling ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetSamplingCount")]
        private static extern int CntGetSamplingCount(System.Int16 Id, ref System.UInt32 ScanCount, ref System.UInt32 ScanCarry);

        /* ! [71] Get the write pointer and sampling number and writing is carrying ! */
        [System.Runtime.InteropServices.DllImport("ccnt.dll", EntryPoint = "CntGetSamplingWritePointer")]
        private static extern int CntGetSamplingWritePointer(System.Int16 Id, ref System.UInt32 WritePointer, ref System.UInt32 ScanCount, ref System.UInt32 ScanCarry);



        // *********************************
        // Cont.cs functions converted from c++ to c#
        //    functions similar to DLL wrappers but are inline code, C and CPP files 
        // *********************************

        /// <summary>
        /// Device Initialization
        /// </summary>
        /// <param name="DeviceName">Device name to be used (R8B-CNT04,R8B-CNT02,R7B-CNT02,R8B-RBCNT02)</param>
        /// <param name="Id">Output unique identification for device from library</param>
        /// <returns>Always success ( return value = 0).</returns>
        /// <remarks>Please set the city of the device by the RRconfigurator beforehand of this function.</remarks>
        public int Init(string DeviceName, out System.Int16 Id)
        {
            // An out parameter must be definitely assigned before it can be passed by ref, so Id
            // is zeroed first. If the driver fails without writing, the caller therefore sees 0
            // rather than an undefined value, and should check the return value before using Id in
            // any other call.
            Id = 0;
            // Only a zero return means Id holds a handle the driver issued. Every other method in
            // this class takes that Id, so a failed Init must not be followed by calls that use
            // it.
            return CntInit(DeviceName, ref Id);
        }

        /// <summary>
        /// Device exit
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns>Returns the error code when it cannot be released.</returns>
        public int Exit(System.Int16 Id)
        {
            // Id comes from a successful Init. After Exit returns 0, that Id should not be passed
            // to any other method.
            return CntExit(Id);
        }

        /// <summary>
        /// Device Reset
        /// to initialize the registers of the device.
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int ResetDevice(System.Int16 Id)
        {
            return CntResetDevice(Id);
        }

        /// <summary>
        /// Getting the error message
        /// </summary>
        /// <param name="ErrorCode">Error code to be used</param>
        /// <param name="ErrorString">Error string to be used</param>
        /// <returns></returns>
        public int GetErrorString(int ErrorCode, out string ErrorString)
        {
            // This one-character placeholder "0" is what the caller receives whenever the driver
            // returns nonzero, because ErrorString is only overwritten on success. The caller
            // should test the return value instead of the string.
            ErrorString = new string('0', 1);
            // The builder's capacity of 256 is the size of the character buffer the marshaler
            // hands to the driver. A message longer than that cannot fit, so this capacity has to
            // be at least the longest text the driver writes.
            System.Text.StringBuilder StrBuild = new System.Text.StringBuilder(256);
            int Ret = CntGetErrorString(ErrorCode, StrBuild);
            // The buffer is read back only on a zero return, so on failure the placeholder
            // survives and no partial text is exposed.
            if (Ret == 0)
            {
                ErrorString = StrBuild.ToString();
            }
            return Ret;
        }

        /// <summary>
        /// Set Z-Phase Detection Mode
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Mode">Z-phase detection mode</param>
        /// <returns></returns>
        /// <remarks> Relation of CH_Z, Gate and the count is as follows.
        /// 
        /// ================================================
        /// Mode = 0     Direction   Z = ON     Z = OFF
        /// ------------------------------------------------
        /// UP/DOWN      UP         CLR+CNT   CNT
        ///              DOWN       DEC       DEC
        /// UD PULSE     UP         CLR+CNT   CNT
        ///              DOWN       DEC       DEC
        /// PH SINGLE    UP         CLR+CNT   CNT
        ///               DOWN       N/C       N/C
        /// PH MULTIPLE  UP         CLR+CNT   CNT
        ///              DOWN       CLR+CNT   CNT
        /// ---------------------------------------
        ///  65536/ 256    ++        CNT +65536/256
        ///               +-        CNT -65536/256
        /// ---------------------------------------
        /// ================================================
        /// Mode = 1    Count Start   Z = ON          Z = OFF
        /// ------------------------------------------------
        /// UP/DOWN      ENABLE         CLR+CNT   PROHIBIT
        ///              DISABLE        CLR       PROHIBIT
        /// UD PULSE     ENABLE         CLR+CNT    PROHIBIT
        ///              DISABLE        PROHIBIT   PROHIBIT
        /// PH SINGLE    ENABLE         CLR+CNT    PROHIBIT
        ///              DISABLE        PROHIBIT   PROHIBIT
        /// PH MULTIPLE  ENABLE         CLR+CNT    PROHIBIT
        ///              DISABLE        CLR        PROHIBIT
        /// ---------------------------------------
        ///  65536/256    ++            +65536/256  PROHIBIT
        ///               +-            -65536/256  PROHIBIT
        /// ---------------------------------------
        /// ================================================
        /// Mode = 2    Count Stop   Z = ON        Z = OFF
        /// ------------------------------------------------
        /// UP/DOWN      ENABLE        CNT/STOP     CNT
        ///              DISABLE       CNT          CNT
        /// UD PULSE     ENABLE        CNT/STOP     CNT
        ///              DISABLE       PROHIBIT     PROHIBIT
        /// PH SINGLE    ENABLE        CNT/STOP     CNT
        ///              DISABLE       PROHIBIT     PROHIBIT
        /// PH MULTIPLE  ENABLE        CNT/STOP     CNT
        ///              DISABLE       CNT          CNT
        /// ---------------------------------------
        ///  65536/256    ++           Stop/STOP   CNT
        ///               +-           Stop/STOP   CNT
        /// ---------------------------------------
        /// ================================================
        /// 
        /// 
        /// ++  ：  ADD count   
        /// +-  ：  ADD/SUB count
        /// CLR :   The count is cleared
        /// CNT :   Count
        /// PROHIBIT : Prohibted   
        /// DEC :   Dec count
        /// Stop : Stop count
        /// Stop/STOP ：Status after count stop changes upper bit is 0 
        /// ENABLE : Enable
        /// DISABLE : Disable
        /// </remarks>
        public int SetZMode(System.Int16 Id, System.Int16 ChNo, System.Int16 Mode)
        {
            return CntSetZMode(Id, ChNo, Mode);
        }

        /// <summary>
        /// Set Z-Phase Logic
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="ZLogic">Input logic</param>
        /// <returns></returns>
        public int SetZLogic(System.Int16 Id, System.Int16 ChNo, System.Int16 ZLogic)
        {
            return CntSetZLogic(Id, ChNo, ZLogic);
        }

        /// <summary>
        /// Channel Original Signal Selection
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="SigType">Count type</param>
        /// <returns></returns>
        /// <remarks>If you change the count type, reset the count value.</remarks>
        public int SelectChannelSignal(System.Int16 Id, System.Int16 ChNo, System.Int16 SigType)
        {
            // A change of SigType should be followed by clearing or presetting the count, per the
            // remarks, because the existing value was accumulated under the old count type.
            return CntSelectChannelSignal(Id, ChNo, SigType);
        }

        /// <summary>
        /// Setting Count Direction
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Dir">Count diection</param>
        /// <returns></returns>
        public int SetCountDirection(System.Int16 Id, System.Int16 ChNo, System.Int16 Dir)
        {
            return CntSetCountDirection(Id, ChNo, Dir);
        }

        /// <summary>
        /// Multiple setting and clear the count register to operation mode
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Phase">Multiple</param>
        /// <param name="Mul">Mul is only valid when phase is 1</param>
        /// <param name="SyncClr">Synchronize with write flag/Clear external Z phase</param>
        /// <returns></returns>
        public int SetOperationMode(System.Int16 Id, System.Int16 ChNo, System.Int16 Phase, System.Int16 Mul, System.Int16 SyncClr)
        {
            // Mul is only valid when Phase is 1, per the parameter documentation. With any other
            // Phase the value passed as Mul has no effect.
            return CntSetOperationMode(Id, ChNo, Phase, Mul, SyncClr);
        }

        /// <summary>
        ///  Setting the Digital Filter
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="FilterValue">Digital filter value</param>
        /// <returns></returns>
        public int SetDigitalFilter(System.Int16 Id, System.Int16 ChNo, System.Int16 FilterValue)
        {
            return CntSetDigitalFilter(Id, ChNo, FilterValue);
        }

        /// <summary>
        ///  Setting the Pulse Width of UD Signal Mode
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="PlsWidth">Pulse widht value</param>
        /// <returns></returns>
        public int SetPulseWidth(System.Int16 Id, System.Int16 ChNo, System.Int16 PlsWidth)
        {
            return CntSetPulseWidth(Id, ChNo, PlsWidth);
        }

        /// <summary>
        /// Setting the Input Type of DI
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="InputType">Input type</param>
        /// <returns></returns>
        public int SetDIType(System.Int16 Id, System.Int16 ChNo, System.Int16 InputType)
        {
            return CntSetDIType(Id, ChNo, InputType);
        }

        /// <summary>
        /// Set the hardware event output condition of DO
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="OutputLogic">Output logic</param>
        /// <param name="EventType">Event type</param>
        /// <param name="PulseWidth">Pulse width</param>
        /// <returns></returns>
        public int SetOutputHardwareEvent(System.Int16 Id, System.Int16 ChNo, System.Int16 OutputLogic, System.UInt32 EventType, System.Int16 PulseWidth)
        {
            return CntSetOutputHardwareEvent(Id, ChNo, OutputLogic, EventType, PulseWidth);
        }

        /// <summary>
        /// Set the hardware event input condition of DI
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="EventType">Event type</param>
        /// <param name="RF0">Reference value 0</param>
        /// <param name="RF1">Reference value 1</param>
        /// <param name="Reserved">Reserved must be 0</param>
        /// <returns></returns>
        public int SetInputHardwareEvent(System.Int16 Id, System.Int16 ChNo, System.UInt32 EventType, System.Int16 RF0, System.Int16 RF1, System.Int16 Reserved)
        {
            return CntSetInputHardwareEvent(Id, ChNo, EventType, RF0, RF1, Reserved);
        }

        /// <summary>
        /// Setting hardware event output on Count match
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="RegisterNo">Register number</param>
        /// <param name="EventType">Event type</param>
        /// <param name="Reserved">Reserved must be 0</param>
        /// <returns></returns>
        public int SetCountMatchHardwareEvent(System.Int16 Id, System.Int16 ChNo, System.Int16 RegisterNo, System.UInt32 EventType, System.Int16 Reserved)
        {
            return CntSetCountMatchHardwareEvent(Id, ChNo, RegisterNo, EventType, Reserved);
        }

        /// <summary>
        /// Setting the preset register
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="PresetData">Preset data</param>
        /// <param name="Reserved">Reserved must be 0</param>
        /// <returns></returns>
        public int SetPresetRegister(System.Int16 Id, System.Int16 ChNo, System.UInt32 PresetData, System.Int16 Reserved)
        {
            return CntSetPresetRegister(Id, ChNo, PresetData, Reserved);
        }

        /// <summary>
        /// Getting Z-phase Detection Mode
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Mode">Z-phase detection mode</param>
        /// <returns></returns>
        public int GetZMode(System.Int16 Id, System.Int16 ChNo, out System.Int16 Mode)
        {
            // The zero initialisation here and in the other getters satisfies the out-to-ref rule.
            // It also leaves a defined 0 if the driver returns an error without writing, so a 0
            // result is only meaningful when the return value is 0.
            Mode = 0;
            return CntGetZMode(Id, ChNo, ref Mode);
        }

        /// <summary>
        /// Getting the Z-phase logic
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="ZLogic">Z-phase logic</param>
        /// <returns></returns>
        public int GetZLogic(System.Int16 Id, System.Int16 ChNo, out System.Int16 ZLogic)
        {
            ZLogic = 0;
            return CntGetZLogic(Id, ChNo, ref ZLogic);
        }

        /// <summary>
        /// Getting the Count mode selection
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="SigType">Count mode</param>
        /// <returns></returns>
        public int GetChannelSignal(System.Int16 Id, System.Int16 ChNo, out System.Int16 SigType)
        {
            SigType = 0;
            return CntGetChannelSignal(Id, ChNo, ref SigType);
        }

        /// <summary>
        /// Getting the Count direction
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Dir">Count direction</param>
        /// <returns></returns>
        public int GetCountDirection(System.Int16 Id, System.Int16 ChNo, out System.Int16 Dir)
        {
            Dir = 0;
            return CntGetCountDirection(Id, ChNo, ref Dir);
        }

        /// <summary>
        ///  Getting the Multiple, Clear count register, and Operation mode setting
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Phase">Multiple</param>
        /// <param name="Mul">Mul is only valid when phase is 1</param>
        /// <param name="SyncClr">Synchronize with write flag/Clear external Z phase</param>
        /// <returns></returns>
        public int GetOperationMode(System.Int16 Id, System.Int16 ChNo, out System.Int16 Phase, out System.Int16 Mul, out System.Int16 SyncClr)
        {
            // All three outputs are zeroed before the call. After a failure they read as 0 each,
            // which does not show whether the driver wrote any of them.
            Phase = 0;
            Mul = 0;
            SyncClr = 0;
            return CntGetOperationMode(Id, ChNo, ref Phase, ref Mul, ref SyncClr);
        }

        /// <summary>
        /// Getting the Digital filter setting
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="FilterValue">Filter value</param>
        /// <returns></returns>
        public int GetDigitalFilter(System.Int16 Id, System.Int16 ChNo, out System.Int16 FilterValue)
        {
            FilterValue = 0;
            return CntGetDigitalFilter(Id, ChNo, ref FilterValue);
        }

        /// <summary>
        /// Getting the Pulse Width of UD Signal Mode
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="PlsWidth">Pulse width value</param>
        /// <returns></returns>
        public int GetPulseWidth(System.Int16 Id, System.Int16 ChNo, out System.Int16 PlsWidth)
        {
            PlsWidth = 0;
            return CntGetPulseWidth(Id, ChNo, ref PlsWidth);
        }

        /// <summary>
        /// Load the count value to preset
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="ChNum">Channel counts</param>
        /// <param name="PresetData">Preset data</param>
        /// <returns></returns>
        public int Preset(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum, System.UInt32[] PresetData)
        {
            // ChNo and PresetData are parallel arrays: entry i of PresetData goes with channel
            // ChNo[i], for the first ChNum entries. Neither array length is checked against ChNum
            // here, so both must hold at least ChNum elements.
            return CntPreset(Id, ChNo, ChNum, PresetData);
        }

        /// <summary>
        /// Start the count
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="ChNum">Channel counts</param>
        /// <returns></returns>
        /// <remarks>Also run the count when the sampling. I can change each channel only when I operate a simple counter state stopping the count (stopping).</remarks>
        public int StartCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum)
        {
            // ChNum gives how many entries of ChNo are used. Passing several channels in one call
            // lets them be started together rather than one call at a time, and the arrays are
            // pinned only for the call.
            return CntStartCount(Id, ChNo, ChNum);
        }

        /// <summary>
        ///  Stop the count
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="ChNum">Channel counts</param>
        /// <returns></returns>
        public int StopCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum)
        {
            // The same channel-array rule applies as for StartCount: ChNo must hold at least ChNum
            // entries, because the wrapper does not compare the two.
            return CntStopCount(Id, ChNo, ChNum);
        }

        /// <summary>
        /// Read the count value
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="ChNum">Channel counts</param>
        /// <param name="CntDat">Counts of channels</param>
        /// <returns></returns>
        public int ReadCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum, out System.UInt32[] CntDat)
        {
            // ChNum alone sizes the result array, one UInt32 per requested channel, so reading 3
            // channels gives CntDat[0..2] in the same order as ChNo[0..2]. A negative ChNum makes
            // the allocation throw before the driver is reached, and zero yields an empty array.
            // The length of ChNo is not checked against ChNum here, so the caller must pass at
            // least ChNum channel numbers.
            CntDat = new System.UInt32[ChNum];
            // CntDat is passed as an array that the marshaler pins only for the duration of this
            // call, and the driver fills it in place. The array returned through the out parameter
            // is always the freshly allocated one, even when Ret is nonzero, in which case its
            // contents are whatever the driver left (all zeros if it wrote nothing).
            return CntReadCount(Id, ChNo, ChNum, CntDat);
        }

        /// <summary>
        /// Read the Status
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Sts">Status</param>
        /// <returns></returns>
        public int ReadStatus(System.Int16 Id, System.Int16 ChNo, out System.Int16 Sts)
        {
            Sts = 0;
            // Sts is a 16-bit status word here, while ReadStatusEx returns a 32-bit one. Code that
            // switches between the two must not assume they share a width.
            return CntReadStatus(Id, ChNo, ref Sts);
        }

        /// <summary>
        /// Read the Extended Status
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="Sts">Status</param>
        /// <returns></returns>
        public int ReadStatusEx(System.Int16 Id, System.Int16 ChNo, out System.UInt32 Sts)
        {
            Sts = 0;
            // Sts starts at 0, so a failed call leaves it at 0 and is indistinguishable from an
            // all-clear status unless the return value is checked.
            return CntReadStatusEx(Id, ChNo, ref Sts);
        }

        /// <summary>
        /// Clear the Count
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="ChNum">Channel counts</param>
        /// <returns></returns>
        public int ZeroClearCount(System.Int16 Id, System.Int16[] ChNo, System.Int16 ChNum)
        {
            // Only the first ChNum channel numbers in ChNo are cleared. ChNum is not checked
            // against ChNo.Length here.
            return CntZeroClearCount(Id, ChNo, ChNum);
        }

        /// <summary>
        /// Notice of the Count up(for Visual Basic)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="RegNo">Register number</param><remarks>when specifying the comparator register(1-3)</remarks>
        /// <param name="Count">Count value to be compared(precondition of being specified of the same the comparator register number)</param><remarks> it is effective</remarks>
        /// <param name="hWnd">Window handle of the receiver of the message</param>
        /// <returns></returns>
        /// <remarks>when you specify the comparator register number</remarks>
        public int NotifyCountUp(System.Int16 Id, System.Int16 ChNo, System.Int16 RegNo, System.UInt32 Count, int hWnd)
        {
            // hWnd is passed as an int and names the window that receives the count-up message.
            // That window must exist for as long as the notice is active, until StopNotifyCountUp
            // is called with the same ChNo and RegNo.
            return CntNotifyCountUp(Id, ChNo, RegNo, Count, hWnd);
        }

        /// <summary>
        /// Stop notice of the Count up(for Visual Basic)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="RegNo">Register number</param><remarks>when specifying the comparator register(1-3)</remarks>
        /// <returns></returns>
        public int StopNotifyCountUp(System.Int16 Id, System.Int16 ChNo, System.Int16 RegNo)
        {
            // ChNo and RegNo should match those given to NotifyCountUp, since together they
            // identify which notice is stopped.
            return CntStopNotifyCountUp(Id, ChNo, RegNo);
        }

        /// <summary>
        /// Notice of the Counter error(for Visual Basic)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="hWnd">hWnd Window handle of the receiver of the message</param>
        /// <returns></returns>
        public int NotifyCounterError(System.Int16 Id, int hWnd)
        {
            // The window named by hWnd must stay valid until StopNotifyCounterError is called for
            // this Id.
            return CntNotifyCounterError(Id, hWnd);
        }

        /// <summary>
        /// Stop notice of the Counter error(for Visual Basic)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int StopNotifyCounterError(System.Int16 Id)
        {
            return CntStopNotifyCounterError(Id);
        }

        /// <summary>
        /// Notice of the Carry/Borrow(for Visual Basic)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="hWnd">hWnd Window handle of the receiver of the message</param>
        /// <returns></returns>
        public int NotifyCarryBorrow(System.Int16 Id, int hWnd)
        {
            // The receiving window must stay valid until StopNotifyCarryBorrow is called for this
            // Id.
            return CntNotifyCarryBorrow(Id, hWnd);
        }

        /// <summary>
        /// Stop the notice of the Carry/Borrow(for Visual Basic)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int StopNotifyCarryBorrow(System.Int16 Id)
        {
            return CntStopNotifyCarryBorrow(Id);
        }

        /// <summary>
        /// Notice by callback function of the Count up(C/C++, C#)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="pCallBack">Method name of calling back(Proc)</param>
        /// <param name="Param">Argument address</param>
        /// <returns></returns>
        public unsafe int CountUpCallbackProc(System.Int16 Id, PCOUNTUPCALLBACK pCallBack, void* Param)
        {
            // The delegate is marshaled to a native function pointer that the driver keeps and
            // calls later. The marshaler keeps the delegate alive only for the length of this
            // call, so the caller must hold its own reference to pCallBack for as long as
            // notifications can arrive; otherwise the garbage collector may reclaim it. Param is
            // handed over as a raw pointer, and its target must stay valid and fixed for the same
            // period.
            return CntCountUpCallbackProc(Id, pCallBack, Param);
        }

        /// <summary>
        /// Notice by callback function of the Counter error(C/C++, C#)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="pCallBack">Method name of calling back(Proc)</param>
        /// <param name="Param">Argument address</param>
        /// <returns></returns>
        public unsafe int CounterErrorCallbackProc(System.Int16 Id, PCOUNTERERRORCALLBACK pCallBack, void* Param)
        {
            // As with the count-up callback, the caller must keep pCallBack referenced for as long
            // as the driver may invoke it, and keep whatever Param points to valid and unmoved.
            return CntCounterErrorCallbackProc(Id, pCallBack, Param);
        }

        /// <summary>
        /// Notice by callback function of the Carry/Borrow(C/C++, C#)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="pCallBack">Method name of calling back(Proc)</param>
        /// <param name="Param">Argument address</param>
        /// <returns></returns>
        public unsafe int CarryBorrowCallbackProc(System.Int16 Id, PCARRYBORROWCALLBACK pCallBack, void* Param)
        {
            // The caller keeps ownership of pCallBack and Param. Both must outlive every
            // carry/borrow notification, because after this call returns nothing on the managed
            // side holds the delegate.
            return CntCarryBorrowCallbackProc(Id, pCallBack, Param);
        }

        /// <summary>
        /// Notice by callback function of the timer(C/C++, C#)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="pCallBack">Method name of calling back(Proc)</param>
        /// <param name="Param">Argument address</param>
        /// <returns></returns>
        public unsafe int TimerCallbackProc(System.Int16 Id, PTIMERCALLBACK pCallBack, void* Param)
        {
            // Timer notifications arrive after this call returns, so the caller must keep
            // pCallBack referenced and Param valid until the timer notice is stopped.
            return CntTimerCallbackProc(Id, pCallBack, Param);
        }

        /// <summary>
        /// Notice of the timer
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="TimeValue">Time(Unit:ms)</param>
        /// <param name="hWnd">hWnd Window handle of the receiver of the message</param>
        /// <returns></returns>
        public int NotifyTimer(System.Int16 Id, System.UInt32 TimeValue, int hWnd)
        {
            // TimeValue is in milliseconds, per the parameter documentation; for example, 500
            // requests a notice every half second. The window must outlive the notice until
            // StopNotifyTimer is called.
            return CntNotifyTimer(Id, TimeValue, hWnd);
        }

        /// <summary>
        /// Stop the notice of the timer
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int StopNotifyTimer(System.Int16 Id)
        {
            return CntStopNotifyTimer(Id);
        }

        /// <summary>
        /// Getting DI input
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="Reserved">Reserved (0 is set)</param>
        /// <param name="bData">DI input value</param>
        /// <returns></returns>
        public int InputDIByte(System.Int16 Id, System.Int16 Reserved, out System.Byte bData)
        {
            bData = 0;
            // bData starts at 0, so a failed read yields 0 rather than a stale byte. Check the
            // return value before trusting it.
            return CntInputDIByte(Id, Reserved, ref bData);
        }

        /// <summary>
        /// Setting DO output
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number</param>
        /// <param name="Reserved">Reserved (0 is set)</param>
        /// <param name="OutData">Output value</param>
        /// <returns></returns>
        public int OutputDOBit(System.Int16 Id, System.Int16 ChNo, System.Int16 Reserved, System.Byte OutData)
        {
            // OutData is a single byte aimed at one channel, chosen by ChNo.
            return CntOutputDOBit(Id, ChNo, Reserved, OutData);
        }

        /// <summary>
        /// Getting the Device information
        /// </summary>
        /// <param name="Device">Device name to be used</param>
        /// <param name="InfoType">The information type that you want to acquire</param>
        /// <param name="Param1">Process result 1</param>
        /// <remarks>The process result match an information type.
        ///              CDI_SERIAL  : Serial number
        ///              CDI_DEVTYPE  : Device type
        ///              CDI_ICMODE  : IC mode
        ///              CDI_ISA1 : Internal ISA bus1 of 2ch I block
        ///              CDI_ISA2  : Internal ISA bus2 of 2ch I block
        ///              CDI_COM : COM port of 2ch I block
        /// </remarks>
        /// <param name="Param2">Process result 2</param>
        /// <param name="Param3">Process result 3</param>
        /// <returns></returns>
        /// <remarks>For the about Param1-3, the process result changes depending on InfoType 
        /// by the information type that you want to acquire.</remarks>
        public int GetDeviceInfo(string Device, System.Int16 InfoType, out System.Int32 Param1, out System.Int32 Param2, out System.Int32 Param3)
        {
            Param1 = 0;
            Param2 = 0;
            Param3 = 0;
            // How Param1 through Param3 are to be read depends on InfoType. All three are zeroed
            // first, so any that the driver does not fill for a given InfoType come back as 0.
            return CntGetDeviceInfo(Device, InfoType, ref Param1, ref Param2, ref Param3);
        }

        /// <summary>
        /// Obtains the Device Name
        /// </summary>
        /// <param name="Index">Device Index</param>
        /// <param name="DeviceName">Output Device CMOTName such as (CNT04 etc)</param>
        /// <param name="Device">Output Device name such as entered in CMOTConfigurator, mostly DEV1n (assuming being unique)</param>
        /// <returns></returns>
        public int QueryDeviceName(System.Int16 Index, out string DeviceName, out string Device)
        {
            // Both outputs start as the one-character placeholder "0" and stay that way when the
            // query fails. A caller enumerating devices by increasing Index should stop on a
            // nonzero return rather than on the string contents.
            DeviceName = new string('0', 1);
            Device = new string('0', 1);
            // Each builder gives the driver a 256-character buffer. The two are separate, so
            // DeviceName and Device never share storage.
            System.Text.StringBuilder DeviceNameBuild = new System.Text.StringBuilder(256);
            System.Text.StringBuilder DeviceBuild = new System.Text.StringBuilder(256);
            // DeviceNameBuild receives the name that becomes DeviceName and DeviceBuild the one that
            // becomes Device. Swapping the two arguments would swap the outputs.
            int Ret = CntQueryDeviceName(Index, DeviceNameBuild, DeviceBuild);
            // Both strings are replaced together and only on success, so the caller never gets one
            // updated name paired with one placeholder.
            if (Ret == 0)
            {
                DeviceName = DeviceNameBuild.ToString();
                Device = DeviceBuild.ToString();
            }
            return Ret;
        }

        /// <summary>
        /// Get the Device type
        /// </summary>
        /// <param name="Device">Device name to be specified in CntConfigurator.</param>
        /// <param name="DeviceType">Device type to be used</param>
        /// <returns></returns>
        public int GetDeviceType(string Device, out System.Int16 DeviceType)
        {
            DeviceType = 0;
            // DeviceType is zeroed beforehand, so 0 after a failure is not a real type.
            return CntGetDeviceType(Device, ref DeviceType);
        }

        /// <summary>
        /// Get the Max channel number
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChannelNum">Channel counts</param>
        /// <returns></returns>
        public int GetMaxChannels(System.Int16 Id, out System.Int16 ChannelNum)
        {
            ChannelNum = 0;
            // ChannelNum bounds the channel numbers used elsewhere. It is 0 after a failed call,
            // which would make any loop over the channels do nothing.
            return CntGetMaxChannels(Id, ref ChannelNum);
        }

        /// <summary>
        /// Generate Test pulse
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="Internal">Internal Wrap</param>
        /// <param name="Out">External output</param>
        /// <param name="Reserved">Reserved(Must be 0)</param>
        /// <returns></returns>
        public int SetTestPulse(System.Int16 Id, System.Int16 Internal, System.Int16 Out, System.UInt32 Reserved)
        {
            return CntSetTestPulse(Id, Internal, Out, Reserved);
        }

        /// <summary>
        /// Synchronous signal setup
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="StartSignal">External Input Synchronous Start Signals</param>
        /// <param name="StopSignal">External Input Synchronous Stop Signals</param>
        /// <param name="ClockSignal">External Input Synchronous Clock Signals</param>
        /// <returns></returns>
        public int SetSyncSignal(System.Int16 Id, System.Int16 StartSignal, System.Int16 StopSignal, System.Int16 ClockSignal)
        {
            return CntSetSyncSignal(Id, StartSignal, StopSignal, ClockSignal);
        }

        /// <summary>
        /// Setting the multi-board operation method(Stand alone)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int SetStandAlone(System.Int16 Id)
        {
            return CntSetStandAlone(Id);
        }

        /// <summary>
        /// Setting the multi-board operation method(Master)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ExtSig1">Setting of the multiplying mode for each channel(ChA,ChB,ChZ)</param><remarks>This is ignored</remarks>
        /// <param name="ExtSig2">This is ignored</param>
        /// <param name="ExtSig3">This is ignored</param>
        /// <param name="MasterHalt">This is ignored</param>
        /// <param name="SlaveHalt">This is ignored</param>
        /// <returns></returns>
        /// <remarks>Specify it in. When you specify 0x02(N=1)</remarks>
        public int SetMaster(System.Int16 Id, System.Int16 ExtSig1, System.Int16 ExtSig2, System.Int16 ExtSig3, System.Int16 MasterHalt, System.Int16 SlaveHalt)
        {
            // Apart from Id, every argument is forwarded unchanged; the parameter documentation
            // marks them as ignored.
            return CntSetMaster(Id, ExtSig1, ExtSig2, ExtSig3, MasterHalt, SlaveHalt);
        }

        /// <summary>
        /// Setting the multi-board operation method(Slave)
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ExtSig1">Setting of the multiplying mode for each channel(ChA,ChB,ChZ)</param><remarks>This is ignored</remarks>
        /// <param name="ExtSig2">This is ignored</param>
        /// <param name="ExtSig3">This is ignored</param>
        /// <param name="MasterHalt">This is ignored</param>
        /// <param name="SlaveHalt">This is ignored</param>
        /// <returns></returns>
        /// <remarks>Specify it in. When you specify 0x02(N=1)</remarks>
        public int SetSlave(System.Int16 Id, System.Int16 ExtSig1, System.Int16 ExtSig2, System.Int16 ExtSig3, System.Int16 MasterHalt, System.Int16 SlaveHalt)
        {
            // Slave setup takes the same argument layout as SetMaster, and all values are
            // forwarded unchanged.
            return CntSetSlave(Id, ExtSig1, ExtSig2, ExtSig3, MasterHalt, SlaveHalt);
        }

        /// <summary>
        /// Set the counter operation mode
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ChNo">Channel number to be used</param>
        /// <param name="CountMode">Counter operation mode</param>
        /// <returns></returns>
        public int SetCounterMode(System.Int16 Id, System.Int16 ChNo, System.Int16 CountMode)
        {
            return CntSetCounterMode(Id, ChNo, CountMode);
        }

        /// <summary>
        /// Setops the sampling start trigger 
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="StartTrg">Sampling start trigger</param>
        /// <param name="CountStartMode">Count start mode</param>
        /// <param name="CountChNum">Count channels number</param>
        /// <returns></returns>
        public int SetSamplingStartTrigger(System.Int16 Id, System.Int16 StartTrg, System.Int16 CountStartMode, System.Int16 CountChNum)
        {
            // CountChNum is passed straight through, and its meaning depends on CountStartMode.
            // The wrapper does not validate it against GetMaxChannels.
            return CntSetSamplingStartTrigger(Id, StartTrg, CountStartMode, CountChNum);
        }

        /// <summary>
        /// Sets the sampling clock trigger
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ClockTrg">Sampling clock trigger</param>
        /// <returns></returns>
        public int SetSamplingClockTrigger(System.Int16 Id, System.Int16 ClockTrg)
        {
            return CntSetSamplingClockTrigger(Id, ClockTrg);
        }

        /// <summary>
        /// Se the sampling stop trigger 
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="StopTrg">Sampling stop trigger</param>
        /// <param name="CountStopMode">Count stop mode</param>
        /// <param name="CountChNum">Count channels number</param>
        /// <returns></returns>
        public int SetSamplingStopTrigger(System.Int16 Id, System.Int16 StopTrg, System.Int16 CountStopMode, System.Int16 CountChNum)
        {
            // CountChNum pairs with CountStopMode in the same way it pairs with CountStartMode in
            // SetSamplingStartTrigger.
            return CntSetSamplingStopTrigger(Id, StopTrg, CountStopMode, CountChNum);
        }

        /// <summary>
        /// Se I to internal Clock Sampling the generation
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="Clock">Internal Clock</param>
        /// <param name="Unit">Clock unit</param>
        /// <returns></returns>
        public int SetSamplingInternalClock(System.Int16 Id, System.UInt32 Clock, System.Int16 Unit)
        {
            // Clock and Unit are read together: Clock is a count in the unit selected by Unit, so
            // changing one without the other alters the sampling period.
            return CntSetSamplingInternalClock(Id, Clock, Unit);
        }

        /// <summary>
        /// Specifies number of the times of the sample
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="StopNum">Number of the times of the sample</param>
        /// <returns></returns>
        public int SetSamplingStopNumber(System.Int16 Id, System.UInt32 StopNum)
        {
            // StopNum is a number of scans, not of individual values. With 4 channels and StopNum
            // 1000, 4000 values are produced.
            return CntSetSamplingStopNumber(Id, StopNum);
        }

        /// <summary>
        /// Event notoice of the sampling stop
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="hWnd">hWnd</param>
        /// <returns></returns>
        public int NotifySamplingStop(System.Int16 Id, int hWnd)
        {
            return CntNotifySamplingStop(Id, hWnd);
        }

        /// <summary>
        /// Notice by callback function of the sampling stop
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="pCallBack">Method name of calling back(Proc)</param>
        /// <param name="Param">Argument address</param>
        /// <returns></returns>
        public unsafe int SamplingStopCallbackProc(System.Int16 Id, PSAMPLINGSTOPCALLBACK pCallBack, void* Param)
        {
            // The sampling-stop callback fires after SamplingStart, long after this registration
            // returns. The delegate and the memory at Param must therefore stay alive across the
            // whole sampling run.
            return CntSamplingStopCallbackProc(Id, pCallBack, Param);
        }

        /// <summary>
        /// Notice with the event of the data the sampling count
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="Count">Number of event notification</param>
        /// <param name="hWnd">hWnd</param>
        /// <returns></returns>
        public int NotifySamplingCount(System.Int16 Id, System.Int32 Count, int hWnd)
        {
            // Count is how many sampling events pass between notifications, per its documentation,
            // and hWnd must remain a live window while sampling runs.
            return CntNotifySamplingCount(Id, Count, hWnd);
        }

        /// <summary>
        /// Notice by callback function of the sampling count 
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="pCallBack">Method name of calling back(Proc)</param>
        /// <param name="Param">Argument address</param>
        /// <returns></returns>
        public unsafe int SamplingCountCallbackProc(System.Int16 Id, PSAMPLINGCOUNTCALLBACK pCallBack, void* Param)
        {
            // The sampling-count callback can fire repeatedly during sampling. The caller has to
            // keep the delegate referenced and Param valid until sampling has stopped.
            return CntSamplingCountCallbackProc(Id, pCallBack, Param);
        }

        /// <summary>
        /// Initializes the data of FIFO
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int SamplingFifoReset(System.Int16 Id)
        {
            // This clears data already held in FIFO mode, so it belongs before SamplingStart.
            // Calling it after data arrives discards unread samples.
            return CntSamplingFifoReset(Id);
        }

        /// <summary>
        /// Register to sampling buffer and transfer ring queue or FIFO queue
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="Buffer">Buffer address</param>
        /// <param name="ChNum">Channels number</param>
        /// <param name="ScanNum">Number of scans</param>
        /// <param name="IsRing">Ring=1</param>
        /// <returns></returns>
        /// <remarks>Scan=one of the counters data acquisition operation.
        ///         One scan equal sampling the number of counted the channels.</remarks>
        public int SamplingSetBuffer(System.Int16 Id, System.IntPtr Buffer, System.Int16 ChNum, System.UInt32 ScanNum, System.Int16 IsRing)
        {
            // Only the raw address crosses into the driver here, so the marshaler neither pins nor
            // copies anything. The memory behind Buffer must stay allocated and must not move for
            // as long as sampling can write into it, not just for this call. It must hold ChNum
            // values per scan times ScanNum scans; for example, 4 channels and 1000 scans means
            // room for 4000 count values. IsRing selects ring mode when 1, as the parameter
            // documentation states.
            return CntSamplingSetBuffer(Id, Buffer, ChNum, ScanNum, IsRing);
        }

        /// <summary>
        /// Start the sampling
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int SamplingStart(System.Int16 Id)
        {
            // The buffer registered with SamplingSetBuffer must already be in place and must stay
            // valid from this call until sampling has stopped.
            return CntSamplingStart(Id);
        }

        /// <summary>
        /// Request to stop sampling
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <returns></returns>
        public int SamplingStop(System.Int16 Id)
        {
            // This is only a request to stop. Sampling may still be writing when it returns, so
            // the registered buffer should not be freed until GetSamplingStatus reports that
            // sampling has stopped.
            return CntSamplingStop(Id);
        }

        /// <summary>
        ///  Get sampling transfer status
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="Status">CNT_ON: the A/D conversion is running/CNT_OFF:the A/D conversion is stopped</param>
        /// <param name="Err">CNT_USEFIFO: When using FIFO, FIFO error occurs?/CNT_USERING: When using the ring buffer, overwrite error occurs?（If 1,the error occurred.If 0,No error.）</param>
        /// <returns></returns>
        public int GetSamplingStatus(System.Int16 Id, out System.UInt32 Status, out System.UInt32 Err)
        {
            Status = 0;
            Err = 0;
            // Status and Err both start at 0. A failed call therefore looks like "stopped, no
            // error" unless the return value is checked.
            return CntGetSamplingStatus(Id, ref Status, ref Err);
        }

        /// <summary>
        /// Get the number of sampling
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="ScanCount">Number of sampling counted by Buffer</param>
        /// <param name="ScanCarry"> Number of times of transferring is counted</param>
        /// <returns></returns>
        public int GetSamplingCount(System.Int16 Id, out System.UInt32 ScanCount, out System.UInt32 ScanCarry)
        {
            ScanCount = 0;
            ScanCarry = 0;
            // ScanCount and ScanCarry are read in a single call, so the two values belong
            // together. Reading them in separate calls could pair a count with a carry from a
            // different moment.
            return CntGetSamplingCount(Id, ref ScanCount, ref ScanCarry);
        }

        /// <summary>
        /// Get the write pointer and sampling number and writing is carrying
        /// </summary>
        /// <param name="Id">Device ID to be used</param>
        /// <param name="WritePointer">Write pointer</param>
        /// <param name="ScanCount">Number of sampling counted by Buffer</param>
        /// <param name="ScanCarry">Number of times of transferring is counted</param>
        /// <returns></returns>
        public int GetSamplingWritePointer(System.Int16 Id, out System.UInt32 WritePointer, out System.UInt32 ScanCount, out System.UInt32 ScanCarry)
        {
            WritePointer = 0;
            ScanCount = 0;
            ScanCarry = 0;
            // WritePointer, ScanCount and ScanCarry come from one call and so form one consistent
            // snapshot. In ring mode this is what lets a reader tell how far the writer has
            // advanced, including after a wrap.
            return CntGetSamplingWritePointer(Id, ref WritePointer, ref ScanCount, ref ScanCarry);
        }
    }
}
