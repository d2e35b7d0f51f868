/*
 * Drives a transfer robot controller over a single TCP connection. Init stores the config and
 * builds the process-data read plan from an embedded CSV. Open then connects, and RefreshData is
 * polled to ping the controller, read each status value into StatusInfo and read all process data
 * into ProcessDataValues. Requests are byte frames made of a fixed header, a body length and a
 * body of slave address, function number, address, and count or value; each request and its reply
 * are exchanged under a lock on the socket. When Config.IsDebug is set, the socket is bypassed:
 * reads come from StatusDebugInfo or a random byte buffer, and most writes change StatusDebugInfo,
 * some through delayed background tasks. A failed ping makes IsConnected false, and RefreshData
 * and the write methods then return early until Open is called again.
 */
using Ralvero.Common;
using Ralvero.Common.Device;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using static EvlaTix.KMLib.App;
using EvlaTix.KMLib.Mc.MachineryDatas;
using EvlaTix.NcLib;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.NetworkInformation;
using System.Text;
using System.Threading;

namespace EvlaTix.KMLL.TransferRobots {
    public class TransferRobot {
        #region 定義

        /// <summary>
        /// ソケット
        /// </summary>
        TcpClientEx Tcp { get; } = new TcpClientEx();

        /// <summary>
        /// Ping
        /// </summary>
        Ping Ping { get; } = new Ping();

        /// <summary>
        /// 接続確認
        /// </summary>
        public bool IsConnected {
            // True only while the socket reports connected and the last ping succeeded. CheckAlive
            // returns at once when this is false, so after one failed ping no further ping is
            // tried, and the flag stays false until Open sets IsPingCompleted back to true.
            get => Tcp.Connected && IsPingCompleted;
        }

        /// <summary>
        /// TCPのタイムアウト
        /// </summary>
        int TcpTimeout {
            // Milliseconds, applied by Open to both the send and the receive timeout of the
            // socket.
            get => 5000;
        }

        /// <summary>
        /// TCPのバッファサイズ
        /// </summary>
        int TcpBufferSize {
            get => 100000;
        }

        /// <summary>
        /// スレーブアドレス
        /// </summary>
        byte SlaveAddStr {
            // Written as the first body byte of every read and write command built below.
            get => 1;
        }

        /// <summary>
        /// Tcp通信ヘッダ
        /// </summary>
        List<byte> TcpHeader {
            // First four frame bytes of read requests; a fresh list is returned on each get. The
            // read senders append the body length as two reversed bytes after it, so a 6-byte read
            // body gives 1 2 0 0 0 6.
            get => new List<byte> { 1, 2, 0, 0 };
        }

        /// <summary>
        /// デバッグ
        /// </summary>
        bool IsDebug {
            // Read through Config on every use, so it follows whatever config Init installed. It
            // sets the socket's debug flag in Open and picks the ping source in CheckAlive.
            get => Config.IsDebug;
        }

        /// <summary>
        /// ステータス情報
        /// </summary>
        public TransferRobotStatusInfo StatusInfo { get; } = new TransferRobotStatusInfo();
        /// <summary>
        /// ステータスのデバッグ情報
        /// </summary>
        public RobotStatusDebugInfo StatusDebugInfo { get; } = new RobotStatusDebugInfo();

        /// <summary>
        /// Ping更新待機用StopWatch(タイムアウトをしないため、インターバルと同等、前回Ping取得からの経過時間を取る)
        /// </summary>
        System.Diagnostics.Stopwatch PingIntervalSw { get; } = new System.Diagnostics.Stopwatch();

        /// <summary>
        /// PingのIP: the robot controller's address of the config
        /// </summary>
        string PingIpAddr {
            // Same address Open connects to, so the ping checks the host of the TCP link.
            get => Config.ConnectIp;
        }

        /// <summary>
        /// Pingからの戻り値
        /// </summary>
        bool IsPingCompleted { get; set; } = true;

        /// <summary>
        /// Pingの更新周期
        /// </summary>
        TimeSpan PingInterval {
            // CheckAlive pings at most once per this span; if RefreshData is called every second,
            // only about every third call actually pings.
            get => 3.Sec();
        }

        /// <summary>
        /// Pingのタイムアウト
        /// </summary>
        TimeSpan PingTimeout {
            // Converted to 1000 milliseconds for Ping.Send; a reply slower than this gives a
            // non-Success status and so counts as a failed ping.
            get => 1.Sec();
        }

        #endregion

        #region メソッド

        /// <summary>
        /// Holds a null-object config until Init replaces it. Open and CheckAlive take the address
        /// and port from here, so Init must run before Open.
        /// </summary>
        public ITransferRobotConfig Config { get; private set; } = new TransferRobotConfigNull();

        /// <summary>
        /// 定義ファイルから読込んだ情報
        /// </summary>
        public List<TransferDataInfo> DataInfos { get; private set; } = new List<TransferDataInfo>();
        /// <summary>
        /// プロセスデータ等の読み込み情報
        /// </summary>
        List<SerialTransferDataInfo> SerialDataInfos { get; set; } = new List<SerialTransferDataInfo>();
        /// <summary>
        /// プロセスデータ等から読込んだ情報
        /// </summary>
        public List<TransferDataValue> ProcessDataValues { get; private set; } = new List<TransferDataValue>();

        /// <summary>
        /// デバッグ用 プロセスデータ
        /// </summary>
        byte[] DebugProcessDataBytes { get; set; } = new byte[] { };

        /// <summary>
        /// 初期化
        /// ・Configのセット
        /// ・定義データのロード
        /// </summary>
        ///<param name="config"></param>
        /// <returns></returns>
        public bool Init(ITransferRobotConfig config) {
            Program.AddLog(this.Method(), "");

            // Config has to be set before LoadDataList runs, and before Open, which reads
            // ConnectIp and ConnectPort from it.
            this.Config = config;
            LoadDataList();
            // Returns true whenever LoadDataList does not throw.
            return true;
        }

        /// <summary>
        /// 各プロセスデータ等データの初期化
        /// </summary>
        void InitializeProcessDataValue() {
            // Creates one zero-valued entry per row of DataInfos, including rows that Validate
            // later drops, so this list can differ in length from the one ReadProcessData assigns.
            // Clear empties the old list object first, so any holder of the old reference sees it
            // emptied.
            ProcessDataValues.Clear();
            ProcessDataValues = DataInfos.Select(x =>
            new TransferDataValue {
                Info = x,
                Value = 0
            }).ToList();
        }

        /// <summary>
        /// 各プロセスデータ等から情報を読込む
        /// </summary>
        void LoadDataList() {
            // The embedded CSV text is normalized to '\n' line ends, and blank or whitespace-only
            // lines are removed before parsing, so a trailing newline adds no empty row.
            var csvLines = Properties.Resources.ProcessDataList.Replace("\r", "").Split('\n').Where(x => !string.IsNullOrWhiteSpace(x)).ToList();
            var csv = new Csv();
            csv.FromStrings(csvLines);

            var dataInfos = new List<TransferDataInfo>();
            csv.ForEach(x => {
                // Each row runs inside Skin.ExceptionResult. A row that throws before the Add
                // below is not collected, and the log after the loop shows Total rows against the
                // number Added.
                Skin.ExceptionResult(() => {
                    // Column layout per row: 0 function number, 1 data type name, 2 address, 3
                    // English name, 4 Japanese name, 5 description. The casts keep only the low
                    // bits, so a function number of 258 becomes 2 and an address of 65537 becomes
                    // 1.
                    byte funcNo = (byte)x.ValueOrDefault(0).ToInt();
                    string dataTypeStr = x.ValueOrDefault(1);

                    ushort dataAddress = (ushort)x.ValueOrDefault(2).ToInt();

                    string nameEn = x.ValueOrDefault(3);
                    string nameJp = x.ValueOrDefault(4);
                    string desc = x.ValueOrDefault(5);
                    var data = new TransferDataInfo(funcNo, dataAddress, nameEn, nameJp, dataTypeStr, desc);
                    Program.AddDetailLog(this.Method(), $"{data.GetDump()},{data.DataType}");
                    dataInfos.Add(data);
                });
            });

            Program.AddLog(this.Method(), (new { Total = csv.Count, Add = dataInfos.Count }).GetDump());
            // Rows are grouped by function number and each group is sorted by address, which
            // SerialDatasValidate relies on to detect consecutive runs.
            var dic = dataInfos.GroupBy(x => x.FunctionNo).ToDictionary(x => x.Key, x => x.OrderBy(y => y.DataAddress).ToList());
            // DataInfos keeps every parsed row in CSV order, including unknown types that the read
            // plan below leaves out.
            DataInfos = dataInfos.ToList();

            // For each function, Validate first drops unknown types and empties a mixed group,
            // then SerialDatasValidate splits what remains into address-contiguous runs. Flat
            // joins all functions' runs into one list that ReadProcessData walks, sending one
            // request per run.
            var seDatas = dic.Select(x => {
                return SerialDatasValidate(x.Key, Validate(x.Key, x.Value));
            }).Flat().ToList();

            seDatas.ForEach(x => Program.AddDetailLog(this.Method(), (new { x.FunctionNo, x.StartAddress, Ac = x.Infos.Count, x.AddressLength, x.ByteLength }).GetDump()));
            SerialDataInfos = seDatas;
            // Runs after SerialDataInfos is set, so ProcessDataValues has entries before the first
            // ReadProcessData.
            InitializeProcessDataValue();
        }

        /// <summary>
        /// データ型の整合性チェック(不明な型を除き、全てBooleanか全て数値でなければ空にする)
        /// </summary>
        /// <param name="funNo"></param>
        /// <param name="data"></param>
        /// <returns></returns>
        internal static List<TransferDataInfo> Validate(byte funNo, List<TransferDataInfo> data) {
            // Unknown types are filtered out first, so they neither count toward nor break the
            // all-boolean or all-numeric test.
            var valids = data.Where(x => !x.DataType.IsUnknown()).ToList();
            // Example: Boolean, Boolean, Unknown keeps two entries, while a numeric type next to a
            // Boolean empties the group, and that function is then not read at all. An empty or
            // all-unknown group passes the test trivially and stays empty.
            if (!(valids.All(x => x.DataType.IsBoolean()) || valids.All(x => x.DataType.IsNumeric()))) {
                valids = new List<TransferDataInfo>();
            }

            AddLog($"{Current.MethodName} Validate({funNo:D2}): {data.Count} -> {valids.Count}");
            return valids;
        }

        /// <summary>
        /// アドレスが連続しているデータ毎にまとめる
        /// </summary>
        /// <param name="funNo"></param>
        /// <param name="data"></param>
        /// <returns></returns>
        internal static List<SerialTransferDataInfo> SerialDatasValidate(byte funNo, List<TransferDataInfo> data) {
            // Input must be sorted by address, as LoadDataList ensures; an empty input gives no
            // runs.
            var serialInfos = new List<SerialTransferDataInfo>();
            if (!data.Any()) {
                return serialInfos;
            }

            var currentInfos = new List<TransferDataInfo>();
            // nextAddress is where the next entry must start to extend the current run; seeding it
            // with the first address makes the first entry join.
            int nextAddress = data.First().DataAddress;
            foreach (var info in data) {
                bool isSerial = nextAddress == info.DataAddress;
                // Worked split: entries at 100 (1 address), 101 (2 addresses) and 104. 100 joins
                // and expects 101; 101 joins and expects 103; 104 differs, so [100, 101] is closed
                // and 104 starts a new run. A repeated or overlapping address also fails the
                // equality and starts a new run.
                nextAddress = info.DataAddress + info.DataType.AddressCount();
                if (isSerial) {
                    currentInfos.Add(info);
                } else {
                    // ToList copies the run before currentInfos is cleared, so the stored run
                    // keeps its entries.
                    serialInfos.Add(new SerialTransferDataInfo(funNo, currentInfos.ToList()));
                    currentInfos.Clear();
                    currentInfos.Add(info);
                }
            }

            // Stores the last run, which the loop itself never closes.
            if (currentInfos.Any()) {
                serialInfos.Add(new SerialTransferDataInfo(funNo, currentInfos.ToList()));
            }
            return serialInfos;
        }

        /// <summary>
        /// 終了
        /// </summary>
        /// <returns></returns>
        public bool Term() {
            // Only closes the socket; Config and the loaded read plan stay, so Open can be called
            // again later.
            Close();
            return true;
        }

        #endregion

        #region Open Close

        /// <summary>
        /// オープン
        /// </summary>
        /// <returns></returns>
        public bool Open() {
            try {
                // Closing first lets Open reconnect the same TcpClientEx object after a failure.
                Close();

                Tcp.IsDebug = IsDebug;
                Tcp.NewLine = "";
                Tcp.SendTimeout = TcpTimeout;
                Tcp.SendBufferSize = TcpBufferSize;
                Tcp.ReceiveTimeout = TcpTimeout;
                Tcp.ReceiveBufferSize = TcpBufferSize;
                // A false result from Connect becomes an exception carrying resource string 1,
                // which the catch below turns into a false return.
                Tcp.Connect(Config.ConnectIp, Config.ConnectPort).IfFalseThenException(ResStr(1));

                // Clearing a previous ping failure here is the only way IsConnected can become
                // true again after CheckAlive set it false.
                IsPingCompleted = true;
                return true;
            } catch (Exception) {
                return false;
            }
        }

        /// <summary>
        /// クローズ
        /// </summary>
        /// <returns></returns>
        public bool Close() {
            Tcp?.Close();
            return true;
        }

        #endregion

        #region 読み込み

        /// <summary>
        /// 続けて読み込む命令を出す
        /// </summary>
        /// <param name="infos"></param>
        /// <returns></returns>
        List<TransferDataValue> SendReadCommand(SerialTransferDataInfo infos) {
            //数値が欲しい構造は以下が前提
            //データTypeは色んなものを使わない事
            //アドレスは飛び飛びでは無いこと
            var conti = $"{infos.Infos.First().DataAddress}-{infos.Infos.Last().DataAddress}";
            var typeStr = infos.Infos.First().DataTypeStr;
            // A synthetic info at the run's start address stands for the whole run; its names
            // carry the first and last addresses, e.g. ReadData100-104, for the log.
            TransferDataInfo info = new TransferDataInfo(infos.FunctionNo, infos.StartAddress, "ReadData" + conti, "SerialData" + conti, "", typeStr);
            // One request asks for AddressLength addresses, covering every entry of the run.
            var bytes = SendReadCommand(info, (ushort)infos.AddressLength);
            // Each entry is parsed from the shared reply at its address offset from the run start;
            // for example, an entry at 103 in a run starting at 100 gets offset 3. Entries for
            // which Parse returns null are dropped, so the result can be shorter than the run.
            return infos.Infos.Select(x => TransferDataValue.Parse(x, bytes, x.DataAddress - infos.StartAddress)).Where(x => x != null).ToList();
        }

        List<byte> DebugSendReadCommand(TransferDataInfo info, ushort addressCount) {
            if (info.DataType.IsBoolean()) {
                List<int> bits = new List<int>();
                ((int)addressCount).Times(x => (info.DataAddress + x) * 2).ToList().ForEach(address => {
                    // For boolean types, each address contributes the lowest bit of the byte at
                    // twice its address; for example, address 7 reads byte 14.
                    bits.Add(1 & DebugProcessDataBytes.ValueOrDefault(address));
                });
                // Bits are packed eight per byte, first bit in the lowest position, into (count +
                // 7) / 8 bytes. Ten addresses give 2 bytes, the second holding bits 8 and 9 in its
                // two lowest positions.
                return ((bits.Count + 7) / 8).Times(i => bits.Skip(i * 8).Take(8)).ToList(chunk => (byte)chunk.AndIndex().Select(x => x.Item << x.Index).Aggregate(0, (res, val) => res | val));
            }

            if (info.DataType.IsNumeric()) {
                // Numeric types return two bytes per address starting at offset address × 2;
                // address 5 with count 2 returns bytes 10 to 13. A read past the end of the buffer
                // returns fewer bytes.
                return DebugProcessDataBytes.Skip(info.DataAddress * 2).Take(addressCount * 2).ToList();
            }

            // Other types give an empty reply.
            return new List<byte>();
        }

        void PrepareDebugProcessDataBytes() {
            if (DebugProcessDataBytes.IsNullOrEmpty()) {
                // Allocated once at 100000 bytes, which limits debug reads to addresses up to
                // 49999.
                DebugProcessDataBytes = new byte[100000];
            }
            var rand = new Random((int)DateTime.Now.Ticks);
            // Refilled with new random bytes on each debug ReadProcessData, so every debug refresh
            // yields new values.
            rand.NextBytes(DebugProcessDataBytes);
        }

        /// <summary>
        /// 読み出しコマンドを送信する
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        List<byte> SendReadCommand(TransferDataInfo info) {
            List<byte> tcpCmd = new List<byte>();
            tcpCmd.AddRange(TcpHeader);

            List<byte> cmd = CreateReadCmd(info);
            // The body length follows the header as two bytes, reversed from BitConverter's order;
            // on a little-endian host a 6-byte body yields 0x00 0x06.
            tcpCmd.AddRange(BitConverter.GetBytes((ushort)cmd.Count).Reverse());
            tcpCmd.AddRange(cmd);

            // In debug mode the socket is skipped and a one-address debug reply is used instead,
            // with the result set to true.
            var (result, recvByte) = !Config.IsDebug ? SendTcpCommand(tcpCmd) : (true, DebugSendReadCommand(info, 1));
            KMLib.App.AddDetailLog($"{info.NameJp}:SendReadCommand end result={result} recvByte={recvByte.Select(x => $"0x{x:X2}").JoinStr(" ")}");
            return recvByte;
        }

        /// <summary>
        /// 読み出しコマンドを送信する
        /// </summary>
        /// <param name="info"></param>
        /// <param name="addressCount"></param>
        /// <returns></returns>
        List<byte> SendReadCommand(TransferDataInfo info, ushort addressCount) {
            List<byte> tcpCmd = new List<byte>();
            tcpCmd.AddRange(TcpHeader);

            List<byte> cmd = CreateReadCmd(info, addressCount);
            tcpCmd.AddRange(BitConverter.GetBytes((ushort)cmd.Count).Reverse());
            tcpCmd.AddRange(cmd);

            // Same as the single-item read, except the count is supplied by the caller and the
            // debug reply covers addressCount addresses.
            var (result, recvByte) = !Config.IsDebug ? SendTcpCommand(tcpCmd) : (true, DebugSendReadCommand(info, addressCount));
            KMLib.App.AddDetailLog($"{info.NameJp}:SendReadCommand end result={result} recvByte={recvByte.Select(x => $"0x{x:X2}").JoinStr(" ")} recvByteCount={recvByte.Count}");
            return recvByte;
        }

        /// <summary>
        /// 送信はそのまま、受信はヘッダで受けつつ長さ確認して受け取る
        /// </summary>
        /// <param name="cmd"></param>
        /// <returns></returns>
        (bool, List<byte>) SendTcpCommand(List<byte> cmd) {
            try {
                List<byte> res = new List<byte>();
                // The lock keeps one request and its reply together when several threads share the
                // socket; without it, another caller could read this reply.
                lock (Tcp) {
                    // Raw byte logging follows the logger's DetailLog setting.
                    var logEnabled = Program.Logger.Config.DetailLog;
                    Tcp.Send(cmd, logEnabled);
                    // The reply is read in two steps: first a 9-byte prefix, whose byte at index 8
                    // holds the count of bytes that follow.
                    Tcp.Recv(out res, 9, logEnabled);

                    var len = res.ValueOrDefault(8);
                    // A zero count is treated as an error, so the empty-result path below is taken
                    // instead of a second receive.
                    if (len == 0) {
                        Program.ThrowException("DataLen Is Zero");
                    }

                    // res is replaced by the payload alone, so callers never see the 9-byte
                    // prefix; for example, a prefix ending in 0x02 yields a 2-byte payload.
                    Tcp.Recv(out res, len, logEnabled);
                }

                return (true, res);
            } catch (Exception ex) {
                // Any failure is recorded and an empty list is returned, which the status readers
                // treat as no new value.
                Program.SetErr(ex);
                return (false, new List<byte>());
            }
        }

        (bool, List<byte>) SendTcpCommand(List<byte> cmd, bool logEnabled) {
            // Same exchange as above, except that byte logging is chosen by the caller instead of
            // the logger setting; the int, uint and SendWriteCommand2 writers pass true.
            try {
                List<byte> res = new List<byte>();
                lock (Tcp) {
                    Tcp.Send(cmd, logEnabled);
                    Tcp.Recv(out res, 9, logEnabled);

                    var len = res.ValueOrDefault(8);
                    if (len == 0) {
                        Program.ThrowException("DataLen Is Zero");
                    }

                    Tcp.Recv(out res, len, logEnabled);
                }

                return (true, res);
            } catch (Exception ex) {
                Program.SetErr(ex);
                return (false, new List<byte>());
            }
        }

        /// <summary>
        /// 単発で書く事を前提
        /// </summary>
        /// <param name="info"></param>
        /// <param name="writeValue"></param>
        /// <returns></returns>
        bool SendWriteCommand(TransferWriteInfo info, ushort writeValue) {
            AddLog($"{info.NameJp}:SendWriteCommand start value={writeValue}");
            var tcpCmd = new List<byte>();
            // The last header byte is the body length: slave, function, two address bytes and two
            // value bytes make 6.
            var tcpHeader = new List<byte> { 1, 2, 0, 0, 0, 6 };
            tcpCmd.AddRange(tcpHeader);

            var cmd = CreateWriteCmd(info, writeValue);
            tcpCmd.AddRange(cmd);

            // Uses the logger-controlled exchange, unlike the other write overloads.
            var (result, recvByte) = SendTcpCommand(tcpCmd);
            AddLog($"{info.NameJp}:SendWriteCommand end result={result} recvByte={recvByte.JoinStr(",")}");

            // Every write is followed by a CommandWaitMSec pause before control returns, so each
            // charging retry costs over a second.
            Thread.Sleep(CommandWaitMSec);
            return true;
        }

        /// <summary>
        /// 単発で書く事を前提
        /// </summary>
        /// <param name="info"></param>
        /// <param name="writeValue"></param>
        /// <returns></returns>
        bool SendWriteCommand(TransferWriteInfo info, int writeValue) {
            AddLog($"{info.NameJp}:SendWriteCommand start value={writeValue}");
            var tcpCmd = new List<byte>();
            // Body length 8: slave, function, two address bytes and the four bytes of the int
            // value.
            var tcpHeader = new List<byte> { 1, 2, 0, 0, 0, 8 };
            tcpCmd.AddRange(tcpHeader);

            var cmd = CreateWriteCmd(info, writeValue);
            tcpCmd.AddRange(cmd);

            var (result, recvByte) = SendTcpCommand(tcpCmd, true);
            AddLog($"{info.NameJp}:SendWriteCommand end result={result} recvByte={recvByte.JoinStr(",")}");

            Thread.Sleep(CommandWaitMSec);
            return true;
        }


        /// <summary>
        /// 単発で書く事を前提
        /// </summary>
        /// <param name="info"></param>
        /// <param name="writeValue"></param>
        /// <returns></returns>
        bool SendWriteCommand(TransferWriteInfo info, uint writeValue) {
            AddLog($"{info.NameJp}:SendWriteCommand start value={writeValue}");
            var tcpCmd = new List<byte>();
            // Same layout and length as the int overload; only the value type differs.
            var tcpHeader = new List<byte> { 1, 2, 0, 0, 0, 8 };
            tcpCmd.AddRange(tcpHeader);

            var cmd = CreateWriteCmd(info, writeValue);
            tcpCmd.AddRange(cmd);

            var (result, recvByte) = SendTcpCommand(tcpCmd, true);
            AddLog($"{info.NameJp}:SendWriteCommand end result={result} recvByte={recvByte.JoinStr(",")}");

            Thread.Sleep(CommandWaitMSec);
            return true;
        }

        /// <summary>
        /// 単発で書く事を前提
        /// </summary>
        /// <param name="info"></param>
        /// <param name="writeValue"></param>
        /// <returns></returns>
        bool SendWriteCommand2(TransferWriteInfo info, uint writeValue) {
            // Exceptions raised here while building, logging or sleeping are caught and reported
            // as false; exchange errors are already handled inside SendTcpCommand.
            try {
                AddLog($"{info.NameJp}:SendWriteCommand start value={writeValue}");
                var tcpCmd = new List<byte>();
                // 11 is the length word of this header. The body built by CreateWriteCmd2 is 11
                // bytes: slave, function, 2-byte address, 0 2 4, then a 4-byte value.
                var tcpHeader = new List<byte> { 1, 2, 0, 0, 0, 11 };
                tcpCmd.AddRange(tcpHeader);

                var cmd = CreateWriteCmd2(info, writeValue);
                tcpCmd.AddRange(cmd);

                var (result, recvByte) = SendTcpCommand(tcpCmd, true);
                AddLog($"{info.NameJp}:SendWriteCommand end result={result} recvByte={recvByte.JoinStr(",")}");

                Thread.Sleep(CommandWaitMSec);
                return true;
            } catch (Exception ex) {
                Program.SetErr(ex);
                return false;
            }
        }

        /// <summary>
        /// 読み出しコマンドを作る
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        List<byte> CreateReadCmd(TransferDataInfo info) {
            //全ファンクションで共通
            List<byte> cmd = new List<byte> { SlaveAddStr, info.FunctionNo };
            // The address is written reversed from BitConverter's order, high byte first on a
            // little-endian host; address 300 (0x012C) gives 0x01 0x2C.
            cmd.AddRange(BitConverter.GetBytes(info.DataAddress).Reverse());

            // The count comes from the data type, so a single item that spans two addresses asks
            // for 2.
            ushort addressCount = (ushort)info.DataType.AddressCount();
            cmd.AddRange(BitConverter.GetBytes(addressCount).Reverse());
            return cmd;
        }

        /// <summary>
        /// 複数読出しコマンドを作る
        /// </summary>
        /// <param name="info"></param>
        /// <returns></returns>
        List<byte> CreateReadCmd(TransferDataInfo info, ushort addressCount) {
            //全ファンクションで共通
            List<byte> cmd = new List<byte> { SlaveAddStr, info.FunctionNo };
            // This variant encodes the address and count with the ToBytes extension and takes the
            // count from the caller rather than from the data type.
            cmd.AddRange(info.DataAddress.ToBytes());

            cmd.AddRange(addressCount.ToBytes());
            return cmd;
        }

        /// <summary>
        /// 書き込みコマンドを作る
        /// </summary>
        /// <param name="info"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        List<byte> CreateWriteCmd(TransferWriteInfo info, ushort value) {
            // Body: slave, function, address and a 2-byte value, each multi-byte field reversed
            // from BitConverter's order; writing 0xFF00 gives the value bytes 0xFF 0x00.
            List<byte> cmd = new List<byte> { SlaveAddStr, info.FunctionNo };
            cmd.AddRange(BitConverter.GetBytes(info.DataAddress).Reverse());


            cmd.AddRange(BitConverter.GetBytes(value).Reverse());
            return cmd;
        }

        /// <summary>
        /// 書き込みコマンドを作る
        /// </summary>
        /// <param name="info"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        List<byte> CreateWriteCmd(TransferWriteInfo info, int value) {
            //全ファンクションで共通
            List<byte> cmd = new List<byte> { SlaveAddStr, info.FunctionNo };
            cmd.AddRange(BitConverter.GetBytes(info.DataAddress).Reverse());


            // An int is four bytes, which makes the body 8 bytes long and matches the length the
            // caller puts in the header.
            cmd.AddRange(BitConverter.GetBytes(value).Reverse());
            return cmd;
        }


        /// <summary>
        /// 書き込みコマンドを作る
        /// </summary>
        /// <param name="info"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        List<byte> CreateWriteCmd(TransferWriteInfo info, uint value) {
            //全ファンクションで共通
            List<byte> cmd = new List<byte> { SlaveAddStr, info.FunctionNo };
            cmd.AddRange(BitConverter.GetBytes(info.DataAddress).Reverse());


            cmd.AddRange(BitConverter.GetBytes(value).Reverse());
            return cmd;
        }


        /// <summary>
        /// 書き込みコマンドを作る
        /// </summary>
        /// <param name="info"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        List<byte> CreateWriteCmd2(TransferWriteInfo info, int value) {
            //全ファンクションで共通
            List<byte> cmd = new List<byte> { SlaveAddStr, info.FunctionNo };
            cmd.AddRange(BitConverter.GetBytes(info.DataAddress).Reverse());

            cmd.AddRange(new byte[] { 0, 2, 4 });

            cmd.AddRange(BitConverter.GetBytes(value).Reverse());
            return cmd;
        }


        /// <summary>
        /// 書き込みコマンドを作る
        /// </summary>
        /// <param name="info"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        List<byte> CreateWriteCmd2(TransferWriteInfo info, uint value) {
            //全ファンクションで共通
            List<byte> cmd = new List<byte> { SlaveAddStr, info.FunctionNo };
            cmd.AddRange(BitConverter.GetBytes(info.DataAddress).Reverse());

            cmd.AddRange(new byte[] { 0, 2, 4 });
            // The value is four bytes, high byte first; task 258 gives 0x00 0x00 0x01 0x02.
            cmd.AddRange(BitConverter.GetBytes(value).Reverse());
            return cmd;
        }

        #region Read

        /// <summary>
        /// 充電中?
        /// </summary>
        /// <returns></returns>
        public bool ReadIsCharging() {
            // In debug mode the value comes from StatusDebugInfo and no request is sent.
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.IsCharging);
                // An empty reply from a failed exchange leaves the previous StatusInfo value in
                // place.
                if (res.Any()) {
                    // Only a first byte of exactly 1 counts as charging; any other byte, such as
                    // 0xFF, reads as not charging.
                    StatusInfo.IsCharging = res.FirstOrDefault() == 1;
                }
            } else {
                StatusInfo.IsCharging = StatusDebugInfo.IsCharging == 1;
            }
            return true;
        }

        /// <summary>
        /// 緊停解除要求?
        /// </summary>
        /// <returns></returns>
        public bool ReadIsEmergency() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.IsEmergency);
                if (res.Any()) {
                    StatusInfo.IsEmergency = res.FirstOrDefault() == 1;
                }
            } else {
                StatusInfo.IsEmergency = StatusDebugInfo.IsEmergency == 1;
            }
            return true;
        }

        /// <summary>
        /// システムステータス
        /// </summary>
        /// <returns></returns>
        public bool ReadSystemStatus() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.SystemStatus);
                if (res.Any()) {
                    // The reply is big-endian, so it is reversed before BitConverter reads it on a
                    // little-endian host; bytes 0x01 0x02 become 258.
                    StatusInfo.SystemStatus = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.SystemStatus = StatusDebugInfo.SystemStatus;
            }
            return true;
        }

        /// <summary>
        /// 位置決めステータス
        /// </summary>
        /// <returns></returns>
        public bool ReadPositioningStatus() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.PositioningStatus);
                if (res.Any()) {
                    StatusInfo.PositioningStatus = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.PositioningStatus = StatusDebugInfo.PositioningStatus;
            }
            return true;
        }

        /// <summary>
        /// 運転常態
        /// </summary>
        /// <returns></returns>
        public bool ReadOperationStatus() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.OperationStatus);
                if (res.Any()) {
                    StatusInfo.OperationStatus = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.OperationStatus = StatusDebugInfo.OperationStatus;
            }
            return true;
        }

        /// <summary>
        /// 現在コード
        /// </summary>
        /// <returns></returns>
        public bool ReadCurrentStationNo() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.CurrentStationNo);
                if (res.Any()) {
                    StatusInfo.CurrentStationNo = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.CurrentStationNo = StatusDebugInfo.CurrentStationNo;
            }
            return true;
        }

        /// <summary>
        /// ハードウェアエラーコード
        /// </summary>
        /// <returns></returns>
        public bool ReadHardwareErrCode() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.HardwareErrCode);
                if (res.Any()) {
                    // Four bytes form a 32-bit value: 0x00 0x01 0x00 0x02 reversed reads as 65538.
                    StatusInfo.HardwareErrCode = BitConverter.ToUInt32(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.HardwareErrCode = StatusDebugInfo.HardwareErrCode;
            }
            return true;
        }

        /// <summary>
        /// システム最新エラー(システム現在エラー)
        /// </summary>
        /// <returns></returns>
        public bool ReadSystemLastErr() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.SystemLastErr);
                if (res.Any()) {
                    StatusInfo.SystemLastErr = BitConverter.ToUInt32(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.SystemLastErr = StatusDebugInfo.SystemLastErr;
            }
            return true;
        }

        /// <summary>
        /// 電池残量推定値
        /// </summary>
        /// <returns></returns>
        public bool ReadEstBatteryLife() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.EstBatteryLife);
                if (res.Any()) {
                    StatusInfo.EstBatteryLife = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.EstBatteryLife = StatusDebugInfo.EstBatteryLife;
            }
            return true;
        }

        /// <summary>
        /// 電池電量割合
        /// </summary>
        /// <returns></returns>
        public bool ReadCurrentBatteryRatio() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.CurrentBatteryRatio);
                if (res.Any()) {
                    StatusInfo.CurrentBatteryRatio = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.CurrentBatteryRatio = StatusDebugInfo.CurrentBatteryRatio;
            }
            return true;
        }

        /// <summary>
        /// 電池状態
        /// </summary>
        /// <returns></returns>
        public bool ReadBatteryStatus() {
            if (!Config.IsDebug) {
                var res = SendReadCommand(TransferData.BatteryStatus);
                if (res.Any()) {
                    StatusInfo.BatteryStatus = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                }
            } else {
                StatusInfo.BatteryStatus = StatusDebugInfo.BatteryStatus;
            }
            return true;
        }

        /// <summary>
        /// 各種ProcessData
        /// </summary>
        /// <returns></returns>
        public bool ReadProcessData() {
            // Debug mode refills the random buffer first, so DebugSendReadCommand answers with new
            // bytes.
            if (Config.IsDebug) {
                PrepareDebugProcessDataBytes();
            }

            //アドレスを数えながら全てのデータを取ってくる。
            var values = SerialDataInfos.Select<SerialTransferDataInfo, List<TransferDataValue>>(SendReadCommand).Flat().ToList();
            // The list is replaced rather than updated in place, and holds only entries from runs
            // that were read and parsed.
            ProcessDataValues = values;
            return true;
        }

        #endregion

        #region Write
        /// <summary>
        /// 充電開始Mコード
        /// </summary>
        /// <returns></returns>
        public bool StartCharging() {
            //Pingが正常に取れていない場合は開始を行わない
            if (!IsConnected) {
                // Without a live connection this returns true without sending anything.
                return true;
            }


            Program.AddLog(this.Method(), $"StartCharging Start ChargePercent={StatusInfo.CurrentBatteryRatio}");

            var retryCount = 0;
            // Retries while the last read says not charging. With ChargeRetryCount 5 the counter
            // runs from 0 to 5, allowing at most six attempts; if the robot is already charging,
            // nothing is sent.
            while (!StatusInfo.IsCharging && retryCount <= ChargeRetryCount) {
                try {
                    if (!Config.IsDebug) {
                        SendWriteCommand(TransferWriteData.StartCharging, (ushort)0xFF00);
                    } else {
                        StatusDebugInfo.IsCharging = 1;
                    }
                    // Re-reading the state after each command is what ends the loop; a failed read
                    // leaves IsCharging unchanged, so the loop tries again.
                    ReadIsCharging();
                } finally {
                    // The finally block counts the attempt and pauses even if the write or read
                    // throws, before the exception leaves the loop.
                    Thread.Sleep(100);
                    retryCount++;
                }
            }
            Program.AddLog(this.Method(), $"StartCharging End ChargePercent={StatusInfo.CurrentBatteryRatio}");
            return true;
        }

        /// <summary>
        /// Highest retry index for starting and stopping charging; attempts total this value plus
        /// one.
        /// </summary>
        int ChargeRetryCount {
            get => 5;
        }

        /// <summary>
        /// 充電停止Mコード
        /// </summary>
        /// <returns></returns>
        public bool StopCharging() {
            //Pingが正常に取れていない場合は停止を行わない
            if (!IsConnected) {
                return true;
            }

            Program.AddLog(this.Method(), $"StopCharging Start ChargePercent={StatusInfo.CurrentBatteryRatio}");

            var retryCount = 0;
            // Mirror of StartCharging: retries only while the last read still says charging.
            while (StatusInfo.IsCharging && retryCount <= ChargeRetryCount) {
                try {
                    if (!Config.IsDebug) {
                        SendWriteCommand(TransferWriteData.StopCharging, (ushort)0xFF00);
                    } else {
                        StatusDebugInfo.IsCharging = 0;
                    }
                    ReadIsCharging();
                } finally {
                    Thread.Sleep(100);
                    retryCount++;
                }
            }
            Program.AddLog(this.Method(), $"StopCharging End ChargePercent={StatusInfo.CurrentBatteryRatio}");
            return true;
        }

        /// <summary>
        /// Pause in milliseconds after each write command.
        /// </summary>
        int CommandWaitMSec {
            get => 1000;
        }

        /// <summary>
        /// Mコード
        /// </summary>
        /// <returns></returns>
        public bool MoveToStation(int stationNo) {
            //Pingが正常に取れていない場合は開始を行わない
            if (!IsConnected) {
                return true;
            }

            // Negative numbers are rejected with an error yet still return true. Values above
            // 65535 pass this check and are cut by the ushort cast below, so 65537 becomes 1.
            if (stationNo < 0) {
                Program.SetErr($"MoveToStationInvalid CurrentStationNo={StatusInfo.CurrentStationNo} MoveStationNo={stationNo}");
                return true;
            }

            //充電中であれば、停止を行う
            if (StatusInfo.IsCharging) {
                // Charging is stopped before moving, judged by the IsCharging value from the last
                // refresh; this can take several seconds of retries.
                StopCharging();
            }


            // MoveStationNo is recorded before the command is sent, so it holds the target even if
            // the write fails.
            StatusInfo.MoveStationNo = stationNo;
            if (!Config.IsDebug) {
                SendWriteCommand(TransferWriteData.MoveToStation, (ushort)stationNo);
            } else {
                // Debug mode simulates the move on a background task: SystemStatus is set to 7,
                // and after two seconds the station number is stored and SystemStatus is set to 2.
                AsyncWork.StartNow(() => {
                    StatusDebugInfo.SystemStatus = 7;
                    Thread.Sleep(2000);
                    StatusDebugInfo.CurrentStationNo = (ushort)stationNo;
                    StatusDebugInfo.SystemStatus = 2;
                });
            }

            Program.AddLog(this.Method(), $"CurrentStationNo={StatusInfo.CurrentStationNo} MoveStationNo={stationNo}");
            return true;
        }
        #endregion

        /// <summary>
        /// 更新
        /// </summary>
        /// <returns></returns>
        public void RefreshData() {
            // CheckAlive may turn IsConnected false, in which case no reads are made this round.
            CheckAlive();
            if (!IsConnected) {
                return;
            }

            // Each read below is its own request and reply, in this fixed order; a failed exchange
            // keeps its previous StatusInfo value and the sequence continues.
            ReadIsCharging();
            ReadSystemStatus();
            ReadPositioningStatus();
            ReadOperationStatus();
            ReadCurrentStationNo();
            ReadHardwareErrCode();
            ReadSystemLastErr();
            ReadEstBatteryLife();
            ReadCurrentBatteryRatio();
            ReadBatteryStatus();
            ReadProcessData();

            ReadIsEmergency();

            ReadTestData();

            RunningMissionId();
            MissionRunningState();
            MissingRunningResult();
            MissingRunningErrorCode();



            // Runs only after every read of this round has stored its value.
            StatusInfo.QueueAction();
        }

        /// <summary>
        /// 実行中ミッションID
        /// </summary>
        void RunningMissionId() {
            if (!Config.IsDebug) {
                List<byte> res = SendReadCommand(TransferData.RunningMissionID);
                if (res.Any()) {
                    var val = BitConverter.ToUInt32(res.AsEnumerable().Reverse().ToArray(), 0);
                    StatusInfo.RunningMissionID = val;
                }
            } else {
                // Debug mode fills the mission id, the result and the error code from the same
                // StatusDebugInfo.MotionTaskResult field.
                StatusInfo.RunningMissionID = StatusDebugInfo.MotionTaskResult;
            }
        }
        /// <summary>
        /// ミッション実行状態
        /// </summary>
        void MissionRunningState() {
            if (!Config.IsDebug) {
                List<byte> res = SendReadCommand(TransferData.MissingRunningState);
                if (res.Any()) {
                    var val = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                    StatusInfo.MissionRunningState = val;
                    // Both the raw value and its mapped form from FromValue are stored.
                    StatusInfo.MissionRunningStateType = RobotMissionExecStatusMixin.FromValue(val);
                }
            } else {
                StatusInfo.MissionRunningState = StatusDebugInfo.MissionRunningState;
                StatusInfo.MissionRunningStateType = RobotMissionExecStatusMixin.FromValue(StatusInfo.MissionRunningState);
            }
        }


        /// <summary>
        /// ミッション実行結果
        /// </summary>
        void MissingRunningResult() {
            if (!Config.IsDebug) {
                List<byte> res = SendReadCommand(TransferData.MissingRunningResult);
                if (res.Any()) {
                    var val = BitConverter.ToUInt16(res.AsEnumerable().Reverse().ToArray(), 0);
                    StatusInfo.MissionRunningResult = val;
                }
            } else {
                StatusInfo.MissionRunningResult = StatusDebugInfo.MotionTaskResult;
            }
        }

        /// <summary>
        /// ミッション実行エラーコード
        /// </summary>
        void MissingRunningErrorCode() {
            if (!Config.IsDebug) {
                List<byte> res = SendReadCommand(TransferData.MissingRunningErrorCode);
                if (res.Any()) {
                    var val = BitConverter.ToUInt32(res.AsEnumerable().Reverse().ToArray(), 0);
                    StatusInfo.MissionRunningErrorCode = val;
                }
            } else {
                StatusInfo.MissionRunningErrorCode = StatusDebugInfo.MotionTaskResult;
            }
        }

        /// <summary>
        /// 生死監視
        /// Pingが通らなければ、エラーとして、停止する。次にOpenするとエラー解除
        /// </summary>
        public void CheckAlive() {

            // No ping is tried while disconnected, which keeps a ping failure in place until Open.
            if (!IsConnected) {
                return;
            }

            //前回Pingからの経過時間が、PingInterval未満なら、再度ping情報の取得は行わない
            if (PingIntervalSw.IsRunning && PingIntervalSw.Elapsed < PingInterval) {
                // The first call, made before the stopwatch has started, always pings; later calls
                // ping only once PingInterval has passed since the previous attempt.
                return;
            }

            if (!IsDebug) {
                // The lambda throws when the reply is null or its status is not Success, and
                // IsPingCompleted takes the result that ExceptionResult returns.
                IsPingCompleted = Skin.ExceptionResult(() => {
                    var res = Ping.Send(PingIpAddr, PingTimeout.TotalMilliseconds.ToInt());
                    if (res?.Status != System.Net.NetworkInformation.IPStatus.Success) {
                        Program.ThrowException($"Ping error. {PingIpAddr} : {res?.Status}");
                    }
                });
            } else {
                // Debug mode takes the ping outcome from StatusDebugInfo.PinIsOk.
                IsPingCompleted = StatusDebugInfo.PinIsOk;
            }

            // Restarted after every attempt, successful or not, so the next ping waits a full
            // interval.
            PingIntervalSw.Restart();
        }
        #region TestData

        /// <summary>
        /// テストデータ情報
        /// </summary>
        public (byte funcNo, ushort address, ushort count) TestReadInfo { get; private set; } = (2, 10001, 1);
        /// <summary>
        /// テスト用読み取り
        /// </summary>
        public List<byte> TestReadBytes { get; private set; } = new List<byte>();
        /// <summary>
        /// テスト用読み取り
        /// </summary>
        public List<TransferDataValue> TestReadValues { get; private set; } = new List<TransferDataValue>();
        /// <summary>
        /// テストデータの読み取りを行うかどうか
        /// </summary>
        public bool TestReadEnabled { get; set; } = false;
        /// <summary>
        /// テストデータ情報のセット
        /// </summary>
        /// <param name="funcNo"></param>
        /// <param name="address"></param>
        /// <param name="count"></param>
        public void SetTestReadInfo(byte funcNo, ushort address, ushort count) {
            // Changing the target discards the bytes and values read for the previous one.
            TestReadInfo = (funcNo, address, count);
            TestReadBytes = new List<byte>();
            TestReadValues = new List<TransferDataValue>();
        }
        /// <summary>
        /// テストデータの読み込み
        /// </summary>
        /// <returns></returns>
        public bool ReadTestData() {
            // Test reads run only when Config.IsDebug and TestReadEnabled are both true; otherwise
            // the method returns true without reading.
            if (!Config.IsDebug) {
                return true;
            }

            if (!TestReadEnabled) {
                return true;
            }

            return Skin.ExceptionResult(() => {
                // The type is chosen by address / 10000: 10001 gives 1 and so Int16, while 5 gives
                // 0 and 30001 gives 3, both Signed.
                var type = TestReadInfo.address / 10000 == 1 ? TransferDataType.Int16 : TransferDataType.Signed;
                TransferDataInfo info =
                new TransferDataInfo(TestReadInfo.funcNo, TestReadInfo.address, "||テストデータ読込||", "TestDataRead", "", $"{type}");
                // Reads count addresses from the test address in one request; in debug mode the
                // reply comes from DebugSendReadCommand.
                TestReadBytes = SendReadCommand(info, TestReadInfo.count);
            });
        }

        /// <summary>
        /// Dump用のデータに詰める
        /// </summary>
        public TransferRobotData CreateRobotData() {
            //StatusInfoから、以下に詰め替える
            return new TransferRobotData {
                IsCharging = StatusInfo.IsCharging.To01(),
                SystemStatus = StatusInfo.SystemStatus,
                PositioningStatus = StatusInfo.PositioningStatus,
                OperationStatus = StatusInfo.OperationStatus,
                CurrentStationNo = StatusInfo.CurrentStationNo,
                CurrentBatteryRatio = StatusInfo.CurrentBatteryRatio,
                BatteryStatus = StatusInfo.BatteryStatus,
            };
        }

        #endregion

        #region その他

        /// <summary>
        /// リソース文字列
        /// </summary>
        /// <param name="no"></param>
        /// <returns></returns>
        static string ResStr(int no) {
            // Looks up entry number no under the key TransferRobot in the application resource
            // strings.
            return App.ResStr.Get("TransferRobot", no);
        }

        /// <summary>
        /// 移動停止要求
        /// </summary>
        public void StopRequest() {
            // Does nothing when disconnected or in debug mode; otherwise one write is sent,
            // followed by the CommandWaitMSec pause.
            if (!IsConnected) {
                return;
            }

            if (!Config.IsDebug) {
                SendWriteCommand(TransferWriteData.StopMove, (ushort)0xFF00);
            }
        }

        /// <summary>
        /// フローをセットして、フロー実行を開始する。
        /// </summary>
        /// <param name="taskNo"></param>
        /// <returns></returns>
        public bool SetTaskAndStart(int taskNo) {
            // Exceptions are caught, recorded and returned as false; a missing connection or a
            // negative task number returns true without sending.
            try {
                //Pingが正常に取れていない場合は開始を行わない
                if (!IsConnected) {
                    return true;
                }

                if (taskNo < 0) {
                    Program.SetErr($"TaskNo Invalid No={taskNo}");
                    return true;
                }

                if (!Config.IsDebug) {
                    // The task number is sent as a 4-byte value through SendWriteCommand2.
                    SendWriteCommand2(TransferWriteData.ExecMission2, (uint)taskNo);
                } else {
                    // Debug mode simulates a run: after 0.5 s MissionRunningState becomes 3, and
                    // after another 10 s the task number is stored and the state becomes 5.
                    AsyncWork.StartNow(() => {
                        Thread.Sleep(500);
                        StatusDebugInfo.MissionRunningState = 3;
                        Thread.Sleep(10000);
                        StatusDebugInfo.CurrentActTaskNo = (ushort)taskNo;
                        StatusDebugInfo.MissionRunningState = 5;

                    });
                }
                Program.AddLog(this.Method(), $"TaskNo={taskNo}");
                return true;
            } catch (Exception ex) {
                Program.SetErr(ex);
                return false;
            }
        }

        #endregion

        #endregion
    }
}
