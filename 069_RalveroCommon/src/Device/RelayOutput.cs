/*
 * Drives a single relay channel over a serial port with line-based text commands. Init opens the
 * port and checks the link by sending "AT" and expecting "OK". Set sends "AT+CH1=1" or "AT+CH1=0"
 * and expects the same text with "AT" replaced by "OK". Each command goes through
 * SendCommandAndRecvReply, which needs an open port, discards stale input, sends one line and
 * reads one reply. Init must run before Set, and Term releases the port.
 */
using Ralvero.Common.UI;
using System;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    /// <summary>リレー出力</summary>
    [System.ComponentModel.TypeConverter(typeof(CommentPropertyConverter))]
    public class RelayOutput
    {
        /// <summary>制御クラス</summary>
        private Comm Comm { get; set; }
        private string ErrMsg(string content)
        {
            // Prefixes messages with the device name; with the default Name, ErrMsg("x") gives
            // "[リレー出力] x".
            return "[" + this.Name + "] " + content;
        }
        /// <summary>オープンしているか</summary>
        public bool IsOpened { get { return this.Comm?.SerialPortIsOpen ?? false; } }
        /// <summary>名称</summary>
        public string Name { get; set; } = "リレー出力";
        /// <summary>
        /// デバイス初期化
        /// </summary>
        /// <param name="portName"></param>
        /// <param name="isDebug"></param>
        public void Init(string portName, bool isDebug)
        {
            // The port is opened first because the communication check sends a command over it.
            ComOpen(portName, isDebug);
            // The check is passed to Skin.ChangeException together with the name-prefixed message
            // for a failed check.
            Skin.ChangeException(ErrMsg("通信確認で失敗しました"), cmd_CommTest);
        }
        /// <summary>
        /// デバイス終了
        /// </summary>
        public void Term()
        {
            // The result of Skin.ExceptionResult is not checked, so Term does not report a failed
            // close.
            Skin.ExceptionResult(() => { this.Comm?.Close(); this.Comm = null; });
        }
        /// <summary>
        /// 出力ON/OFF
        /// </summary>
        /// <param name="isOn"></param>
        public void Set(bool isOn)
        {
            cmd_Set(isOn);
        }
        /// <summary>
        /// COMポートオープン
        /// </summary>
        /// <param name="portName"></param>
        /// <param name="isDebug"></param>
        private void ComOpen(string portName, bool isDebug)
        {
            Log.Add(this.Method(), new { portName }.GetDump());
            // Closing any earlier connection lets Init be called again on the same instance.
            Skin.ExceptionResult(() => { this.Comm?.Close(); this.Comm = null; });
            var comm = new Comm()
            {
                NewLine = "\n",
                Timeout = CommTimeout.TotalMilliseconds.ToInt(),
                IsDebug = isDebug
            };
            // Fixed settings are 9600 baud, no parity, one stop bit, 8 data bits and no handshake;
            // the timeout is the 3-second CommTimeout.
            if (!comm.Open(portName, 9600, System.IO.Ports.Parity.None, System.IO.Ports.StopBits.One, 8, System.IO.Ports.Handshake.None))
            {
                Program.ThrowException(ErrMsg("COMポートのオープンで失敗しました"));
            }
            // Comm is assigned only after the Open check, so IsOpened reflects the new port.
            this.Comm = comm;
        }
        /// <summary>
        /// COMポートにコマンドを送信して応答を受け取る
        /// </summary>
        /// <param name="command"></param>
        /// <returns></returns>
        private string SendCommandAndRecvReply(string command)
        {
            if (!IsOpened) Program.ThrowException(ErrMsg("ポートがオープンされていません"));
            // Stale bytes are dropped so that the reply read next belongs to this command.
            if (!this.Comm.DiscardInBuffer()) Program.ThrowException(ErrMsg("受信バッファの破棄に失敗しました"));
            if (!this.Comm.Send(command, true)) Program.ThrowException(ErrMsg("コマンド送信に失敗しました"));
            string recvText;
            this.Comm.Recv(out recvText, true).IfFalseThenException();
            // In debug mode the reply is built from the command, so "AT+CH1=1" becomes "OK+CH1=1",
            // which is exactly what the callers compare against.
            if (this.Comm.IsDebug) recvText = command.Replace("AT", "OK");
            return recvText;
        }
        /// <summary>通信タイムアウト</summary>
        private readonly TimeSpan CommTimeout = 3.Sec();
        /// <summary>
        /// 通信確認
        /// </summary>
        private void cmd_CommTest()
        {
            Log.Add(this.Method(), "");
            string text = "AT";
            // The expected reply is "OK".
            if (!SendCommandAndRecvReply(text).Equals(text.Replace("AT", "OK")))
            {
                ThrowRecvErrorException();
            }
        }
        private void cmd_Set(bool isOn)
        {
            Log.Add(this.Method(), new { isOn }.GetDump());
            // isOn true gives "AT+CH1=1", and the expected reply is "OK+CH1=1".
            var text = "AT+CH1=" + (isOn ? "1" : "0");
            if (!SendCommandAndRecvReply(text).Equals(text.Replace("AT", "OK")))
            {
                ThrowRecvErrorException();
            }
        }
        private void ThrowRecvErrorException()
        {
            Program.ThrowException(ErrMsg("デバイスからのコマンド応答で異常を検知しました"));
        }
    }
}
