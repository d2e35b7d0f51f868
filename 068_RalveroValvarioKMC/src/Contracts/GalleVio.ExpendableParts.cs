// Data contracts of the consumables and spare parts operations (SearchDwhExpendablePartsInfos, StoreOrRetrieveExpendableParts,
// UpdateExpendablePartsInfo, CheckExpendablePartsInfoEditedDate, DeleteExpendablePartsInfo, GetExpendablePartsSpecPdfFile),
// written from their use in EvlaTix.ManageSpareParts.
using System;
using System.Collections.Generic;
using GalleVio.AzureDb;

namespace GalleVio.AzureDb.SearchConditions
{
    public partial class ExpendablePartsInfoSearchCondition
    {
        public List<ExpectablePartsKey> Keys { get; set; } = new List<ExpectablePartsKey>();
    }

    /// <summary>Whose parts are searched: one owner (operator) at one factory of a company; equal keys are one search</summary>
    public class ExpectablePartsKey
    {
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string UserId { get; set; } = "";

        public string CountryCompanyFactory => $"{Country}|{Company}|{Factory}";

        /// <summary>Whether the part belongs to this key (the owner's id compared in upper case)</summary>
        public bool Contains(ExpendablePartsInfo info) =>
            info.Country == Country && info.Company == Company && info.Factory == Factory && info.IsSameUser(UserId);

        public override bool Equals(object obj) =>
            obj is ExpectablePartsKey x && x.CountryCompanyFactory == CountryCompanyFactory && x.UserId == UserId;

        public override int GetHashCode() => (CountryCompanyFactory + "|" + UserId).GetHashCode();
    }
}

namespace GalleVio.ServiceArgses
{
    public partial class StoreOrRetrieveExpendablePartsArgs
    {
        public string ExpendableId { get; set; } = "";
        public int Count { get; set; }
        /// <summary>true: stock in, false: stock out</summary>
        public bool IsStoring { get; set; }
    }

    public partial class StoreOrRetrieveExpendablePartsResult
    {
        public StoreOrRetrieveExpendablePartsErr Err { get; set; }
        public ExpendablePartsInfo LatestInfo { get; set; }
    }

    public partial class UpdateExpendablePartsInfoArgs
    {
        public bool IsNewInfo { get; set; }
        public ExpendablePartsInfo Info { get; set; }
        public byte[] SpecPdfFileBytes { get; set; } = new byte[] { };
        public bool HasSpecFileBinary => SpecPdfFileBytes != null && SpecPdfFileBytes.Length > 0;
    }

    public partial class UpdateExpendablePartsInfoResult
    {
        public UpdateExpendablePartsInfoErr Err { get; set; }
        public ExpendablePartsInfo LatestInfo { get; set; }
        public bool IsOk => Err == UpdateExpendablePartsInfoErr.None;
    }

    public partial class CheckExpendablePartsInfoEditedDateArgs
    {
        public string ExpendableId { get; set; } = "";
        public DateTimeOffset CurrentLastEditedDate { get; set; }
    }

    public partial class CheckExpendablePartsInfoEditedDateResult
    {
        public CheckExpendablePartsInfoEditedDateErr Err { get; set; }
        public ExpendablePartsInfo LatestInfo { get; set; }
        public bool IsOk => Err == CheckExpendablePartsInfoEditedDateErr.None;
    }

    public partial class DeleteExpendablePartsInfoArgs
    {
        public string ExpendableId { get; set; } = "";
    }

    public partial class DeleteExpendablePartsInfoResult
    {
        public DeleteExpendablePartsInfoErr Err { get; set; }
    }

    public partial class GetExpendablePartsSpecPdfFileArgs
    {
        public string ExpendableId { get; set; } = "";
        public string FileId { get; set; } = "";
    }
}
