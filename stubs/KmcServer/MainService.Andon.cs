// Stand-in for the server's operations the andon (025) calls: the machines' pins (GetPinLocationByMcId, from
// mc_pins.csv), one machine's current state (GetMcStateDetails, from mc_states.csv), a machine's production plans of
// the dates asked (SearchProductionPlan, from the production plan files), and the floor plans' update and deletion
// (UpdateFloorPlanInfos, DeleteFloorPlanInfos: floor_plans.csv, each sent image kept as floor_plan_<id>.png).
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio;
using GalleVio.Mobile;
using GalleVio.ProductionPlans;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetPinLocationByMcId", ReplyAction = MainServiceNs.Ns + "/IMainService/GetPinLocationByMcIdResponse")]
        List<PinState> GetPinLocationByMcId(string loginKey, List<string> mcIds);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetMcStateDetails", ReplyAction = MainServiceNs.Ns + "/IMainService/GetMcStateDetailsResponse")]
        McStateDetail GetMcStateDetails(string loginKey, string mcId);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchProductionPlan", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchProductionPlanResponse")]
        ProductionPlanList SearchProductionPlan(string loginKey, ProductionPlanSearchConfig config);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateFloorPlanInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateFloorPlanInfosResponse")]
        void UpdateFloorPlanInfos(string loginKey, List<FloorPlanInfo> infos);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteFloorPlanInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteFloorPlanInfosResponse")]
        void DeleteFloorPlanInfos(string loginKey, List<string> ids);
    }

    public partial class MainService
    {
        static readonly object FloorPlansLock = new object();

        public List<PinState> GetPinLocationByMcId(string loginKey, List<string> mcIds)
        {
            Get(loginKey);
            return CsvRows(Path.Combine(Store.Dir, "mc_pins.csv")).Where(r => mcIds.Contains(r[0]))
                .Select(r => new PinState { McId = r[0], Name = r[1], Latitude = Num(r[2]), Longitude = Num(r[3]) }).ToList();
        }

        public McStateDetail GetMcStateDetails(string loginKey, string mcId)
            => GetMcStateDetailList(loginKey, new List<string> { mcId }).FirstOrDefault() ?? new McStateDetail { McId = mcId };

        public ProductionPlanList SearchProductionPlan(string loginKey, ProductionPlanSearchConfig config)
        {
            Get(loginKey);
            return PlansOf(config);
        }

        /// <summary>Adds the plans of new ids, replaces those of known ones</summary>
        public void UpdateFloorPlanInfos(string loginKey, List<FloorPlanInfo> infos)
        {
            Get(loginKey);
            lock (FloorPlansLock)
            {
                var rows = FloorPlanRows().Where(r => infos.All(x => x.Id != r[0])).ToList();
                foreach (var info in infos)
                {
                    var file = info.ImageData.Length == 0 ? "" : "floor_plan_" + info.Id + ".png";
                    if (file != "") File.WriteAllBytes(Path.Combine(Store.Dir, file), info.ImageData);
                    rows.Add(new[] { info.Id, Str(info.Center.Lat), Str(info.Center.Lng), Str(info.Width), Str(info.Height), Str(info.Angle), file,
                        info.Name.Replace(",", " "), info.UserId });
                }
                WriteFloorPlanRows(rows);
            }
        }

        public void DeleteFloorPlanInfos(string loginKey, List<string> ids)
        {
            Get(loginKey);
            lock (FloorPlansLock)
                WriteFloorPlanRows(FloorPlanRows().Where(r => !ids.Contains(r[0])).ToList());
        }

        List<string[]> FloorPlanRows() => CsvRows(Path.Combine(Store.Dir, "floor_plans.csv")).ToList();

        void WriteFloorPlanRows(List<string[]> rows)
        {
            var path = Path.Combine(Store.Dir, "floor_plans.csv");
            var header = File.ReadAllLines(path).Where(x => x.TrimStart().StartsWith("#"));
            File.WriteAllLines(path, header.Concat(rows.Select(r => string.Join(",", r))));
        }

        static string Str(double value) => value.ToString(CultureInfo.InvariantCulture);
    }
}
