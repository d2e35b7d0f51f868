/*
 * Maps the Gas enum to its metadata through one EnumInfo instance: Key and Name read each member's
 * key and display name, FromString searches GetAll for a member whose key or name matches the
 * text, and GetGases picks the gases offered for a machine family.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using System.Collections.Generic;

namespace GalleVio
{
    /// <summary>
    /// ガスのMixIn
    /// </summary>
    public static class GasMixIn
    {
        private static EnumInfo<Gas> Info { get; } =
            new EnumInfo<Gas>();


        /// <summary>
        /// 文字列から取得する
        /// </summary>
        /// <param name="s"></param>
        /// <returns></returns>
        public static Gas FromString(string s)
        {
            foreach (Gas gas in GetAll())
            {
                // Key is tested before Name on each member, so the first member in GetAll order
                // that matches either one wins. Text that matches no member falls through to
                // Gas.None.
                if (Key(gas).EqualsIgnoreCase(s)) { return gas; }
                if (Name(gas).EqualsIgnoreCase(s)) { return gas; }
            }
            return Gas.None;
        }

        /// <summary>
        /// 取得
        /// </summary>
        /// <returns></returns>
        public static List<Gas> GetAll()
        {
            return Info.GetAll();
        }

        /// <summary>
        /// ガス取得
        /// </summary>
        /// <param name="majorType"></param>
        /// <returns></returns>
        public static List<Gas> GetGases(MachineMajorType majorType)
        {
            // Arc welders are checked before laser welders. Each list starts with Gas.None so that
            // "no gas" stays selectable, and a type in neither family gets only Gas.None.
            if (majorType.IsArcWelder())
            {
                return new List<Gas>() {Gas.None,Gas.Co2,Gas.Mag80_20,Gas.Mag60_40};
            }
            else if (majorType.IsLaserWelder())
            {
                return new List<Gas>() {Gas.None,Gas.N2,Gas.O2,Gas.Ar };
            }
            return new List<Gas>() {Gas.None };
        }

        /// <summary>
        /// ガス「名称」の列挙を取得する
        /// </summary>
        /// <returns></returns>
        public static List<string> GetNames()
        {
            return (GetAll().ToList(x => x.Name()));
        }

        /// <summary>
        /// キー取得
        /// </summary>
        /// <param name="gas"></param>
        /// <returns></returns>
        public static string Key(this Gas gas)
        {
            return Info[gas].GetValue<string>("Key");
        }

        /// <summary>
        /// 名前取得
        /// </summary>
        /// <param name="gas"></param>
        /// <returns></returns>
        public static string Name(this Gas gas)
        {
            return Info[gas].GetName();
        }
    }
}
