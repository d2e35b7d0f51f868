// Stand-in for the server's consumables and spare parts (SearchDwhExpendablePartsInfos, StoreOrRetrieveExpendableParts,
// UpdateExpendablePartsInfo, CheckExpendablePartsInfoEditedDate, DeleteExpendablePartsInfo, GetExpendablePartsSpecPdfFile):
// the parts of expendable_parts.tsv (one row a part, tab-separated), each owned by the user who registered it; only its owner
// stores, retrieves, edits or deletes it. A part's spec PDF is the file expendable_spec_<SpecPdfFileId>.pdf of the data folder.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.ServiceModel;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.ServiceArgses;

namespace KmcServer
{
    public partial interface IMainServiceContract
    {
        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/SearchDwhExpendablePartsInfos", ReplyAction = MainServiceNs.Ns + "/IMainService/SearchDwhExpendablePartsInfosResponse")]
        List<ExpendablePartsInfo> SearchDwhExpendablePartsInfos(string loginKey, ExpendablePartsInfoSearchCondition condition);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/StoreOrRetrieveExpendableParts", ReplyAction = MainServiceNs.Ns + "/IMainService/StoreOrRetrieveExpendablePartsResponse")]
        StoreOrRetrieveExpendablePartsResult StoreOrRetrieveExpendableParts(string loginKey, StoreOrRetrieveExpendablePartsArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/UpdateExpendablePartsInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/UpdateExpendablePartsInfoResponse")]
        UpdateExpendablePartsInfoResult UpdateExpendablePartsInfo(string loginKey, UpdateExpendablePartsInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/CheckExpendablePartsInfoEditedDate", ReplyAction = MainServiceNs.Ns + "/IMainService/CheckExpendablePartsInfoEditedDateResponse")]
        CheckExpendablePartsInfoEditedDateResult CheckExpendablePartsInfoEditedDate(string loginKey, CheckExpendablePartsInfoEditedDateArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/DeleteExpendablePartsInfo", ReplyAction = MainServiceNs.Ns + "/IMainService/DeleteExpendablePartsInfoResponse")]
        DeleteExpendablePartsInfoResult DeleteExpendablePartsInfo(string loginKey, DeleteExpendablePartsInfoArgs args);

        [OperationContract(Action = MainServiceNs.Ns + "/IMainService/GetExpendablePartsSpecPdfFile", ReplyAction = MainServiceNs.Ns + "/IMainService/GetExpendablePartsSpecPdfFileResponse")]
        List<byte> GetExpendablePartsSpecPdfFile(string loginKey, GetExpendablePartsSpecPdfFileArgs args);
    }

    public partial class MainService
    {
        const string PartsFile = "expendable_parts.tsv";

        public List<ExpendablePartsInfo> SearchDwhExpendablePartsInfos(string loginKey, ExpendablePartsInfoSearchCondition condition)
        {
            Get(loginKey);
            lock (PartsFile)
                return ReadParts().Where(x => (condition?.Keys ?? new List<ExpectablePartsKey>()).Any(k => k.Contains(x))).ToList();
        }

        public StoreOrRetrieveExpendablePartsResult StoreOrRetrieveExpendableParts(string loginKey, StoreOrRetrieveExpendablePartsArgs args)
        {
            var user = Get(loginKey).User.Id;
            lock (PartsFile)
            {
                var parts = ReadParts();
                var info = parts.FirstOrDefault(x => x.Id == args.ExpendableId);
                if (info == null) return new StoreOrRetrieveExpendablePartsResult { Err = StoreOrRetrieveExpendablePartsErr.NotFound };
                if (!info.IsSameUser(user)) return new StoreOrRetrieveExpendablePartsResult { Err = StoreOrRetrieveExpendablePartsErr.Improper, LatestInfo = info };
                var stock = info.Stock + (args.IsStoring ? args.Count : -args.Count);
                // More out than in stock, or past the most a part can hold: nothing is booked, the stock is sent back
                if (args.Count <= 0 || !info.StockRange.Contains(stock))
                    return new StoreOrRetrieveExpendablePartsResult { Err = StoreOrRetrieveExpendablePartsErr.LackAppend, LatestInfo = info };
                info.Stock = stock;
                info.LastEditedDate = DateTimeOffset.Now;
                WriteParts(parts);
                return new StoreOrRetrieveExpendablePartsResult { Err = StoreOrRetrieveExpendablePartsErr.None, LatestInfo = info };
            }
        }

        public UpdateExpendablePartsInfoResult UpdateExpendablePartsInfo(string loginKey, UpdateExpendablePartsInfoArgs args)
        {
            var user = Get(loginKey).User.Id;
            lock (PartsFile)
            {
                var parts = ReadParts();
                var info = args.Info;
                var old = parts.FirstOrDefault(x => x.Id == info.Id);
                if (!args.IsNewInfo && old == null) return new UpdateExpendablePartsInfoResult { Err = UpdateExpendablePartsInfoErr.NotFound };
                if (!info.IsSameUser(user) || (old != null && !old.IsSameUser(user)))
                    return new UpdateExpendablePartsInfoResult { Err = UpdateExpendablePartsInfoErr.IndeterminateEditInfo };
                if (info.HasNewSpecPdfFile)
                {
                    if (!args.HasSpecFileBinary) return new UpdateExpendablePartsInfoResult { Err = UpdateExpendablePartsInfoErr.NoSpecPdfFileFound };
                    info.SpecPdfFileId = Guid.NewGuid().ToString("N");
                    File.WriteAllBytes(SpecPath(info.SpecPdfFileId), args.SpecPdfFileBytes);
                }
                info.LastEditedDate = DateTimeOffset.Now;
                parts.RemoveAll(x => x.Id == info.Id);
                parts.Add(info);
                WriteParts(parts);
                return new UpdateExpendablePartsInfoResult { Err = UpdateExpendablePartsInfoErr.None, LatestInfo = info };
            }
        }

        public CheckExpendablePartsInfoEditedDateResult CheckExpendablePartsInfoEditedDate(string loginKey, CheckExpendablePartsInfoEditedDateArgs args)
        {
            Get(loginKey);
            lock (PartsFile)
            {
                var info = ReadParts().FirstOrDefault(x => x.Id == args.ExpendableId);
                if (info == null) return new CheckExpendablePartsInfoEditedDateResult { Err = CheckExpendablePartsInfoEditedDateErr.ExpendableDataNotFound };
                return new CheckExpendablePartsInfoEditedDateResult
                {
                    Err = info.LastEditedDate == args.CurrentLastEditedDate ? CheckExpendablePartsInfoEditedDateErr.None : CheckExpendablePartsInfoEditedDateErr.LastEditedDateDiff,
                    LatestInfo = info,
                };
            }
        }

        public DeleteExpendablePartsInfoResult DeleteExpendablePartsInfo(string loginKey, DeleteExpendablePartsInfoArgs args)
        {
            var user = Get(loginKey).User.Id;
            lock (PartsFile)
            {
                var parts = ReadParts();
                var info = parts.FirstOrDefault(x => x.Id == args.ExpendableId);
                if (info == null) return new DeleteExpendablePartsInfoResult { Err = DeleteExpendablePartsInfoErr.NotFound };
                if (!info.IsSameUser(user)) return new DeleteExpendablePartsInfoResult { Err = DeleteExpendablePartsInfoErr.Improper };
                parts.Remove(info);
                WriteParts(parts);
                if (info.SpecPdfFileId != "" && File.Exists(SpecPath(info.SpecPdfFileId))) File.Delete(SpecPath(info.SpecPdfFileId));
                return new DeleteExpendablePartsInfoResult { Err = DeleteExpendablePartsInfoErr.None };
            }
        }

        public List<byte> GetExpendablePartsSpecPdfFile(string loginKey, GetExpendablePartsSpecPdfFileArgs args)
        {
            Get(loginKey);
            lock (PartsFile)
            {
                var info = ReadParts().FirstOrDefault(x => x.Id == args.ExpendableId && x.SpecPdfFileId == args.FileId);
                return info == null || !File.Exists(SpecPath(info.SpecPdfFileId)) ? new List<byte>() : File.ReadAllBytes(SpecPath(info.SpecPdfFileId)).ToList();
            }
        }

        string SpecPath(string fileId) => Path.Combine(Store.Dir, "expendable_spec_" + Path.GetFileName(fileId) + ".pdf");

        // # Id UserId PartsName PartsMaker PartsNo Cost CurrencySymbol Stock StockShortageThreshold Country Company Factory WarehouseName
        //   WarehouseCode WarehouseManagerMailAddress TargetMcIds(|) SpecPdfFileId SpecPdfFileName SupplierName SupplierTell SupplierMailAddress
        //   ComplementaryMcIds(|) LastEditedDate
        List<ExpendablePartsInfo> ReadParts()
        {
            var path = Path.Combine(Store.Dir, PartsFile);
            if (!File.Exists(path)) return new List<ExpendablePartsInfo>();
            return File.ReadAllLines(path).Where(x => x.Trim().Length > 0 && !x.StartsWith("#")).Select(x => x.Split('\t')).Select(r => new ExpendablePartsInfo
            {
                Id = r[0], UserId = r[1], PartsName = r[2], PartsMaker = r[3], PartsNo = r[4],
                Cost = double.Parse(r[5], CultureInfo.InvariantCulture), CurrencySymbol = r[6],
                Stock = int.Parse(r[7]), StockShortageThreshold = int.Parse(r[8]),
                Country = r[9], Company = r[10], Factory = r[11], WarehouseName = r[12], WarehouseCode = r[13], WarehouseManagerMailAddress = r[14],
                TargetMcIdsStr = r[15], SpecPdfFileId = r[16], SpecPdfFileName = r[17], SupplierName = r[18], SupplierTell = r[19], SupplierMailAddress = r[20],
                ComplementaryMcIdsStr = r[21], LastEditedDate = DateTimeOffset.Parse(r[22], CultureInfo.InvariantCulture),
            }).ToList();
        }

        void WriteParts(List<ExpendablePartsInfo> parts)
        {
            var path = Path.Combine(Store.Dir, PartsFile);
            var header = File.Exists(path) ? File.ReadAllLines(path).TakeWhile(x => x.StartsWith("#")).ToList() : new List<string>();
            File.WriteAllLines(path, header.Concat(parts.Select(x => string.Join("\t", x.Id, x.UserId, x.PartsName, x.PartsMaker, x.PartsNo,
                x.Cost.ToString(CultureInfo.InvariantCulture), x.CurrencySymbol, x.Stock, x.StockShortageThreshold, x.Country, x.Company, x.Factory,
                x.WarehouseName, x.WarehouseCode, x.WarehouseManagerMailAddress, x.TargetMcIdsStr, x.SpecPdfFileId, x.SpecPdfFileName,
                x.SupplierName, x.SupplierTell, x.SupplierMailAddress, x.ComplementaryMcIdsStr, x.LastEditedDate.ToString("o", CultureInfo.InvariantCulture)))));
        }
    }
}
