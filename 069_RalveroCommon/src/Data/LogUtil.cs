/*
 * Holds log lines tagged with a timestamp and releases them in time order once they are old
 * enough. LogQueue guards its list with one lock, so Enqueue, DequeueItems and Count can be called
 * from different threads. ScreenCaptureLogItem pairs a captured bitmap with a file.
 */
namespace Ralvero.Common.Data
{
    using Ralvero.Common;
    using System;
    using System.Drawing;
    using System.Linq;

    internal class LogQueue
    {
        private KeyValueList<DateTime, string> Items { get; set; }

        private object LockObj { get; }

        public LogQueue()
        {
            this.Items = new();
            this.LockObj = new();
        }
        public void Enqueue(string msg)
        {
            var date = DateTime.Now;
            // A message of at least 24 characters whose first 23 parse as a Japanese-culture date
            // keeps that date and loses those 24 characters (the stamp plus one separator). Any
            // other message, null included, is stamped with the current time.
            if (msg is not null && msg.Length >= 24)
            {
                if (DateTime.TryParse(msg.Left(23), CultureInfoMixIn.Japan, System.Globalization.DateTimeStyles.None, out date))
                {
                    msg = msg.Mid(24);
                }
                else
                {
                    date = DateTime.Now;
                }
            }

            lock (this.LockObj)
            {
                this.Items.Add(date, msg);
            }
        }

        public KeyValueList<DateTime, string> DequeueItems(int fixedMsec)
        {
        lock (this.LockObj)
        {
            if (this.Items.Count <= 0)
            {
                return new();
            }

            this.Items.InsertSort((x, y) => x.Key.CompareTo(y.Key));

            var dequeueItems = new KeyValueList<DateTime, string>();
            var remainItems = new KeyValueList<DateTime, string>();

            var disable = DateTime.Now;
            foreach (var item in this.Items)
            {
                // Uses one cut-off for the whole pass: with fixedMsec 1000, an item 1500 ms old is
                // returned and one 300 ms old stays for a later call.
                if ((disable - item.Key).TotalMilliseconds >= fixedMsec)
                {
                    dequeueItems.Add(item);
                    continue;
                }

                remainItems.Add(item);
            }

            this.Items = remainItems;

            return dequeueItems;
        }
    }

        public int Count
        {
            get
            {
                lock (this.LockObj)
                {
                    return this.Items.Count;
                }
            }
        }
    }

    internal class ScreenCaptureLogItem
    {
        public Bitmap? Image { get; set; }

        public System.IO.FileInfo? File { get; set; }
    }
}
