/*
 * Maps a named set of three parameters to the WelderFeedLoadPreExpInfos table, whose integer Id
 * column is declared IDENTITY(1,1). Clone copies every field, Id included, so a clone still
 * carries the same key as its source.
 */
using Ralvero.Common.Data;
using GalleVio;
using Ralvero.Common.UI;
using System.Xml.Serialization;

namespace GalleVio.SqlServerModel
{
    [System.Data.Linq.Mapping.Table(Name = "WelderFeedLoadPreExpInfos")]
    public class WelderFeedLoadPreExpInfo
    {
        /// <summary>
        /// Under IDENTITY(1,1), numbering starts at 1 and goes up by 1 per inserted row.
        /// </summary>
        [System.Data.Linq.Mapping.Column(IsPrimaryKey = true, Name = "Id", DbType = "int NOT NULL IDENTITY(1,1)")]
        public int Id { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "ExpName", DbType = "NVarChar(MAX) NOT NULL")]
        public string ExpName { get; set; } = "";
        [System.Data.Linq.Mapping.Column(Name = "ParamAlpha", DbType = "float NOT NULL DEFAULT 0")]
        public double ParamAlpha { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "ParamBeta", DbType = "float NOT NULL DEFAULT 0")]
        public double ParamBeta { get; set; }
        [System.Data.Linq.Mapping.Column(Name = "ParamGamma", DbType = "float NOT NULL DEFAULT 0")]
        public double ParamGamma { get; set; }

        public WelderFeedLoadPreExpInfo() { }
        /// <summary>
        /// Sets only Id; the name stays empty and all three parameters stay 0.
        /// </summary>
        public WelderFeedLoadPreExpInfo(int id) { Id = id; }

        /// <summary>
        /// All fields are strings or value types, so the copy shares no mutable state with the
        /// source.
        /// </summary>
        public WelderFeedLoadPreExpInfo Clone()
        {
            return new WelderFeedLoadPreExpInfo
            {
                Id = this.Id,
                ExpName = this.ExpName,
                ParamAlpha = this.ParamAlpha,
                ParamBeta = this.ParamBeta,
                ParamGamma = this.ParamGamma
            };
        }
    }
}
