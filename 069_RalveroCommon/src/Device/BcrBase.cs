/*
 * Defines the common read flow for barcode readers. Callers use Init before reading and Term
 * afterwards, and subclasses supply the device exchange in ReadInner. The public Read wraps
 * ReadInner to count consecutive failures and raise ReadComplete. Successful reads pass through a
 * filter that can drop the same id repeated within SameReadExclusionTime.
 */
namespace Ralvero.Common.Device {
    using System;
    using Ralvero.Common.Data;
    using Ralvero.Common.UI;
    using System.Windows.Forms;
    using System.IO.Ports;
    using System.Management;


    public abstract class BcrBase {

        private string _LastErrMsg;

        public bool IsDebug { get; set; }
        
        public int ErrCount { get; private set; }

        public string Name { get; set; }

        public int Timeout { get; set; }

        public TimeSpan SameReadExclusionTime { get; set; }


        private DateTime LastReadCompleteDate { get; set; }

        private string LastId { get; set; } = "";


        /// <summary>
        /// Starts with an empty handler so it can be raised without a null check.
        /// </summary>
        public event EventHandler<BcrReadCompleteEventArgs> ReadComplete = (a, b) => { };

        protected BcrBase() {
            this.ErrCount = 0;
            this.Name = ResStr(1);
            _LastErrMsg = "";
            this.Timeout = 2000;
        }

        public abstract bool Init();

        public abstract bool Term();

        /// <summary>
        /// ErrCount returns to zero on success and rises by one on each failure, so it counts
        /// failures in a row.
        /// </summary>
        public bool Read(out string id) {
            var result = this.ReadInner(out id);

            if (result) {
                ErrCount = 0;
                OnReadComplete(id);

                return result;
            }

            else {
                this.ErrCount++;
                return result;
            }
        }

        protected abstract bool ReadInner(out string id);

        protected void OnReadComplete(string id) {
            // A zero SameReadExclusionTime turns the filter off. With a 3 s window, the same id
            // read 1 s after the last raised event is dropped. The stored time is not refreshed
            // when an id is dropped, so the window runs from the last event actually raised.
            if (this.SameReadExclusionTime != default(TimeSpan) && id == this.LastId && (DateTime.Now - this.LastReadCompleteDate).Abs() <= this.SameReadExclusionTime) {
                return;
            }

            this.LastId = id;
            this.LastReadCompleteDate = DateTime.Now;
            this.ReadComplete(this, new BcrReadCompleteEventArgs(id));
        }

        public void ClearErrCount() {
            this.ErrCount = 0;
        }

        public string LastErrMsg {
            set {
                this.AddLog(value, true);
                _LastErrMsg = value;
            }
            get {
                return _LastErrMsg;
            }
        }

        protected void AddLog(string msg, bool err = false) {
            Log.Add(this.Name, msg, err);
        }

        private static string ResStr(int no) {
            return ResString.GetStr("BcrBase", no);
        }
    }

    public class BcrReadCompleteEventArgs : EventArgs {

        public string Id { get; }

        public BcrReadCompleteEventArgs(string id) {
            this.Id = id;
        }
    }
}
