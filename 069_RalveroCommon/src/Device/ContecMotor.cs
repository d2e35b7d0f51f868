/*
 * Owns one motion-controller session through the CSmc library. Init obtains a device id, axes and
 * banks created afterwards receive that id, and Exit releases it. An id of -1 marks the
 * uninitialised state, and in debug mode id 1 is used without calling the library.
 */
namespace Ralvero.Common.Device {
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Ralvero.Common.Data;
    using CSmcCs;


    public class ContecMotor {

        private CSmc Smc { get; }
        
        public bool IsDebug { get; }

        private short Id { get; set; }
        
        public string LastErrMsg { get; private set; }

        public bool LogEnabled { get; set; }


        public ContecMotor() : this(false) {
        }

        public ContecMotor(bool debug) {
            this.Smc = new CSmc();
            this.IsDebug = debug;
            this.Id = -1;
            this.LastErrMsg = "";
        }

        /// <summary>
        /// Any non-zero return code is converted to the library's error text, stored in LastErrMsg
        /// and thrown.
        /// </summary>
        private void ChkCode(int code) {
            if (code != 0) {
                this.ThrowException(code);
            }
        }

        private void ThrowException(int errCode) {
            string sz;
            this.Smc.WGetErrorString(errCode, out sz);
            this.LastErrMsg = sz;
            throw new Exception(sz);
        }

        public void Init(string deviceName) {
            if (this.IsDebug) {
                this.Id = 1;
                return;
            }

            short id;
            this.ChkCode(this.Smc.WInit(deviceName, out id));
            this.Id = id;
        }

        public void Exit() {
            if (!this.IsDebug) {
                this.ChkCode(this.Smc.WExit(this.Id));
            }
            // Reached only when WExit succeeded or in debug mode, so a failed exit keeps the id.
            this.Id = -1;
        }

        public ContecMotorAxis CreateAxis(bool debug, short no) {
            // The id is copied at creation, so axes made before Init receive -1.
            return new ContecMotorAxis(debug || this.IsDebug, this.Id, no, this);
        }

        public ContecMotorBank CreateBank(List<ContecMotorAxis> axes) {
            // The bank runs in debug mode if the controller or any of its axes does.
            return new ContecMotorBank(axes.Any(x => x.IsDebug) || this.IsDebug, this.Id, axes);
        }

        public bool IsInitialized {
            get {
                return this.Id != -1;
            }
        }
    }
}
