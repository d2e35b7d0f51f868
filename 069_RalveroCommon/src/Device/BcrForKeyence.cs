/*
 * Drives a barcode reader over a serial port. Init reopens the port at 115200 baud with even
 * parity and carriage-return line endings, then sends LOFF. ReadInner sends LON, reads one reply
 * line and sends LOFF, and Term sends LOFF before closing. Each method turns failures from the
 * underlying Comm into exceptions and catches them, so they end up in LastErrMsg with a false
 * result.
 */
namespace Ralvero.Common.Device {
    using System;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using System.Windows.Forms;
    using System.IO.Ports;
    using System.Management;


    public class BcrForKeyence : BcrBase {

        protected Comm Comm { get; set; } = new Comm();

        public string PortName { get; set; }
        
        public BcrForKeyence() {
            this.IsDebug = false;
            this.PortName = "";
        }

        public override bool Init() {
            // Closes any earlier connection first, so a repeated Init starts from a closed port
            // with a new Comm.
            this.Term();

            this.Comm = new Comm();
            this.Comm.IsDebug = this.IsDebug;
            this.Comm.NewLine = "\r";
            this.Comm.Timeout = this.Timeout;

            if (!this.Comm.Open(this.PortName, 115200, Parity.Even, StopBits.One, 8, Handshake.None)) {
                this.LastErrMsg = this.Comm.LastErrMsg;
                return false;
            }
            
            if (!this.Reset()) {
                return false;
            }
                
            return true;
        }

        public override bool Term() {
            if (this.Comm.IsOpen) {
                this.Reset();
                this.Comm.Close();
            }

            return true;
        }

        protected override bool ReadInner(out string id) {
            id = "";

            try {
                // Drops stale input so the line read below is the reply to this LON.
                this.Comm.DiscardInBuffer();

                if (!this.Comm.Send("LON", true, true)) {
                    this.Comm.ThrowException();
                }

                // On a failed read, Reset still sends LOFF before the exception leaves. The catch
                // below then records the read error as LastErrMsg.
                if (!this.Comm.Recv(out id, true)) {
                    try {
                        this.Comm.ThrowException();
                    }
                    finally {
                        this.Reset();
                    }
                }

                // In debug mode the port does no I/O, so the id is replaced with the current hour
                // and minute. For example, 14:05 gives 1405.
                if (this.Comm.IsDebug) {
                    id = DateTime.Now.ToString("HHmm");
                }

                if (!this.Comm.Send("LOFF", true, true)) {
                    this.Comm.ThrowException();
                }
                
                // A reply of ERROR counts as a failed read even though the exchange itself
                // succeeded.
                if (id == "ERROR") {
                    throw new Exception(ResStr(1));
                }
                
                return true;
            }
            catch (Exception e) {
                this.LastErrMsg = e.Message;
                return false;
            }
        }

        private bool Reset() {   
            try {
                if (!this.Comm.Send("LOFF", true, true)) {
                    this.Comm.ThrowException();
                }

                return true;
            }
            catch (Exception e) {
                this.LastErrMsg = e.Message;
                return false;
            }
        }

        private static string ResStr(int no) {
            return ResString.GetStr("BcrForKeyence", no);
        }
    }
}
