using System;
using System.Data.Linq.Mapping;

namespace GalleVio.AzureDb
{
    /// <summary>
    /// Row of the ViewerUsageHistory table; its columns are the ones its query-builder map (TableUtil.cs) names.
    /// </summary>
    [Table(Name = "ViewerUsageHistory")]
    public partial class ViewerUsageHistoryItem : IPersonalInfo
    {
        /// <summary>How long it was used (kept in Minutes)</summary>
        public TimeSpan Span
        {
            get => TimeSpan.FromMinutes(double.TryParse(Minutes, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out var m) ? m : 0);
            set => Minutes = value.TotalMinutes.ToString("0.##", System.Globalization.CultureInfo.InvariantCulture);
        }
        /// <summary>The viewer's login user (TalvoLinLoginUser)</summary>
        public string SelsarenMicsLoginUser { get => TalvoLinLoginUser; set => TalvoLinLoginUser = value; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime BeginDate { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime EndDate { get; set; }
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Minutes { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string FormName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PersonalName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UserCompanyName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Place { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Department { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Group { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Division { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string UserMailAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcName { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcUser { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string ClientIpAddress { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string TalvoLinLoginUser { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string Language { get; set; } = "";
        [Column(DbType = "NVarChar(1024) NOT NULL")]
        public string PcAuthenticationKey { get; set; } = "";
    }
}
