// Stand-in for the server's master tables of the hob cutting-condition calculator (part 040): the target cutter
// temperatures, the hob expressions and the roughing targets, the rows of their files.
using System.Collections.Generic;
using System.ServiceModel;
using GalleVio.SqlServerModel;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllTargetCutterTempInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllTargetCutterTempInfosResponse")]
        List<TargetCutterTempInfo> GetAllTargetCutterTempInfos(string loginKey);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllHobExpressionInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllHobExpressionInfosResponse")]
        List<HobExpressionInfo> GetAllHobExpressionInfos(string loginKey);
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetAllRoughCutTargetInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/GetAllRoughCutTargetInfosResponse")]
        List<RoughCutTargetInfo> GetAllRoughCutTargetInfos(string loginKey);
    }

    public partial class MainService
    {
        public List<TargetCutterTempInfo> GetAllTargetCutterTempInfos(string loginKey) { Get(loginKey); return ReadRecords<TargetCutterTempInfo>("target_cutter_temp_infos.csv"); }
        public List<HobExpressionInfo> GetAllHobExpressionInfos(string loginKey) { Get(loginKey); return ReadRecords<HobExpressionInfo>("hob_expression_infos.csv"); }
        public List<RoughCutTargetInfo> GetAllRoughCutTargetInfos(string loginKey) { Get(loginKey); return ReadRecords<RoughCutTargetInfo>("rough_cut_target_infos.csv"); }
    }
}
