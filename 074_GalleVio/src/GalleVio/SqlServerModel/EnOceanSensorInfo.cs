/*
 * Maps a sensor registration to the EnOceanSensorInfos table, with a composite key of Id and Key,
 * position kept as separate latitude and longitude columns, and settings packed into ConfigStr.
 * GetNoReactionSpan measures how long the sensor has been silent against a machine's operation
 * write time. EnOceanSensorTypeMixIn reads each sensor type's display name and flags from
 * resource-backed enum info.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace GalleVio.SqlServerModel
{
    [System.Data.Linq.Mapping.Table(Name = "EnOceanSensorInfos")]
    public class EnOceanSensorInfo : IMcIdGetter
    {
        [System.Data.Linq.Mapping.Column(IsPrimaryKey = true, DbType = "NVarChar(128) NOT NULL")]
        public string Id { get; set; } = Guid.NewGuid().ToString();
        /// <summary>
        /// Key is part of the primary key together with Id.
        /// </summary>
        [System.Data.Linq.Mapping.Column(IsPrimaryKey = true, DbType = "NVarChar(128) NOT NULL")]
        public string Key { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "INT DEFAULT 0 NOT NULL")]
        public EnOceanSensorType Type { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string Name { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "datetimeoffset(7) NOT NULL DEFAULT '2000-01-01 00:00:00'")]
        public DateTimeOffset LastCommunicationDate { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string Model { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string DeviceId { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(MAX) NOT NULL")]
        public string ConfigStr { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL DEFAULT 0")]
        public double Longitude { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "Float NOT NULL DEFAULT 0")]
        public double Latitude { get; set; }
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL")]
        public string McId { get; set; } = Guid.NewGuid().ToString();
        [System.Data.Linq.Mapping.Column(DbType = "NVarChar(128) NOT NULL DEFAULT ''")]
        public string ChNo { get; set; } = "";
        [System.Data.Linq.Mapping.Column(DbType = "int NOT NULL DEFAULT 0")]
        public int ImageCount { get; set; }
        /// <summary>Remaining battery in percent; negative when the sensor does not report it</summary>
        [System.Data.Linq.Mapping.Column(DbType = "int NOT NULL DEFAULT -1")]
        public int BatteryLevel { get; set; } = -1;

        public void SetConfigStr(KeyValueList<string, string> items)
        {
            // Writes each pair as key=value joined by '|', for example {(mode,a),(rate,5)} gives
            // "mode=a|rate=5"; keys and values must not contain '=' or '|' if the text is to be
            // split back.
            ConfigStr = items.Select(x => x.Key + "=" + x.Value).ToList().JoinStr("|");
        }

        public TimeSpan GetNoReactionSpan(MachineInfoKey mcInfo)
        {
            // Minus one day marks a missing date. An unset DateTimeOffset or DateTime has year 1
            // and triggers it, but the column default of year 2000 does not.
            if (mcInfo.GetOperationWriteUtcDate().Year < 2000)
            {
                return -IntMixIn.Day(1);
            }

            if (LastCommunicationDate.Year < 2000)
            {
                return -IntMixIn.Day(1);
            }
            // Both times are taken in UTC so that offsets cancel out: an operation write at 10:00
            // UTC and a last contact at 09:30+00:00 give 30 minutes.
            return (mcInfo.GetOperationWriteUtcDate() - LastCommunicationDate.UtcDateTime).ToOver(new TimeSpan());
        }
        /// <summary>
        /// LatLng
        /// </summary>
        [System.Xml.Serialization.XmlIgnore]
        [AzureDb.NonDb]
        [System.Runtime.Serialization.IgnoreDataMember]
        public LatLng LatLng
        {
            get
            {
                // A new LatLng is built on every read from the two columns.
                return new LatLng(Latitude, Longitude);
            }
            set
            {
                (Latitude, Longitude) = value;
            }
        }
    }

    public static class EnOceanSensorTypeMixIn
    {
        public static List<EnOceanSensorType> GetAll() { return Info.GetAll(); }
        /// <summary>
        /// Looks the type up in the shared Info table; the overload below takes a language for the
        /// name.
        /// </summary>
        public static string Name(this EnOceanSensorType type) { return Info[type].GetName(); }
        public static string Name(this EnOceanSensorType type, string language) { return Info[type].GetName(language); }

        /// <summary>
        /// The flags are read from the type's resource entry under the keys "IsEnOcean" and
        /// "IsKelk".
        /// </summary>
        public static bool IsEnOcean(this EnOceanSensorType type) { return Info[type].GetValue<bool>("IsEnOcean"); }
        public static bool IsKelk(this EnOceanSensorType type) { return Info[type].GetValue<bool>("IsKelk"); }
        /// <summary>
        /// Built once, when the class is first used, from the "EnOceanSensorInfo" resource group.
        /// </summary>
        private static EnumInfo<EnOceanSensorType> Info { get; } = new EnumInfo<EnOceanSensorType>(PipeApp.ResStr, "EnOceanSensorInfo");
    }
}
