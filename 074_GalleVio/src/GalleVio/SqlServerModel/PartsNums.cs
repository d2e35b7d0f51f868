/*
 * Maps one part number row per user to LINQ to SQL, keyed by PartsNum and UserName together.
 * Besides plain text columns, three columns pack lists into strings: DataAttributeStr as
 * comma-joined integers, and MachineInfoStr and ProcessInfoStr as '|'-joined entries. Unmapped
 * list properties convert these both ways. The two info columns pass through private string-list
 * layers and the FromInfoStr and ToInfoStr methods of PartsNumMcInfo and ProcessInfo. The lists
 * are rebuilt on every read, so edits must be assigned back to take effect.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Linq.Mapping;
using System.Linq;
using System.Runtime.Serialization;

namespace GalleVio.SqlServerModel
{
    // SQL サーバー保存用
    // View取得用ではない

    /// <summary>
    /// 図番関連のデータを保存するテーブルに該当するオブジェクトです
    /// </summary>
    [Table]
    public class PartsNums : INotifyPropertyChanging, INotifyPropertyChanged
    {
        /// <summary>
        /// One shared empty-name args object is sent with every PropertyChanging event.
        /// </summary>
        static private PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);

        #region 定義

        /// <summary>
        /// Has no Column attribute, so LINQ to SQL neither reads nor writes it; it starts as "".
        /// </summary>
        [NonDb]
        public  string AttName { get; set; } = "";

        private string _PartsNum;

        private string _UserName;

        private System.DateTime _UpdateDate;

        private string _DataAttributeStr;

        private string _MachineInfoStr;

        private string _ProcessInfoStr;

        private string _PartsName;

        private string _PartsMaterial;


        public PartsNums()
        {
        }

        #endregion 定義
        #region プロパティ

        /// <summary>
        /// PartsNum and UserName are both IsPrimaryKey, so the same part number can have one row
        /// per user.
        /// </summary>
        [Column(Storage = "_PartsNum", DbType = "NVarChar(200) NOT NULL", CanBeNull = false, IsPrimaryKey = true)]
        public string PartsNum
        {
            get
            {
                return this._PartsNum;
            }
            set
            {
                if ((this._PartsNum != value))
                {
                    this.SendPropertyChanging();
                    this._PartsNum = value;
                    this.SendPropertyChanged("PartsNum");
                }
            }
        }

        [Column(Storage = "_UserName", DbType = "NVarChar(200) NOT NULL", CanBeNull = false, IsPrimaryKey = true)]
        public string UserName
        {
            get
            {
                return this._UserName;
            }
            set
            {
                if ((this._UserName != value))
                {
                    this.SendPropertyChanging();
                    this._UserName = value;
                    this.SendPropertyChanged("UserName");
                }
            }
        }

        /// <summary>
        /// datetime2(7) covers the full range and precision of System.DateTime, so a value
        /// round-trips unchanged.
        /// </summary>
        [Column(Storage = "_UpdateDate", DbType = "datetime2(7)")]
        public System.DateTime UpdateDate
        {
            get
            {
                return this._UpdateDate;
            }
            set
            {
                if ((this._UpdateDate != value))
                {
                    this.SendPropertyChanging();
                    this._UpdateDate = value;
                    this.SendPropertyChanged("UpdateDate");
                }
            }
        }

        /// <summary>
        /// The stored text is comma-joined integers read by DataAttributeList, and the database
        /// default is the text '-1'.
        /// </summary>
        [Column(Storage = "_DataAttributeStr", DbType = "NVarChar(100) NOT NULL DEFAULT '-1'", CanBeNull = false)]
        public string DataAttributeStr
        {
            get
            {
                return this._DataAttributeStr;
            }
            set
            {
                if ((this._DataAttributeStr != value))
                {
                    this.SendPropertyChanging();
                    this._DataAttributeStr = value;
                    this.SendPropertyChanged("DataAttributeStr");
                }
            }
        }

        [Column(Storage = "_MachineInfoStr", DbType = "NVarChar(MAX) NOT NULL Default ''", CanBeNull = false)]
        public  string MachineInfoStr
        {
            get
            {
                return this._MachineInfoStr;
            }
            set
            {
                if ((this._MachineInfoStr != value))
                {
                    this.SendPropertyChanging();
                    this._MachineInfoStr = value;
                    this.SendPropertyChanged("MachineInfoStr");
                }
            }
        }
        [Column(Storage = "_ProcessInfoStr", DbType = "NVarChar(MAX) NOT NULL Default ''", CanBeNull = false)]
        public  string ProcessInfoStr
        {
            get
            {
                return this._ProcessInfoStr;
            }
            set
            {
                if ((this._ProcessInfoStr != value))
                {
                    this.SendPropertyChanging();
                    this._ProcessInfoStr = value;
                    this.SendPropertyChanged("ProcessInfoStr");
                }
            }
        }

        [Column(Storage = "_PartsName", DbType = "NVarChar(MAX) NOT NULL Default ''", CanBeNull = false)]
        public string PartsName
        {
            get
            {
                return this._PartsName;
            }
            set
            {
                if ((this._PartsName != value))
                {
                    this.SendPropertyChanging();
                    this._PartsName = value;
                    this.SendPropertyChanged("PartsName");
                }
            }
        }

        [Column(Storage = "_PartsMaterial", DbType = "NVarChar(MAX) NOT NULL Default ''", CanBeNull = false)]
        public string PartsMaterial
        {
            get
            {
                return this._PartsMaterial;
            }
            set
            {
                if ((this._PartsMaterial != value))
                {
                    this.SendPropertyChanging();
                    this._PartsMaterial = value;
                    this.SendPropertyChanged("PartsMaterial");
                }
            }
        }
       #endregion プロパティ
        #region INotifyPropertyChanged の実装 (Entity クラスで必須)

        public event PropertyChangingEventHandler PropertyChanging;

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Runs before the field changes, so a tracking DataContext sees the old value when it
        /// snapshots the row.
        /// </summary>
        protected virtual void SendPropertyChanging()
        {
            if ((this.PropertyChanging != null))
            {
                this.PropertyChanging(this, emptyChangingEventArgs);
            }
        }

        protected virtual void SendPropertyChanged(String propertyName)
        {
            if ((this.PropertyChanged != null))
            {
                this.PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
            }
        }
        #endregion INotifyPropertyChanged の実装 (Entity クラスで必須)


        /// <summary>
        /// IgnoreDataMember keeps this list out of data-contract serialization; the
        /// DataAttributeStr value carries the same data.
        /// </summary>
        [IgnoreDataMember]
        [NonDb]
        public List<int> DataAttributeList
        {
            get
            {
                // Empty pieces are dropped and each remaining piece goes through ToInt, so "3,,7"
                // gives [3, 7] and a null string gives an empty list.
                return DataAttributeStr?.Split(",".ToArray(), StringSplitOptions.RemoveEmptyEntries).Select(x=>x.ToInt()).ToList() ?? new List<int>();
            }
            set
            {
                // Example: [3, 7] is stored as "3,7".
                DataAttributeStr = value.JoinStr(",");
            }
        }
        [IgnoreDataMember]
        [NonDb]
        private List<string> MachineInfoStrList
        {
            get
            {
                // The string is split on each char of InfoSplitStr with empty entries dropped, so
                // "a||b" gives two items.
                return MachineInfoStr?.Split(InfoSplitStr.ToArray(), StringSplitOptions.RemoveEmptyEntries).ToList() ?? new List<string>();
            }
            set
            {
                // An empty list stores "" rather than null, as the column is NOT NULL.
                MachineInfoStr = value.IsNullOrEmpty() ? "" : value.JoinStr(InfoSplitStr);
            }
        }
        [IgnoreDataMember]
        [NonDb]
        private List<string> ProcessInfoStrList
        {
            get
            {
                return ProcessInfoStr?.Split(InfoSplitStr.ToArray(), StringSplitOptions.RemoveEmptyEntries).ToList() ?? new List<string>();
            }
            set
            {
                ProcessInfoStr = value.IsNullOrEmpty() ? "" : value.JoinStr(InfoSplitStr);
            }
        }

        /// <summary>
        /// Public and static, so changing it alters how every instance reads and writes both info
        /// columns, while text already stored was joined with the old value.
        /// </summary>
        public static string InfoSplitStr = "|";

        [IgnoreDataMember]
        [NonDb]
        public List<PartsNumMcInfo> McInfoList
        {
            get
            {
                var source = MachineInfoStrList;
                // With no stored entries, this returns an empty list without calling FromInfoStr.
                if (source.Count <= 0)
                {
                    return new List<PartsNumMcInfo>();
                }
                // Each '|'-separated piece is parsed by PartsNumMcInfo.FromInfoStr, giving one
                // object per piece.
                return source.Select(PartsNumMcInfo.FromInfoStr).ToList();
            }
            set
            {
                // Each item becomes text through ToInfoStr before joining; that text must not
                // contain '|', or reading it back splits it into more pieces.
                MachineInfoStrList = value.Select(x => x.ToInfoStr()).ToList();
            }
        }
        [IgnoreDataMember]
        [NonDb]
        public List<ProcessInfo> ProcessInfoList
        {
            get
            {
                var source = ProcessInfoStrList;
                if (source.Count <= 0)
                {
                    return new List<ProcessInfo>();
                }
                // Follows the same path as McInfoList, with ProcessInfo.FromInfoStr parsing each
                // piece.
                return source.Select(ProcessInfo.FromInfoStr).ToList();
            }
            set
            {
                // The getter returns a new list on each read, so adding to it changes nothing
                // until the whole list is assigned here.
                ProcessInfoStrList = value.Select(x => x.ToInfoStr()).ToList();
            }
        }

        /// <summary>
        /// Not a column: the value lives only on the object and is not saved.
        /// </summary>
        [NonDb]
        public bool MyPartsNum { get; set; }

        /// <summary>A copy of the part number's values, as a new T (its properties of the same name and type)</summary>
        public T Clone<T>() where T : new() => NameBasedConverter.Clone<T>(this);
    }
}
