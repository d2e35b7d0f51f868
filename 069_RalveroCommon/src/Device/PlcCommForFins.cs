/*
 * Reads and writes PLC word and bit memory over FINS on TCP. InitInner connects a TcpClientEx,
 * builds a FinsTcp header from the PLC and PC network, node and unit properties, and runs its
 * address allocation; CheckOpen makes each read or write fail unless a client exists. Each read or
 * write maps device and address through FinsDefine for the current Cpu, fills a memory read or
 * write command, and exchanges it through FinsTcp.SendAndRecv. Failures are caught, stored in
 * LastErrMsg with the device name and count, and reported as false.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using cn = Ralvero.Common.Device.FinsReadMemoryAccessCommand;
using co = Ralvero.Common.Device.FinsWriteMemoryAccessCommand;

namespace Ralvero.Common.Device
{
    public class PlcCommForFins : PlcCommBase
    {
        public string HostName = "192.168.0.10";
        /// <summary>
        /// Defaults to DefaultPort, 9600.
        /// </summary>
        public int Port = DefaultPort;

        /// <summary>
        /// Both timeouts are copied to the client only in InitInner, so changes take effect at the
        /// next init.
        /// </summary>
        public int SendTimeout { get; set; } = 2000; // msec
        public int ReceiveTimeout { get; set; } = 2000; // msec

        TcpClientEx Client { get; set; }

        public static int DefaultPort => 9600;

        FinsTcp FinsTcp { get; set; } = new FinsTcp();
        public bool CommandLogSupport { get; set; }

        /// <summary>
        /// Selects which FinsDefine address table resolves device addresses; read on every call.
        /// </summary>
        public SysmacCpuType Cpu { get; set; }

        /// <summary>
        /// Destination addresses are cast to byte into the header's DNA, DA1 and DA2 during
        /// InitInner.
        /// </summary>
        public int PlcNetworkAddr { get; set; } // 0x00 or 各FA-Linkネットワードの番号(1～127)
        public int PlcNodeAddr { get; set; } // 0x00 or 各ユニットのFA-Linkネットワードのノードアドレス(1～63)
        public int PlcUnitAddr { get; set; } // 0x00 or 各ユニットの送信元ユニットアドレス(10～1f)

        /// <summary>
        /// Source addresses likewise become SNA, SA1 and SA2.
        /// </summary>
        public int PcNetworkAddr { get; set; } // 0x00 or 各FA-Linkネットワードの番号(1～127)
        public int PcNodeAddr { get; set; } // 0x00 or 各ユニットのFA-Linkネットワードのノードアドレス(1～63)
        public int PcUnitAddr { get; set; } // 0x00 or 各ユニットの送信元ユニットアドレス(10～1f)

        /// <summary>
        /// Synchronized locks on the instance, as TermInner does, so init and term cannot run at
        /// the same time on one object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        protected override bool InitInner()
        {
            try
            {
                Common.Data.Log.Add(nameof(PlcCommForFins), "InitInner " + new
                {
                    Cpu,
                    PlcNetworkAddr,
                    PlcNodeAddr,
                    PlcUnitAddr,
                    PcNetworkAddr,
                    PcNodeAddr,
                    PcUnitAddr,
                }.GetDump(), false);

                Client = new TcpClientEx();
                Client.SendBufferSize = 1024 * 1024;
                Client.ReceiveBufferSize = 1024 * 1024;
                Client.IsDebug = IsDebug;
                Client.NewLine = "";
                Client.SendTimeout = SendTimeout;
                Client.ReceiveTimeout = ReceiveTimeout;

                // A false result from Connect becomes an exception so it lands in the catch below.
                Client.Connect(HostName, Port).IfFalseThenException();

                // A fresh FinsTcp picks up the current address properties; values above 255 are
                // truncated by the byte casts.
                FinsTcp = new FinsTcp();
                FinsTcp.Addr.DNA = (byte)PlcNetworkAddr;
                FinsTcp.Addr.DA1 = (byte)PlcNodeAddr;
                FinsTcp.Addr.DA2 = (byte)PlcUnitAddr;
                FinsTcp.Addr.SNA = (byte)PcNetworkAddr;
                FinsTcp.Addr.SA1 = (byte)PcNodeAddr;
                FinsTcp.Addr.SA2 = (byte)PcUnitAddr;

                // Allocation runs after connecting and before any command is sent.
                FinsTcp.AddrAllocation(Client, CommandLogSupport);

                return true;
            }
            catch (Exception ex)
            {
                // Releases whatever was opened, ignoring errors from Term, then keeps the original
                // failure message.
                Common.Data.Skin.ExceptionIgnore<bool>(Term);

                LastErrMsg = ex.Message;
                return false;
            }
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
        protected override bool TermInner()
        {
            // Clearing Client makes IsOpen false.
            Client?.Close();
            Client = null;
            return true;
        }

        protected override bool ReadInner(string device, int address, List<short> values)
        {
			try
			{
				CheckOpen();

                // Word access: the address counts channels from the start of the device's first
                // area.
                IoMemAddr memAddr = FinsDefine.AppAddrToIoMemAddr(device, address, FinsDefine.AccessType.Word, Cpu);

				// The number of words requested equals the length of the caller's list.
				cn cmd = new cn
                {
                    MemType = memAddr.MemType,
                    MemCh = memAddr.MemCh,
                    MemBit = memAddr.MemBit,
                    ElemNum = (ushort)values.Count,
                };
                FinsTcp.SendAndRecv(Client, CommandLogSupport, cmd);
                // In debug mode the command's result is set by DebugSetResult after the exchange.
                if (IsDebug) cmd.DebugSetResult(isBit: false);

                List<short> recvValues = cmd.GetValuesWord();
                // A reply of a different length is an error rather than a partial copy.
                if (recvValues.Count != values.Count)
                {
                    throw Common.Data.Exceptions.Plc("メモリ読み込み　受信データ異常");
                }

                // The caller's list is filled from the reply.
                values.Initialize(recvValues);

                return true;
            }
			catch (Exception ex)
			{
				// Example message tail: "Address=D100 Count=4".
				LastErrMsg = string.Format("{0} Address={1} Count={2}", ex.Message, GetDeviceName(device, address), values.Count);
				return false;
			}
        }
        protected override bool ReadInner(List<string> devices, List<int> addresses, List<short> values)
        {
            // Reading several scattered devices in one call is not offered; this always returns
            // false.
            LastErrMsg = Exceptions.NotSupported().Message;
            return false;
        }

		protected override bool WriteInner(string device, int address, List<short> values)
        {
			try
			{
				CheckOpen();

                IoMemAddr memAddr = FinsDefine.AppAddrToIoMemAddr(device, address, FinsDefine.AccessType.Word, Cpu);

                co cmd = new co
                {
                    MemType = memAddr.MemType,
                    MemCh = memAddr.MemCh,
                    MemBit = memAddr.MemBit,
                };
                // The number of elements written is the length of values.
                cmd.SetValues(values);
                FinsTcp.SendAndRecv(Client, CommandLogSupport, cmd);

                return true;
            }
			catch (Exception ex)
			{
				LastErrMsg = string.Format("{0} Address={1} Count={2}", ex.Message, GetDeviceName(device, address), values.Count);
				return false;
			}
        }

        /// <summary>
        /// Debug mode reports open whenever a client exists, without checking the connection.
        /// </summary>
        public override bool IsOpen => Client == null ? false : IsDebug ? true : Client.Connected;

        protected override bool ReadBitInner(string device, int address, List<bool> values)
        {
            try
            {
                CheckOpen();

                // Bit access: the address is channel*16+bit from the device's first area, so W
                // address 8191 is W511.15.
                IoMemAddr memAddr = FinsDefine.AppAddrToIoMemAddr(device, address, FinsDefine.AccessType.Bit, Cpu);

                cn cmd = new cn
                {
                    MemType = memAddr.MemType,
                    MemCh = memAddr.MemCh,
                    MemBit = memAddr.MemBit,
                    ElemNum = (ushort)values.Count,
                };
                FinsTcp.SendAndRecv(Client, CommandLogSupport, cmd);
                if (IsDebug) cmd.DebugSetResult(isBit: true);

                List<bool> recvValues = cmd.GetValuesBit();
                if (recvValues.Count != values.Count)
                {
                    throw Common.Data.Exceptions.Plc("メモリ読み込み　受信データ異常");
                }

                values.Initialize(recvValues);

                return true;
            }
            catch (Exception ex)
            {
                LastErrMsg = string.Format("{0} Address={1} Count={2}", ex.Message, GetDeviceName(device, address), values.Count);
                return false;
            }
        }

        protected override bool WriteBitInner(string device, int address, List<bool> values)
        {
            try
            {
                CheckOpen();

                IoMemAddr memAddr = FinsDefine.AppAddrToIoMemAddr(device, address, FinsDefine.AccessType.Bit, Cpu);

                co cmd = new co
                {
                    MemType = memAddr.MemType,
                    MemCh = memAddr.MemCh,
                    MemBit = memAddr.MemBit,
                };
                cmd.SetValues(values);
                FinsTcp.SendAndRecv(Client, CommandLogSupport, cmd);

                return true;
            }
            catch (Exception ex)
            {
                LastErrMsg = string.Format("{0} Address={1} Count={2}", ex.Message, GetDeviceName(device, address), values.Count);
                return false;
            }
        }

        protected override string GetDeviceName(string device, int address)
        {
            // "D" and 100 give "D100", used in error messages.
            return device + address.ToString();
        }

        void CheckOpen()
        {
            if (IsOpen) return;

            throw Exceptions.Plc("通信ポートがオープンしていません。");
        }

        internal override bool IsBitPacking => false;
    }
}
