// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.Callbacks
{
    public partial class TransferRobotUpdateInfo : Ralvero.Common.Data.ConfigBase
    {
        /// <summary>Sent by the fallback server's poller, not pushed by the main server.</summary>
        public bool IsFallbackNotify { get; set; }

        private Ralvero.Common.Data.IniFlow<TransferRobotUpdateInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<TransferRobotUpdateInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class RobotMcLinkNotification : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<RobotMcLinkNotification> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<RobotMcLinkNotification>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class CallbackNotifyInfo : Ralvero.Common.Data.ConfigBase
    {
        public string CallbackId { get; set; }
        public string EdgeDeviceId { get; set; }
        public string McId { get; set; }
        public GalleVio.CallbackNotifyType Type { get; set; }

        private Ralvero.Common.Data.IniFlow<CallbackNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<CallbackNotifyInfo>(this);
                flow.Add(x => x.CallbackId, "");
                flow.Add(x => x.EdgeDeviceId, "");
                flow.Add(x => x.McId, "");
                flow.Add(x => x.Type, default(GalleVio.CallbackNotifyType));
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class ChipFragAutoTuneStartCallbackNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<ChipFragAutoTuneStartCallbackNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<ChipFragAutoTuneStartCallbackNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class ConsumableResetCallbackNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<ConsumableResetCallbackNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<ConsumableResetCallbackNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class RemoteCameraCaptureCallbackNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<RemoteCameraCaptureCallbackNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<RemoteCameraCaptureCallbackNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class RemoteCameraCompleteCallbackNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<RemoteCameraCompleteCallbackNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<RemoteCameraCompleteCallbackNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class RemoteSupportWakeUpForMyMcCallbackNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<RemoteSupportWakeUpForMyMcCallbackNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<RemoteSupportWakeUpForMyMcCallbackNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class RemoteSwitchPressCallbackNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<RemoteSwitchPressCallbackNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<RemoteSwitchPressCallbackNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class ToolLifeConfigChangeNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<ToolLifeConfigChangeNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<ToolLifeConfigChangeNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class TransferRobotControlNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<TransferRobotControlNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<TransferRobotControlNotifyInfo>(this);
                flow.Add(x => x.ActionType, default(GalleVio.TransferRobots.TransferRobotControlType));
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
    public partial class TransferRobotRunMcIoTestNotifyInfo : Ralvero.Common.Data.ConfigBase
    {

        private Ralvero.Common.Data.IniFlow<TransferRobotRunMcIoTestNotifyInfo> Flow
        {
            get
            {
                var flow = new Ralvero.Common.Data.IniFlow<TransferRobotRunMcIoTestNotifyInfo>(this);
                return flow;
            }
        }
        protected override bool ReadInner(Ralvero.Common.Data.IniBase ini) => Flow.Read(ini);
        protected override bool WriteInner(Ralvero.Common.Data.IniBase ini, bool all) => Flow.Write(ini, all);
    }
}
