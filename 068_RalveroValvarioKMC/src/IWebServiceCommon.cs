/*
 * Declares a disposable service client that reports its connection state and can log in again when
 * disconnected. It also checks whether a software update is needed, and compares, reads or
 * searches files held on the server.
 */
using System;
using System.Collections.Generic;


using GalleVio;
using GalleVio.ServiceArgses;
using GalleVio.TransferRobots;
using GalleVio.SqlServerModel;

namespace Ralvero.Valvario.KMC
{
    public interface IWebServiceCommon:IDisposable
    {
        GetSoftUpdateNeedResult GetSoftUpdateNeed(GetSoftUpdateNeedArgs args);

        bool IsConnected { get; }

        void ReloginIfDisconnected();

        ICollection<ServerFileCompareAndReadData> CompareAndReadFiles(ICollection<ClientFileInfo> fileInfos, string rootFolder, bool isRedirect = false, bool writeFileOnly = false);

        List<ServerFileInfo> SearchFileInfos(string path, bool isRedirect = false, bool recursive = false);
    }
}
