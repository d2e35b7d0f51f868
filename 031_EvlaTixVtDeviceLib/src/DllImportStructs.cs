/*
 * Unmanaged parameter blocks whose fields VtLib passes to the native acquisition library. Each
 * struct owns buffers from Memory.Alloc, and its MemoryAllocated flag makes repeated
 * AllocateMemory or FreeMemory calls return early. SamplingParameters and TriggerParameters need
 * AllocateMemory before Init, because Init writes through their pointers. DAQData sizes its
 * buffers from a SamplingParameters value and reallocates them on every Init.
 */
using Ralvero.Common.Data;
using System;

namespace EvlaTix.VtDeviceLib {
    internal unsafe struct SamplingParameters {
        public double SamplingFrequency;
        public ushort SamplingChannels;
        public ushort SamplingBitResolution;
        public uint RecordLength;
        public ushort DeviceNo;
        public ushort* pChannelNo;
        public double* pHighLimit;
        public double* pLowLimit;
        public ushort* pTerminalConfiguration;
        public ushort* pCouplingType;
        public double* pReservedDouble;
        public uint* pReservedDWORD;

        /// <summary>
        /// Guards AllocateMemory and FreeMemory so that a second call of either returns at once.
        /// </summary>
        public bool MemoryAllocated;

        /// <summary>
        /// Requires AllocateMemory first. Only entries 0 and 1 of each per-channel array are
        /// written, so any chCount above 2 leaves the remaining entries unset by this code.
        /// </summary>
        public void Init(double samplingFreq, int chCount, int recordLength) {
            SamplingFrequency = samplingFreq;
            SamplingChannels = (ushort)chCount;
            // Fixed at 24, which DAQData uses to size the raw record buffer at 3 bytes per sample.
            SamplingBitResolution = 24;
            RecordLength = (uint)recordLength;
            DeviceNo = 0;
            pChannelNo[0] = 0;
            pChannelNo[1] = 1;
            pHighLimit[0] = 10.0;
            pHighLimit[1] = 10.0;
            pLowLimit[0] = -10.0;
            pLowLimit[1] = -10.0;
            pTerminalConfiguration[0] = 0;
            pTerminalConfiguration[1] = 0;
            pCouplingType[0] = 0;
            pCouplingType[1] = 0;
            // Index 2 only gains bit 1, and its other bits keep their previous contents; index 4
            // is overwritten outright.
            pReservedDWORD[2] |= 0x00000002;
            pReservedDWORD[4] = 0x00000001;

            // Index 5 holds three bit fields, each cleared with its mask and then set to 1: bits
            // 0–2 (0x01), bits 3–5 (0x08 = 1 << 3) and bits 6–7 (0x40 = 1 << 6).
            pReservedDWORD[5] &= ~0x00000007u;
            pReservedDWORD[5] |= 0x00000001;

            pReservedDWORD[5] &= ~0x00000038u;
            pReservedDWORD[5] |= 0x00000008;

            pReservedDWORD[5] &= ~0x000000C0u;
            pReservedDWORD[5] |= 0x00000040;
        }

        public void AllocateMemory() {
            if (MemoryAllocated) {
                return;
            }
            // Sizes are in bytes: 64 bytes give 32 ushort entries and 256 bytes give 32 doubles.
            // The reserved blocks hold 8 doubles and 8 uints, which covers the indexes 0–5 that
            // Init writes.
            pChannelNo = (ushort*)Memory.Alloc(4 * 16);
            pHighLimit = (double*)Memory.Alloc(8 * 32);
            pLowLimit = (double*)Memory.Alloc(8 * 32);
            pTerminalConfiguration = (ushort*)Memory.Alloc(4 * 16);
            pCouplingType = (ushort*)Memory.Alloc(4 * 16);
            pReservedDouble = (double*)Memory.Alloc(8 * 8);
            pReservedDWORD = (uint*)Memory.Alloc(4 * 8);
            MemoryAllocated = true;
        }

        public void FreeMemory() {
            if (MemoryAllocated.Not()) {
                return;
            }
            Memory.Free(pChannelNo);
            Memory.Free(pHighLimit);
            Memory.Free(pLowLimit);
            Memory.Free(pTerminalConfiguration);
            Memory.Free(pCouplingType);
            Memory.Free(pReservedDouble);
            Memory.Free(pReservedDWORD);
            MemoryAllocated = false;
        }

    }

    internal unsafe struct TriggerParameters {
        public ushort TriggerMode;
        public ushort TriggerSource;
        public ushort TriggerEdge;
        public double TriggerLevelPercent;
        public double TriggerDelayPercent;
        public ushort ExtChannelNo;
        public byte RecordMode;
        public byte HardwareTrigger;
        public double* pReservedDouble;
        public uint* pReservedDWORD;

        public bool MemoryAllocated;

        /// <summary>
        /// Requires AllocateMemory first. Every scalar is zeroed, reserved double 2 (of the 8
        /// allocated) is set to 10.0, and reserved word 0 is cleared.
        /// </summary>
        public void Init() {
            TriggerMode = 0;
            TriggerSource = 0;
            TriggerEdge = 0;
            TriggerLevelPercent = 0;
            TriggerDelayPercent = 0.0;
            ExtChannelNo = 0;
            RecordMode = 0;
            HardwareTrigger = 0;
            pReservedDouble[2] = 10.0;
            *pReservedDWORD = 0x00000000;
        }

        public void AllocateMemory() {
            if (MemoryAllocated) {
                return;
            }
            pReservedDouble = (double*)Memory.Alloc(16 * 4);
            pReservedDWORD = (uint*)Memory.Alloc(8 * 4);
            MemoryAllocated = true;
        }

        public void FreeMemory() {
            if (MemoryAllocated.Not()) {
                return;
            }
            Memory.Free(pReservedDouble);
            Memory.Free(pReservedDWORD);
            MemoryAllocated = false;
        }

    }

    /// <summary>
    /// Buffers the native library fills with acquired data; the fields follow the argument order of
    /// DAQLV_SetDAQData.
    /// </summary>
    internal unsafe struct DAQData {
        public byte* ppRecordData;
        /// <summary>
        /// One int per record buffer; the polling loop in Vt treats a nonzero entry as a filled
        /// buffer waiting for Acknowledge.
        /// </summary>
        public int* pRecordDataCount;
        public uint RecordBufferCount;
        public uint* RecordedTriggerLevelBefore;
        public uint* RecordedTriggerLevelAfter;
        public uint* RecordedTriggerLevel;
        public uint* RecordedTimeStampInSeconds;
        public uint* RecordedTimeStampInMilliSeconds;
        public ushort* Status;
        public double* pReservedDouble;
        public uint* pReservedDWORD;
        public uint dwCallBack;
        public uint fdwOpen;
        public double* pCalibratedData;
        public ushort CalibrationMode;

        public bool MemoryAllocated;

        /// <summary>
        /// RecordBufferCount is set before allocating because both data buffer sizes are multiplied
        /// by it. Freeing first lets each Start reallocate for new sampling parameters.
        /// </summary>
        public void Init(SamplingParameters samplingParam) {
            RecordBufferCount = 2;
            dwCallBack = 0;
            CalibrationMode = 2;
            fdwOpen = 0;
            FreeMemory();
            AllocateMemory(samplingParam);
        }

        void AllocateMemory(SamplingParameters samplingParam) {
            if (MemoryAllocated) {
                return;
            }
            pReservedDouble = (double*)Memory.Alloc(8 * 8);
            pReservedDWORD = (uint*)Memory.Alloc(4 * 8);
            {
                // Bytes = RecordLength × channels × bits ÷ 8 × buffers, computed in uint. For
                // example, 1024 × 2 × 24 = 49152, ÷ 8 = 6144, × 2 = 12288 bytes. Multiplying
                // before dividing keeps the 24-bit size exact.
                ppRecordData = (byte*)Memory.Alloc((int)(samplingParam.RecordLength * samplingParam.SamplingChannels * samplingParam.SamplingBitResolution / 8 * RecordBufferCount));
            }
            pRecordDataCount = (int*)Memory.Alloc((int)RecordBufferCount * 4);
            // One double per sample per channel per buffer: 1024 × 2 × 2 × 8 = 32768 bytes, i.e.
            // 4096 doubles.
            pCalibratedData = (double*)Memory.Alloc((int)samplingParam.RecordLength * samplingParam.SamplingChannels * (int)RecordBufferCount * 8);
            RecordedTriggerLevelBefore = (uint*)Memory.Alloc(4);
            RecordedTriggerLevelAfter = (uint*)Memory.Alloc(4);
            RecordedTriggerLevel = (uint*)Memory.Alloc(4);
            RecordedTimeStampInSeconds = (uint*)Memory.Alloc(4);
            RecordedTimeStampInMilliSeconds = (uint*)Memory.Alloc(4);
            Status = (ushort*)Memory.Alloc(4);
            MemoryAllocated = true;
        }

        public void FreeMemory() {
            if (MemoryAllocated.Not()) {
                return;
            }
            Memory.Free(pReservedDouble);
            Memory.Free(pReservedDWORD);
            Memory.Free(ppRecordData);
            Memory.Free(pRecordDataCount);
            Memory.Free(pCalibratedData);
            Memory.Free(RecordedTriggerLevelBefore);
            Memory.Free(RecordedTriggerLevelAfter);
            Memory.Free(RecordedTriggerLevel);
            Memory.Free(RecordedTimeStampInSeconds);
            Memory.Free(RecordedTimeStampInMilliSeconds);
            Memory.Free(Status);
            MemoryAllocated = false;
        }

    }

}
