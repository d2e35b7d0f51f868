using System;
using System.Collections.Generic;
using GalleVio;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using GalleVio.TransferRobots;
using Ralvero.Common.Data;
using Ralvero.Valvario.KMC.MainServiceReference;

namespace Ralvero.Valvario.KMC
{
    /// <summary>
    /// The client of the fallback server (the machine-side server that stands in while the main server cannot be
    /// reached): the same service at that address, limited to the calls of IFallbackMethods.
    /// </summary>
    public class FallbackClient : IFallbackMethods
    {
        public FallbackClient(string ipAddress, MachineInfoLite mcInfo, bool open)
        {
            var address = ipAddress.StartsWith("http", StringComparison.OrdinalIgnoreCase) ? ipAddress : "http://" + ipAddress;
            Address = address.TrimEnd('/') + "/Ralvero.Valvario.KMS.MainService.svc";
            McInfo = mcInfo;
            if (open)
                Open();
        }

        public string Address { get; }
        public MachineInfoLite McInfo { get; }
        MainServiceClient Client { get; set; }
        public bool IsConnected { get; private set; }

        void Open()
        {
            Client = new MainServiceClient("MainService_EndPoint", Address);
            Client.Open();
        }

        /// <summary>IsConnected follows whether the server answers.</summary>
        public void TestCommunication()
        {
            try
            {
                Client.TestCommunication();
                IsConnected = true;
            }
            catch (Exception x)
            {
                IsConnected = false;
                Log.Add(nameof(FallbackClient), x.Message);
            }
        }

        public void Term()
        {
            IsConnected = false;
            try
            {
                Client?.Close();
            }
            catch
            {
                Client?.Abort();
            }
            Client = null;
        }

        T Call<T>(Func<T> func)
        {
            try
            {
                var ret = func();
                IsConnected = true;
                return ret;
            }
            catch
            {
                IsConnected = false;
                throw;
            }
        }

        public List<byte[]> GetCallbackNotifications2(string loginKey, GetCallbackNotificationsArgs args) => Call(() => Client.GetCallbackNotifications2(loginKey, args));
        public void NotifyRemoteCameraCapture(string loginKey, NotifyRemoteCameraCaptureArgs args) => Call(() => { Client.NotifyRemoteCameraCapture(loginKey, args); return true; });
        public void NotifyRemoteCameraComplete(string loginKey, NotifyRemoteCameraCompleteArgs args) => Call(() => { Client.NotifyRemoteCameraComplete(loginKey, args); return true; });
        public void SetMcRealtimeState(string loginKey, McReaitimeState state) => Call(() => { Client.SetMcRealtimeState(loginKey, state); return true; });
        public void SetMcStateDetails(string loginKey, McStateDetail det) => Call(() => { Client.SetMcStateDetails(loginKey, det); return true; });
        public TransferRobotScheduleInfos GetTransferRobotScheduleInfos(string loginKey, GetTransferRobotScheduleInfosArgs args) => Call(() => Client.GetTransferRobotScheduleInfos(loginKey, args));
        public List<MachineInfoKey> GetMcKeyListWithMcArgs(string loginKey, GetMcArgs args) => Call(() => Client.GetMcKeyListWithMcArgs(loginKey, args));
        public List<TransferLinkInfo> SearchTransferLinkInfo(string loginKey, SearchTransferLinkInfoArgs args) => Call(() => Client.SearchTransferLinkInfo(loginKey, args));
    }
}
