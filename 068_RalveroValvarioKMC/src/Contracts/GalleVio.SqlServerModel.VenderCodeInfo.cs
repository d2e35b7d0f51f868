// Members of the VenderCodeInfo data contract (GetVenderCodeInfos, UpdateVenderCodeInfos), written from their use in
// the vendor code plug-in (part 032) and the production load forecast (063): a vendor code, the location level it
// stands for with that location, and up to ten machines of the location as its typical machines.
using System.Collections.Generic;
using System.Linq;

namespace GalleVio.SqlServerModel
{
    public partial class VenderCodeInfo
    {
        public string UserId { get; set; } = "";
        public string VenderCode { get; set; } = "";
        public McLocationCategoryType McLocationCategoryType { get; set; }
        public string Country { get; set; } = "";
        public string Company { get; set; } = "";
        public string Factory { get; set; } = "";
        public string Building { get; set; } = "";
        public string Line { get; set; } = "";
        public List<string> TypicalMcIds { get; set; } = new List<string>();

        /// <summary>The location's name at one level</summary>
        public string this[McLocationCategoryType type]
        {
            get
            {
                switch (type)
                {
                    case McLocationCategoryType.Country: return Country;
                    case McLocationCategoryType.Company: return Company;
                    case McLocationCategoryType.Factory: return Factory;
                    case McLocationCategoryType.Building: return Building;
                    default: return Line;
                }
            }
            set
            {
                switch (type)
                {
                    case McLocationCategoryType.Country: Country = value; break;
                    case McLocationCategoryType.Company: Company = value; break;
                    case McLocationCategoryType.Factory: Factory = value; break;
                    case McLocationCategoryType.Building: Building = value; break;
                    default: Line = value; break;
                }
            }
        }

        public VenderCodeInfo Clone()
        {
            var ret = (VenderCodeInfo)MemberwiseClone();
            ret.TypicalMcIds = TypicalMcIds?.ToList() ?? new List<string>();
            return ret;
        }

        /// <summary>Same code, level and location (the typical machines are drawn anew at each check)</summary>
        public override bool Equals(object obj) =>
            obj is VenderCodeInfo x && x.VenderCode == VenderCode && x.McLocationCategoryType == McLocationCategoryType
            && x.Country == Country && x.Company == Company && x.Factory == Factory && x.Building == Building && x.Line == Line;

        public override int GetHashCode() => (VenderCode ?? "").GetHashCode();
    }
}
