/*
 * Stores one crane inspection as a database row and as INI-style config, with its per-item results
 * held in a detail object that is saved as a byte column. The detail and its bytes are kept in
 * step lazily. Reading DetailsByte re-serializes any loaded detail. Setting the bytes drops the
 * cached detail, so the next Detail access rebuilds it from them. Create makes a new record from
 * machine info and adds one detail item per inspection item id.
 */
using Ralvero.Common.Data;
using GalleVio.CraneInspections;
using System;
using System.Data.Linq.Mapping;
using System.Linq;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace GalleVio.AzureDb
{
    [Table(Name = "CraneInspections")]
    public class CraneInspection : ConfigBase, IMessageData, IMachineFullName
    {
        #region Db Columns
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string Id { get; set; } = Guid.NewGuid().ToString();
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string Country { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string Company { get; set; } = "";   
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string Factory { get; set; } = "";   
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string Building { get; set; } = "";  
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string LineName { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string EquipmentName { get; set; } = "";
        [Column(DbType = "NVarChar(128) NOT NULL")]
        public string McId { get; set; } = "";
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime InspectionDate { get; set; } = DateTime.Now.Date;
        [Column(DbType = "NVarChar(1024) NOT NULL")]    
        public string Inspector { get; set; } = "";
        [Column(DbType = "int NOT NULL")]
        public int OkCount { get; set; }
        [Column(DbType = "int NOT NULL")]
        public int GrayCount { get; set; }
        [Column(DbType = "int NOT NULL")]
        public int NgCount { get; set; }
        [Column(DbType = "bit NOT NULL")]
        public bool IsMailRequired { get; set; }
        [Column(DbType = "DateTime2 NOT NULL")]
        public DateTime CreatedDate { get; set; } = DateTime.Now;


        [XmlIgnore, IgnoreDataMember, NonDb]
        private CraneInspectionDetail _Detail { get; set; }
        [XmlIgnore, IgnoreDataMember, NonDb]
        private byte[] _DetailsByte { get; set; } = new byte[0];
        [Column(DbType = "varbinary(max) NOT NULL")]
        public byte[] DetailsByte 
        { 
            get
            {
                if (_Detail != null)
                {
                    // Serializing on every read means edits made through Detail reach the stored
                    // column. Without this step the column would keep the bytes from the last
                    // load.
                    _DetailsByte = _Detail.ToConfigBytes();
                }
                return _DetailsByte;
            }
            set 
            { 
                _DetailsByte = value;
                // Clearing the cache forces the next Detail read to deserialize these new bytes
                // instead of returning the old object.
                _Detail = null;
            }
        }
        #endregion

        #region Not Db Column
        [IgnoreDataMember, NonDb]
        public CraneInspectionDetail Detail 
        { 
            get
            {
                if (_Detail== null)
                {
                    _Detail = new CraneInspectionDetail();
                    // The detail is built once from whatever bytes are current, then cached until
                    // DetailsByte is set again.
                    _Detail.FromConfigBytes(_DetailsByte);
                }
                return _Detail;
            }
            set
            {
                // An assigned object becomes what DetailsByte serializes. Assigning null makes the
                // next read rebuild the detail from the last stored bytes.
                _Detail = value;
            }
        }
        [IgnoreDataMember, NonDb]
        public MessageType MessageType { get { return MessageType.CraneInspection; } }
        [XmlIgnore, IgnoreDataMember, NonDb]
        string IMachineFullName.Name
        {
            get
            {
                return EquipmentName;
            }
            set
            {
                EquipmentName = value;
            }
        }
        #endregion        

        #region IniFlow
        /// <summary>
        /// A new flow is built on each access and binds each property to its default. ReadInner and
        /// WriteInner share it, so a property left out of this list is neither read nor written.
        /// The DetailsByte entry goes through its accessor, so writing serializes the current
        /// Detail.
        /// </summary>
        private IniFlow<CraneInspection> Flow
        {
            get
            {
                var flow = new IniFlow<CraneInspection>(this);
                flow.Add(x => x.Id, Guid.NewGuid().ToString());
                flow.Add(x => x.Country, "");
                flow.Add(x => x.Company, "");
                flow.Add(x => x.Factory, "");
                flow.Add(x => x.Building, "");
                flow.Add(x => x.LineName, "");
                flow.Add(x => x.EquipmentName, "");
                flow.Add(x => x.McId, "");
                flow.Add(x => x.InspectionDate, DateTime.Now.Date);
                flow.Add(x => x.Inspector, "");
                flow.Add(x => x.OkCount, 0);
                flow.Add(x => x.GrayCount, 0);
                flow.Add(x => x.NgCount, 0);
                flow.Add(x => x.IsMailRequired, false);
                flow.Add(x => x.CreatedDate, DateTime.Now);
                flow.Add(x => x.DetailsByte, new byte[0]);
                return flow;
            }
        }
        protected override bool ReadInner(IniBase ini)
        {
            return Flow.Read(ini);
        }
        protected override bool WriteInner(IniBase ini, bool all)
        {
            return Flow.Write(ini, all);
        }
        #endregion

        public static CraneInspection Create(IMachineInfoLite mcInfo)
        {
            var ci = new CraneInspection();
            // McId is set separately on the next line.
            ci.CopyMachineFullNameFrom(mcInfo);
            ci.McId = mcInfo.McId;
            // Touching Detail here first builds an empty detail from the initial empty byte array.
            // Items are then added in the order of the ids that CreateItems returns.
            foreach (var item in CraneInspectionItemInfo.CreateItems().ToList(x=>x.Id))
            {
                ci.Detail.Items.Add(new CraneInspectionItem() { Id = item });
            }
            return ci;
        }
    }
}
