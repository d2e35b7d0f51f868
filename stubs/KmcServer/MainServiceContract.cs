// Stand-in for the server side of the viewer's MainService contract: the operations this stand-in answers, under the
// names, namespace and actions of Ralvero.Valvario.KMC.MainServiceReference.IMainService. An operation not listed
// here is refused by the host (no such action).
using System.Collections.Generic;
using System.ServiceModel;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;

namespace KmcServer
{
    public static class MainServiceNs
    {
        public const string Ns = "http://Ralvero.Valvario.KMS";
    }

    [ServiceContract(Name = "IMainService", Namespace = MainServiceNs.Ns)]
    public partial interface IMainServiceContract
    {

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/TestCommunication", ReplyAction = MainServiceNs.Ns + "/IMainService/TestCommunicationResponse")]
        void TestCommunication();

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/Login", ReplyAction = MainServiceNs.Ns + "/IMainService/LoginResponse")]
        string Login(LoginArgs loginArgs);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/LoginWithPassword", ReplyAction = MainServiceNs.Ns + "/IMainService/LoginWithPasswordResponse")]
        string LoginWithPassword(LoginArgs loginArgs, string password);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/Logout", ReplyAction = MainServiceNs.Ns + "/IMainService/LogoutResponse")]
        void Logout(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetDbMasterId", ReplyAction = MainServiceNs.Ns + "/IMainService/GetDbMasterIdResponse")]
        string GetDbMasterId(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetServerInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/GetServerInfoResponse")]
        ServerInfo GetServerInfo(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetIsInternalConnection", ReplyAction = MainServiceNs.Ns + "/IMainService/GetIsInternalConnectionResponse")]
        bool GetIsInternalConnection(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetUserLocation", ReplyAction = MainServiceNs.Ns + "/IMainService/GetUserLocationResponse")]
        AdminInfo GetUserLocation(string loginKey);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SetAccessLevel", ReplyAction = MainServiceNs.Ns + "/IMainService/SetAccessLevelResponse")]
        void SetAccessLevel(string loginKey, AccessLevelSetInfo accessLevelSetInfo);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcKeyListWithMcArgs", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcKeyListWithMcArgsResponse")]
        List<MachineInfoKey> GetMcKeyListWithMcArgs(string loginKey, GetMcArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcInfoLites", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcInfoLitesResponse")]
        List<MachineInfoLite> GetMcInfoLites(string loginKey, GetMcLiteArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhProcessRecord", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhProcessRecordResponse")]
        SearchResult<ProcessRecord> SearchDwhProcessRecord(string loginKey, ProcessRecordSearchCondition condition, int limit, int offset);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateDwhProcessRecords", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateDwhProcessRecordsResponse")]
        void UpdateDwhProcessRecords(string loginKey, List<ProcessRecord> items);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetDisableAppMenuIds2", ReplyAction = MainServiceNs.Ns + "/IMainService/GetDisableAppMenuIds2Response")]
        List<string> GetDisableAppMenuIds2(string loginKey, List<string> menuIds);
    }
}
