/*
 * Connects to a local OPC DA server, registers the configured tags, and reads, writes and logs
 * their values. When IsDebug is set, the server is skipped and values are kept in memory, keyed by
 * tag. Init must run before Read or Write, because it fills ServerHandles, which supplies the
 * server item handle that SyncRead and SyncWrite need. Get, GetStr and the status members instead
 * look up the server's values by each address's client handle. Failures are reported through
 * Err.Common and a false return, not as exceptions.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.Device
{
    public class Opc : INameAndValuesGetMethod
    {
        public string Name { get; set; } = nameof(Opc);
        /// <summary>
        /// Passed to Server.Connect together with Name.
        /// </summary>
        public int UpdateRate { get; set; } = 50;
        public List<IOpcAdr> Adrs { get; set; } = new List<IOpcAdr>();
        public bool IsDebug { get; set; }

        COPCServer Server { get; } = new COPCServer();
        /// <summary>
        /// Maps each tag to its server item handle. In debug mode every tag maps to 0.
        /// </summary>
        Dictionary<string, int> ServerHandles { get; } = new Dictionary<string, int>();
        /// <summary>
        /// Debug-mode storage. It is filled only by Write and SetDebugValue, and read by
        /// GetDebugValue and GetDebugValueStr.
        /// </summary>
        Dictionary<string, object> DebugValues { get; } = new Dictionary<string, object>();

        public bool Init()
        {
            Log.Add(this.Name, "Init");

            if (this.IsDebug.Not())
            {
                if (this.Server.Connect(DEF_OPCDA.VER_30, "127.0.0.1", "Takebishi.Dxp", this.Name, this.UpdateRate).Not())
                {
                    Err.Common.SetErr(this.Name, "OPCサーバの初期化に失敗しました。");
                    return false;
                }
                this.Server.Advise();
            }

            // Attached in both modes. Term detaches it.
            this.Server.DataChange += Server_DataChange;

            // Rebuilt from Adrs on every Init. A tag listed twice in Adrs makes Add throw
            // ArgumentException.
            this.ServerHandles.Clear();
            foreach (var adr in this.Adrs)
            {
                var hdl = 0;

                // In debug mode the && short-circuits, so AddItem is never called and hdl stays 0.
                if (this.IsDebug.Not() && this.Server.AddItem(adr.Tag, adr.ClientHandle, out hdl).Not())
                {
                    Err.Common.SetErr(this.Name, "OPCサーバーへのアイテム追加エラー");
                    return false;
                }
                this.ServerHandles.Add(adr.Tag, hdl);
            }
            return true;
        }
        /// <summary>
        /// Finds the address carrying the notified client handle and logs its current value.
        /// Addresses marked IgnoreLog are passed over, and the loop stops after the first log line.
        /// </summary>
        private void Server_DataChange(int iClientHd)
        {
            foreach(var adr in this.Adrs)
            {
                if (adr.ClientHandle != iClientHd) continue;
                if (adr.IgnoreLog) continue;
                Log.Add(this.Name, $"Change {adr.FullName}={this.Server.GetValue<object>(adr.ClientHandle)}");
                break;
            }
        }
        public bool Term()
        {
            Log.Add(this.Name, "Term");
            this.Server.DataChange -= Server_DataChange;
            if (this.IsDebug.Not())
                this.Server.Disconnect();
            return true;
        }

        public void SetDebugValue<TValue>(OpcAdr<TValue> adr, TValue value)
            => this.DebugValues[adr.Tag] = value;
        /// <summary>
        /// A tag that was never written yields default(TValue), except for strings, which yield ""
        /// instead of null. For example, an unwritten OpcWordAdr reads 0.
        /// </summary>
        public TValue GetDebugValue<TValue>(OpcAdr<TValue> adr)
        {
            var ret = default(TValue);
            if (typeof(TValue) == typeof(string)) ret = (TValue)(object)"";
            return (TValue)this.DebugValues.ValueOrDefault(adr.Tag, ret);
        }
        string GetDebugValueStr(IOpcAdr adr)
            => this.DebugValues.ValueOrDefault(adr.Tag)?.ToString() ?? "";



        /// <summary>
        /// In server mode this reads from the device (OPC_DS_DEVICE) using the handle from Init. A
        /// tag that Init did not register throws KeyNotFoundException, which the catch reports as a
        /// read error. Callers must check the return value before trusting value.
        /// </summary>
        public bool Read<TValue>(OpcAdr<TValue> adr, out TValue value)
        {
            value = default(TValue);
            try
            {
                if (this.IsDebug.Not())
                {
                    if (this.Server.SyncRead(OpcRcw.Da.OPCDATASOURCE.OPC_DS_DEVICE, this.ServerHandles[adr.Tag], out value).Not())
                    {
                        Err.Common.SetErr(this.Name, $"データ読み込みエラー " + adr.FullName);
                        return false;
                    }
                }
                else value = this.GetDebugValue(adr);
                if (adr.IgnoreLog.Not())
                    Log.Add(this.Name, $"Read {adr.FullName}={value}");
                return true;
            }
            catch(Exception e)
            {
                Err.Common.SetErr(this.Name, $"データ読み込みエラー " + adr.FullName, e);
                return false;
            }
        }
        public bool Write<TValue>(OpcAdr<TValue> adr, TValue value)
        {
            try
            {
                // Checked first, so a read-only address is rejected before anything is logged or
                // sent to the server.
                if(adr.CanWrite.Not())
                {
                    Err.Common.SetErr(this.Name, "書き込みできません。");
                    return false;
                }
                // The log line is written before the write is attempted, so a failed write still
                // shows up in the log.
                if (adr.IgnoreLog.Not())
                    Log.Add(this.Name, $"Write {adr.FullName}={value}");
                if (this.IsDebug.Not())
                {
                    if (this.Server.SyncWrite(this.ServerHandles[adr.Tag], value).Not())
                    {
                        Err.Common.SetErr(this.Name, $"データ書き込みエラー " + adr.FullName);
                        return false;
                    }
                }
                else this.SetDebugValue(adr, value);
                return true;
            }
            catch (Exception e)
            {
                Err.Common.SetErr(this.Name, $"データ書き込みエラー " + adr.FullName, e);
                return false;
            }
        }

        /// <summary>
        /// Unlike Read, this does no device read and no error reporting. It returns whatever the
        /// server holds for the client handle.
        /// </summary>
        public TValue Get<TValue>(OpcAdr<TValue> adr)
        {
            if (this.IsDebug)
                return this.GetDebugValue(adr);
            return this.Server.GetValue<TValue>(adr.ClientHandle);
        }

        /// <summary>
        /// Null values become "", so the name/value list never contains null.
        /// </summary>
        string GetStr(IOpcAdr adr)
        {
            if (this.IsDebug)
                return this.GetDebugValueStr(adr);
            return this.Server.GetValue<object>(adr.ClientHandle)?.ToString() ?? "";
        }
        
        /// <summary>
        /// In debug mode there are never error addresses, and HasAllValues is always true.
        /// </summary>
        public List<IOpcAdr> GetErrorAdrs()
        {
            if (this.IsDebug) return new List<IOpcAdr>();
            return this.Adrs.Where(x => this.Server.IsError(x.ClientHandle)).ToList();
        }
        public bool HasAllValues
        {
            get
            {
                if (this.IsDebug) return true;
                return this.Adrs.All(x => this.Server.HasValue(x.ClientHandle));
            }
        }
        /// <summary>
        /// Pairs each address's FullName with its current value as text, in the order of Adrs.
        /// </summary>
        public virtual KeyValueList<string, string> GetNameAndValues()
            => Skin.ExceptionIgnore(() => KeyValueList.New(
                this.Adrs.Select(
                    adr => KeyValuePair.New(
                        adr.FullName, this.GetStr(adr)))));
    }
}
