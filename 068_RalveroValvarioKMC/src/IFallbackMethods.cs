/*
 * Declares operations that each take the login key as a plain string plus a request object: they
 * read queued callback notifications, report remote camera capture and completion, push machine
 * state, and query transfer robot schedules, machine keys and transfer links.
 */
using System.Collections.Generic;

using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.TransferRobots;
using GalleVio.SqlServerModel;
using GalleVio.Mobile;

namespace Ralvero.Valvario.KMC
{
    public interface IFallbackMethods
    {
        /// <summary>
        /// Each notification comes back as a raw byte array, the same form that the callback
        /// contract's Notify method receives.
        /// </summary>
        List<byte[]> GetCallbackNotifications2(string loginKey, GetCallbackNotificationsArgs args);
        void NotifyRemoteCameraCapture(string loginKey, NotifyRemoteCameraCaptureArgs args);
        void NotifyRemoteCameraComplete(string loginKey, NotifyRemoteCameraCompleteArgs args);
        void SetMcRealtimeState(string loginKey, McReaitimeState state);
        void SetMcStateDetails(string loginKey, McStateDetail det);
        TransferRobotScheduleInfos GetTransferRobotScheduleInfos(string loginKey, GetTransferRobotScheduleInfosArgs args);
        List<MachineInfoKey> GetMcKeyListWithMcArgs(string loginKey, GetMcArgs args);
        List<TransferLinkInfo> SearchTransferLinkInfo(string loginKey, SearchTransferLinkInfoArgs args);
    }
}
