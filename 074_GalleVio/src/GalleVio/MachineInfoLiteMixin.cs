/*
 * Extends machine-info types with three groups of helpers. The first is INI byte serialization of
 * MachineInfoLite lists through one shared IniFlow layout. The second is cascading location
 * pickers over IMachineFullName items that narrow country, company, factory, building and line,
 * each taking the upper-level choices as filters. The third is per-item helpers that format
 * location text, copy fields, and test removal or disposal dates against a fixed default date.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace GalleVio
{
    /// <summary>
    /// 機械情報に機能を追加するMixin
    /// </summary>
    public static class MachineInfoLiteMixin
    {
        /// <summary>
        /// FromBytes and ToBytes both build their flow here, so reading and writing share the
        /// section "MachineInfoKey" and the list key "Item". Changing either name would stop
        /// previously written bytes from being read back.
        /// </summary>
        private static IniFlow<List<MachineInfoLite>> CreateFlow(this List<MachineInfoLite> items)
        {
            var flow = new IniFlow<List<MachineInfoLite>>(items);
            flow.AddSection("MachineInfoKey");
            flow.AddConfigList(items,"Item");
            return flow;
        }
        #region シリアライズ

        /// <summary>
        /// 設定データから生成
        /// </summary>
        /// <param name="items"></param>
        /// <param name="bytes"></param>
        public static void FromBytes(this List<MachineInfoLite> items, byte[] bytes)
        {
            var ini = new IniOnMemory();
            ini.FromBytes(bytes);
            // The flow is bound to the caller's list, so reading fills that list in place instead
            // of returning a new one.
            items.CreateFlow().Read(ini);
        }

        /// <summary>
        /// 設定データに変換
        /// </summary>
        /// <param name="items"></param>
        /// <returns></returns>
        public static byte[] ToBytes(this IEnumerable<MachineInfoLite> items)
        {
            var ini = new IniOnMemory();
            // ToList turns any sequence into a list because the flow is typed on
            // List<MachineInfoLite>; Write is then called with its all flag set to true.
            items.ToList().CreateFlow().Write(ini,true);
            return ini.ToBytes();
        }
        #endregion

        #region IMachineInfoLite

        /// <summary>
        /// 国・会社・工場IDに対する建屋リストを取得する
        /// </summary>
        /// <param name="items"></param>
        /// <param name="country"></param>
        /// <param name="company"></param>
        /// <param name="factory"></param>
        /// <returns></returns>
        public static List<string> GetBuildings(this IEnumerable<IMachineFullName> items, string country, string company, string factory)
        {
            // The three upper levels are matched with exact, case-sensitive string equality, so
            // the same building name under a different country is excluded. RemoveOverlap is then
            // applied to the collected names.
            return items.Where(x => x.Company == company && x.Factory == factory && x.Country == country).Select(x => x.Building).ToList().RemoveOverlap();
        }

        /// <summary>
        /// 会社リストを取得
        /// </summary>
        /// <param name="items"></param>
        /// <param name="country"></param>
        /// <returns></returns>
        public static List<string> GetCompanys(this IEnumerable<IMachineFullName> items, string country)
        {
            return items.Where(x => x.Country == country).Select(x => x.Company).ToList().RemoveOverlap();
        }

        /// <summary>
        /// 国リストを取得
        /// </summary>
        /// <param name="items"></param>
        /// <returns></returns>
        public static List<string> GetCountry(this IEnumerable<IMachineFullName> items)
        {
            // Unlike the other pickers, this one drops null or empty countries after
            // RemoveOverlap, so machines without a country add no blank entry.
            var ret = items.Select(x => x.Country).ToList().RemoveOverlap(); ;
            ret.RemoveAll(x => x.IsNullOrEmpty());
            return ret;
        }

        /// <summary>
        /// 会社IDに対する工場リストを取得する
        /// </summary>
        /// <param name="items"></param>
        /// <param name="country"></param>
        /// <param name="company"></param>
        /// <returns></returns>
        public static List<string> GetFactorys(this IEnumerable<IMachineFullName> items, string country, string company)
        {
            return items.Where(x => x.Company == company && x.Country == country).Select(x => x.Factory).ToList().RemoveOverlap();
        }

        /// <summary>
        /// ラインリストを取得します。
        /// </summary>
        /// <param name="items"></param>
        /// <param name="company"></param>
        /// <param name="factory"></param>
        /// <param name="building"></param>
        /// <returns></returns>
        public static List<string> GetLines(this IEnumerable<IMachineFullName> items, string country, string company, string factory, string building)
        {
            return items.Where(x => x.Country == country && x.Company == company && x.Factory == factory && x.Building == building)
                .Select(x => x.LineName).ToList().RemoveOverlap();
        }

        /// <summary>
        /// MCの配置文字列を取得する。
        /// スタンドアロン制御ソフトはMCIDが不明なので。
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public static string McLocationStr(this IMachineFullName item, string sep = ",")
        {
            // Parts are gathered in country, company, factory, building, line order, and null or
            // empty ones are skipped. For example, country "JP", an empty company and factory "F1"
            // give "JP,F1", and an item with every part empty gives "".
            var ss = new List<string>();
            if (item.Country.IsNullOrEmpty().Not())
            {
                ss.Add(item.Country);
            }
            if (item.Company.IsNullOrEmpty().Not())
            {
                ss.Add(item.Company);
            }
            if (item.Factory.IsNullOrEmpty().Not())
            {
                ss.Add(item.Factory);
            }
            if (item.Building.IsNullOrEmpty().Not())
            {
                ss.Add(item.Building);
            }
            if (item.LineName.IsNullOrEmpty().Not())
            {
                ss.Add(item.LineName);
            }
            if (ss.Count > 0)
            {
                return ss.JoinStr(sep);
            }
            return "";
        }
        /// <summary>
        /// 在籍ブラウザのリスト等に出したいMCの名称
        /// </summary>
        /// <param name="item"></param>
        /// <param name="sep"></param>
        /// <returns></returns>
        public static string McStr(this IMachineFullName item, string sep = ",")
        {
            var ss = new List<string>();
            string str1 = item.McLocationStr(sep);
            // The location is tested with IsNullOrWhiteSpace but Name with IsNullOrEmpty. Location
            // "JP,F1" with name "M1" gives "JP,F1,M1", and an item with only a name gives just the
            // name.
            if (str1.IsNullOrWhiteSpace().Not())
            {
                ss.Add(str1);
            }
            if (item.Name.IsNullOrEmpty().Not())
            {
                ss.Add(item.Name);
            }
            if (ss.Count > 0)
            {
                return ss.JoinStr(sep);
            }
            return "";
        }

        /// <summary>
        /// 1つのMC情報のダウンキャスト
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public static MachineInfoLite ToMcInfoLite(this IMachineInfoLite item)
        {
            // Builds a new MachineInfoLite holding only the listed members of the source, so
            // anything else the concrete source type carries is left behind.
            return new MachineInfoLite()
            {
                McId = item.McId,
                Country = item.Country,
                Company = item.Company,
                Factory = item.Factory,
                Building = item.Building,
                LineName = item.LineName,
                Name = item.Name,
                MajorType = item.MajorType,
                IsDisable = item.IsDisable,
                PcRemovalDate = item.PcRemovalDate,
                MachineDisposalDate = item.MachineDisposalDate,
            };
        }

        /// <summary>
        /// 日付規定値。
        /// システム内で日付の規定値として 2000/1/1 を使っている。
        /// </summary>
        public static DateTimeOffset DefaultDate
        {
            get
            {
                // Each get builds a fresh value, and IsPcRemoval and IsMachineDisposal treat any
                // date at or before it as unset.
                return new DateTimeOffset(2000, 1, 1, 0, 0, 0, 0.Hour());
            }
        }

        /// <summary>
        /// 台帳剥奪済みかどうか
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public static bool IsPcRemoval(this IMachineInfoLite item)
        {
           // Only a date strictly later than DefaultDate counts as removed. A date equal to it, or
           // earlier such as default(DateTimeOffset), reads as not removed.
           return item.PcRemovalDate > DefaultDate;
        }

        /// <summary>
        /// 廃棄済みかどうか
        /// </summary>
        /// <param name="item"></param>
        /// <returns></returns>
        public static bool IsMachineDisposal(this IMachineInfoLite item)
        {
            // Uses the same strictly-later rule as IsPcRemoval, applied to the disposal date.
            return item.MachineDisposalDate > DefaultDate;
        }

        #endregion IMachineInfoLite

        /// <summary>
        /// IMCFullNameの中にあるデータだけコピーする
        /// </summary>
        /// <param name="dest"></param>
        /// <param name="src"></param>
        public static void CopyMachineFullNameFrom(this IMachineFullName dest, IMachineFullName src)
        {
            // Copies the five location levels and Name only; every other member of dest is left as
            // it is.
            dest.Country = src.Country;
            dest.Company = src.Company;
            dest.Factory = src.Factory;
            dest.Building = src.Building;
            dest.LineName = src.LineName;
            dest.Name = src.Name;
        }
    }
}
