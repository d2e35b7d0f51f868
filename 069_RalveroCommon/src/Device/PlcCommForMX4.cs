/*
 * Connects the PlcCommBase read and write hooks to an ActUtlType object from ActUtlTypeLib, which
 * reaches a PLC by logical station number. InitInner creates and opens the object, IsOpen reports
 * whether it exists, and TermInner closes and drops it, so non-debug reads and writes rely on a
 * successful InitInner. Each operation builds a device name from a prefix and an address, calls
 * the library, and on a nonzero return code puts a resource message in LastErrMsg and returns
 * false. In debug mode the library calls are skipped and the methods return true.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>
    /// ACT_MX 経由で通信を行う
    /// </summary>
    public class PlcCommForMX4 : PlcCommBase
    {
        /// <summary>
        /// 通信用オブジェクト
        /// </summary>
        private ActUtlTypeLib.ActUtlTypeClass _Comm;

        /// <summary>
        /// 論理局番号
        /// 論理局とは、下記の仕様です。多数のPCからシーケンサに接続する場合、それぞれのPCにシーケンサの接続先を定義するために、
        /// 局番という概念です。それの両立ように、一台のPCに対して、それぞれのシーケンサのIPアドレスと局番号を対応するため、
        /// GetDevice2 あるは SetDevice2など、デバイス番号に局番号を追加するためのパラメータだと考えてもらえば良いのですが。
        /// GetDevice で接続先のシーケンサにアクセスできます。
        /// </summary>
        public int LogicalNo;

        ///<summary>
        ///初期化部
        ///</summary>
        ///<returns></returns>
        protected override bool InitInner()
        {
            // The object is created even in debug mode, so IsOpen is true after a debug init
            // although nothing is opened.
            _Comm = new ActUtlTypeLib.ActUtlTypeClass();

            if (!IsDebug)
            {
                // Set before Open, because Open connects to the station that this number selects.
                _Comm.ActLogicalStationNumber = LogicalNo;

                // オープン
                if (_Comm.Open() != 0)
                {
                    LastErrMsg = ResStr(1); // 初期化に失敗しました。
                    // Clearing the object on failure keeps IsOpen false, so a failed open never
                    // counts as connected.
                    _Comm = null;
                    return false;
                }
            }

            return true;
        }

        ///<summary>
        ///終了処理部
        ///</summary>
        ///<returns></returns>
        protected override bool TermInner()
        {
            // The null check lets TermInner run after a failed or repeated init without calling
            // Close.
            if (_Comm != null)
            {
                _Comm.Close();
                _Comm = null;
            }
            return true;
        }

        ///<summary>
        ///データ読み込み処理部
        ///</summary>
        ///<param name="address">アドレス</param>
        ///<param name="values">取得データ</param>
        ///<returns></returns>
        protected override bool ReadInner(string device, int address, List<short> values)
        {
            if (!IsDebug)
            {
                var lrgValues = new short[values.Count];
                // The library writes the words into the array starting at the referenced first
                // element, so the length of the caller's list sets how many words are read.
                if (_Comm.ReadDeviceBlock2(GetDeviceName(device, address), values.Count, out lrgValues[0]) != 0)
                {
                    LastErrMsg = ResStr(2) + " Address=" + GetDeviceName(device, address) + " Count=" + values.Count; // データ読み取り処理に失敗しました。
                    return false;
                }
                // Results are copied back into the caller's list in place, so its length stays the
                // same.
                for (int i = 0; i < values.Count; i++)
                    values[i] = lrgValues[i];
            }
            return true;
        }

        ///<summary>
        ///データ読み込み処理部
        ///</summary>
        ///<param name="address">アドレス</param>
        ///<param name="values">取得データ</param>
        ///<returns></returns>
        protected override bool ReadInner(List<string> devices, List<int> addresses, List<short> values)
        {
            var lrgValues = new short[values.Count];
            var lstAddrs = new List<string>();
            // devices, addresses and values are matched by index, so devices and addresses need at
            // least as many entries as values.
            foreach (int i in values.Indexes())
                lstAddrs.Add(GetDeviceName(devices[i], addresses[i]));

            if (!IsDebug)
            {
                // The device names are joined with newlines into a single string, which is the
                // device-list form this random read takes.
                if (_Comm.ReadDeviceRandom2(lstAddrs.JoinStr("\n"), values.Count, out lrgValues[0]) != 0)
                {
                    LastErrMsg = ResStr(2); // データ読み取り処理に失敗しました。
                    return false;
                }
            }

            // This copy also runs in debug mode, so a debug read overwrites values with the zeros
            // of the new array.
            for (int i = 0; i < values.Count; i++)
                values[i] = lrgValues[i];

            return true;
        }

        ///<summary>
        ///データ書き込み処理部
        ///</summary>
        ///<param name="address">アドレス</param>
        ///<param name="values">書き出しデータ</param>
        ///<returns></returns>
        protected override bool WriteInner(string device, int address, List<short> values)
        {
            if (!IsDebug)
            {
                // The values are copied to a temporary array, and its first element is passed by
                // ref as the start of the data.
                if (_Comm.WriteDeviceBlock2(GetDeviceName(device, address), values.Count, ref values.ToArray()[0]) != 0)
                {
                    LastErrMsg = ResStr(3) + " Address=" + GetDeviceName(device, address) + " Count=" + values.Count; // データ書き込み処理に失敗しました。
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// デバイスと番地を組み合わせてデバイス名にして返す
        /// </summary>
        /// <param name="device"></param>
        /// <param name="address"></param>
        /// <returns></returns>
        protected override string GetDeviceName(string device, int address)
        {
            var isHex = IsHexDevice(device);
            // For example, address 26 gives the prefix plus "1a" on a hex device and the prefix
            // plus "26" otherwise.
            var result = device +
                         (isHex ? address.ToString("x") : address.ToString("d"));
            return result;
        }

        /// <summary>
        /// 16進表記のデバイスの場合はTrue。
        /// 16進表記が混ざるデバイスが入ったら、パラメータ化しそう。
        /// </summary>
        /// <param name="device"></param>
        /// <returns></returns>
        public static bool IsHexDevice(string device)
        {
            // Delegates to PlcCommForMX, so both classes share a single hex-device rule.
            return PlcCommForMX.IsHexDevice(device);
        }

        ///<summary>
        ///Initialize状態を返す
        ///</summary>
        ///<returns></returns>
        public override bool IsOpen
        {
            get
            {
                return _Comm != null;
            }
        }

        /// <summary>
        /// リソースから文字列を取得する。
        /// </summary>
        /// <param name="no"></param>
        /// <returns></returns>
        private static string ResStr(int no)
        {
            return ResString.GetStr("Device_PlcCommForMX", no);
        }

        /// <summary>
        /// ビットアドレスのデータを読み込む
        /// </summary>
        /// <param name="address">読み込みアドレス</param>
        /// <param name="values">読み込んだデータ</param>
        /// <returns>処理結果 True：エラー無し False:エラーあり</returns>
        protected override bool ReadBitInner(string device, int address, List<bool> values)
        {
            if (!IsDebug)
            {
                // Rounds down to a 16-bit word boundary: address 20 gives 16.
                var startAddress = address / 16 * 16;
                // Counts the words from the start word through the word that holds the last bit.
                // With address 20 and 30 bits, the last bit is 49, which rounds to 48, so
                // (48-16)/16+1 = 3 words cover bits 16 through 63.
                var count = ((address + values.Count - 1) / 16 * 16 - startAddress) / 16 + 1;
                var lrgValues = new short[count];
                if (_Comm.ReadDeviceBlock2(GetDeviceName(device, startAddress), count, out lrgValues[0]) != 0)
                {
                    LastErrMsg = ResStr(2) + " Address=" + GetDeviceName(device, startAddress) + " Count=" + count; // データ読み取り処理に失敗しました。
                    return false;
                }

                var lrgByteValues = new List<byte>();
                foreach (var w in lrgValues)
                    lrgByteValues.AddRange(BitConverter.GetBytes(w));
                // BitArray numbers bits from the lowest bit of the first byte, so on a
                // little-endian machine bit k is bit k%16 of word k/16, which is address
                // startAddress+k.
                var bitArray = new BitArray(lrgByteValues.ToArray());
                // The offset skips the bits below the requested address: 20-16 = 4.
                for (int i = 0; i < values.Count; i++)
                    values[i] = bitArray[address - startAddress + i];
            }
            return true;
        }

        /// <summary>
        /// ビットアドレスにデータを書き込む
        /// </summary>
        /// <param name="address">書き込みアドレス</param>
        /// <param name="values">書き込むデータ</param>
        /// <returns>処理結果 True：エラー無し False:エラーあり</returns>
        protected override bool WriteBitInner(string device, int address, List<bool> values)
        {
            if (!IsDebug)
            {
                // Each bit is written with its own SetDevice call, and the loop stops at the first
                // failure, leaving earlier bits written.
                for (int i = 0; i < values.Count; i++)
                {
                    if (_Comm.SetDevice(GetDeviceName(device, address + i), values[i] ? 1 : 0) != 0)
                    {
                        // The message names only the single bit address that failed.
                        LastErrMsg = ResStr(3) + " Address=" + GetDeviceName(device, address + i) + " Count=1"; // データ書き込み処理に失敗しました。
                        return false;
                    }
                }
            }
            return true;
        }
    }
}
