/*
 * Lists the country kinds, each tagged with a short code under the Tag key and a numbered Name key
 * read through the KeyValue attribute.
 */
using Ralvero.Common.Data;
using Ralvero.Common.Data.Xml;

#pragma warning disable CS0618 // 型またはメンバーが古い形式です

namespace GalleVio.SqlServerModel
{
    /// <summary>
    /// 国情報の種類です。
    /// </summary>
    public enum CountryType
    {
        /// <summary>
        /// 日本
        /// </summary>
        [KeyValue("Tag", "JP")]
        [KeyValue("Name", 1)]
        JP = 0,
        /// <summary>
        /// Japan shares the value 0 with JP, so both names compare equal and store the same number,
        /// but Japan declares no KeyValue attributes of its own.
        /// </summary>
        Japan = JP,

        /// <summary>
        /// ヨーロッパ
        /// </summary>
        [KeyValue("Tag", "EU")]
        [KeyValue("Name", 2)]
        EU = 1,

        /// <summary>
        /// 台湾
        /// </summary>
        [KeyValue("Tag", "TW")]
        [KeyValue("Name", 3)]
        TW = 2,
    }
}
