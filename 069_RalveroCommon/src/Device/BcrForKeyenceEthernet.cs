/*
 * Drives the same reader command set over TCP. Init applies Timeout to sending and receiving,
 * connects to HostName and PortNo, and sends LOFF. Each ReadInner clears the receive buffer, sends
 * LON and takes one carriage-return-terminated line as the id. Every read ends with LOFF from the
 * finally block, whether it succeeded or not. Errors reach callers through LastErrMsg with a false
 * result, not as exceptions.
 */
namespace Ralvero.Common.Device {
    using System;
    using Ralvero.Common.Data;
    using Ralvero.Common.Data.Err;
    using Ralvero.Common.UI;
    using System.Windows.Forms;
    using System.IO.Ports;
    using System.Management;


    public class BcrForKeyenceEthernet : BcrBase {

        private TcpClientEx Tcp { get; }

        public string HostName { get; set; }

        public int PortNo { get; set; }
        
        public BcrForKeyenceEthernet() {
            this.Tcp = new TcpClientEx();
            this.IsDebug = false;
            this.HostName = "";
            this.PortNo = 1000;
        }

        public override bool Init() {
            try {
                // Term runs first so a reconnect closes the existing connection; the same
                // TcpClientEx instance is reused.
                this.Term();

                Tcp.IsDebug = this.IsDebug;
                Tcp.NewLine = "\r";
                Tcp.SendTimeout = this.Timeout;
                Tcp.ReceiveTimeout = this.Timeout;
                Tcp.SendBufferSize = 100000;
                Tcp.ReceiveBufferSize = 100000;

                if (Tcp.Connect(this.HostName, this.PortNo).Not()) {
                    Data.Err.Common.ThrowException();
                }

                if (this.Reset().Not()) {
                    return false;
                }

                return true;
            }
            catch (Exception e) {
                this.LastErrMsg = e.Message;
                return false;
            }
        }

        public override bool Term() {
            if (this.Tcp.Connected) {
                this.Reset();
                this.Tcp.Close();
            }

            return true;
        }

        protected override bool ReadInner(out string id) {
            id = "";
            
            try {
                Tcp.ClearReceiveBuffer();

                if (Tcp.Send("LON", true).Not()) {
                    Data.Err.Common.ThrowException();
                }

                if (Tcp.Recv(out id, true).Not()) {
                    Data.Err.Common.ThrowException();
                }

                // In debug mode the received id is replaced by the current time from ToHHMMSS.
                if (Tcp.IsDebug) {
                    id = DateTime.Now.ToHHMMSS(true);
                }
                
                // ERROR is a reply from the reader, so it becomes a failure carrying a resource
                // message.
                if (id == "ERROR") {
                    Data.Err.Common.ThrowException(ResStr(1));
                }
                
                return true;
            }
            catch (Exception e) {
                this.LastErrMsg = e.Message;
                return false;
            }
            finally {
                // Runs after success and failure alike. Reset catches its own errors and its
                // result is ignored here, so it never changes the returned value.
                this.Reset();
            }
        }

        private bool Reset() {   
            try {
                if (Tcp.Send("LOFF", true).Not()) {
                    Data.Err.Common.ThrowException();
                }

                return true;
            }
            catch (Exception e) {
                this.LastErrMsg = e.Message;
                return false;
            }
        }

        private static string ResStr(int no) {
            return Program.ResStr.Get("BcrForKeyenceEthernet", no);
        }
    }
}
