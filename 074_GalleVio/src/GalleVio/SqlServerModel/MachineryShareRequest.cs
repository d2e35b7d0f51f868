/*
 * Maps one machinery share request row for LINQ to SQL: two users and an admin, each with an
 * accept flag and an address, plus a request date, an identity key and the shared machinery IDs
 * kept as one delimited string. ShareMcIdList converts between that string column and a list,
 * splitting and joining on McIdSplitStr. Each mapped setter changes state only when the new value
 * differs, raising PropertyChanging before the store and PropertyChanged after it, which is how
 * the DataContext tracks changes. GetUserAccept picks one of the three accept flags by party
 * number.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using System.Data.Linq.Mapping;
using System.ComponentModel;
using Ralvero.Common.Data;

namespace GalleVio.SqlServerModel
{
    [Table]
    public class MachineryShareRequest : INotifyPropertyChanging, INotifyPropertyChanged
    {

        /// <summary>
        /// Used both to split ShareMcIDs when reading and to join when writing, so rows already
        /// stored with this separator only read back correctly while both sides use the same value.
        /// </summary>
        public static string McIdSplitStr
        {
            get
            {
                return "|";
            }
        }

        public List<string> ShareMcIdList
        {
            get
            {
                // When the stored column is reported null or empty by IsNullOrEmpty, an empty list
                // comes back instead of null.
                if (this.ShareMcIDs.IsNullOrEmpty())
                {
                    return new List<string>();
                }

                // The string is turned into a char array, so every character of the separator acts
                // as a split point, and RemoveEmptyEntries drops blanks, e.g. "A||B|" gives
                // ["A","B"]. A new list is built on every get, so adding to it does not touch
                // ShareMcIDs; assign the list back through the setter to persist it.
                return this.ShareMcIDs.Split(McIdSplitStr.ToArray(), StringSplitOptions.RemoveEmptyEntries).ToList();
            }
            set
            {
                List<string> mcIds = value;

                if (mcIds.IsNullOrEmpty())
                {
                    this.ShareMcIDs = "";
                }

                // The list is written back as one string through ShareMcIDs, so the change goes
                // through that property's change notification.
                this.ShareMcIDs = mcIds.JoinStr(McIdSplitStr);
            }
        }

        public static string AllMcShareMcId = "FBBF2A4A-FFAD";

        /// <summary>
        /// Party 0 is the admin, 1 is User1 and 2 is User2; any other number, negative included,
        /// throws ArgumentOutOfRangeException naming userNo.
        /// </summary>
        public bool GetUserAccept(int userNo)
        {
            if (userNo == 0)
            {
                return this.AdminAccept;
            }
            else if (userNo == 1)
            {
                return this.User1Accept;
            }
            else if (userNo == 2)
            {
                return this.User2Accept;
            }
            else
            {
                throw new ArgumentOutOfRangeException("userNo");
            }
        }

        #region 生成的代码

        /// <summary>
        /// One shared instance with an empty property name is reused by every setter, so
        /// PropertyChanging handlers are not told which property is about to change.
        /// </summary>
        private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);

        /// <summary>
        /// No field is set here, so string members start as null and bools as false until assigned
        /// or loaded.
        /// </summary>
        public MachineryShareRequest()
        {
        }

        private string _User1;

        private string _User2;

        private bool _User1Accept;

        private bool _User2Accept;

        private System.DateTime _RequestDate;

        private int _ID;

        private string _ShareMcIDs;

        private string _User1Address;

        private string _User2Address;

        private bool _AdminAccept;

        private string _AdminAddress;

        /// <summary>
        /// CanBeNull = false matches the NOT NULL column; the DbType text, including its default,
        /// is what LINQ to SQL uses when it creates the database from this mapping.
        /// </summary>
        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_User1", DbType = "NVarChar(100) NOT NULL DEFAULT ''", CanBeNull = false)]
        public string User1
        {
            get
            {
                return this._User1;
            }
            set
            {
                // Equal values return early so no events fire and the entity is not marked
                // changed; PropertyChanging must be raised before the store so the change tracker
                // can keep the original state.
                if ((this._User1 != value))
                {
                    this.SendPropertyChanging();
                    this._User1 = value;
                    this.SendPropertyChanged("User1");
                }
            }
        }

        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_User2", DbType = "NVarChar(100) NOT NULL DEFAULT ''", CanBeNull = false)]
        public string User2
        {
            get
            {
                return this._User2;
            }
            set
            {
                if ((this._User2 != value))
                {
                    this.SendPropertyChanging();
                    this._User2 = value;
                    this.SendPropertyChanged("User2");
                }
            }
        }

        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_User1Accept", DbType = "bit not null default 0")]
        public bool User1Accept
        {
            get
            {
                return this._User1Accept;
            }
            set
            {
                if ((this._User1Accept != value))
                {
                    this.SendPropertyChanging();
                    this._User1Accept = value;
                    this.SendPropertyChanged("User1Accept");
                }
            }
        }

        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_User2Accept", DbType = "bit not null default 0")]
        public bool User2Accept
        {
            get
            {
                return this._User2Accept;
            }
            set
            {
                if ((this._User2Accept != value))
                {
                    this.SendPropertyChanging();
                    this._User2Accept = value;
                    this.SendPropertyChanged("User2Accept");
                }
            }
        }

        /// <summary>
        /// datetime2(7) covers DateTime.MinValue, the value an unset RequestDate holds, which the
        /// older datetime type cannot store.
        /// </summary>
        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_RequestDate", DbType = "datetime2(7)")]
        public System.DateTime RequestDate
        {
            get
            {
                return this._RequestDate;
            }
            set
            {
                if ((this._RequestDate != value))
                {
                    this.SendPropertyChanging();
                    this._RequestDate = value;
                    this.SendPropertyChanged("RequestDate");
                }
            }
        }

        /// <summary>
        /// The database assigns the identity, and AutoSync.OnInsert copies it back into this
        /// property after insert; until then it stays 0.
        /// </summary>
        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_ID", AutoSync = global::System.Data.Linq.Mapping.AutoSync.OnInsert, DbType = "int IDENTITY", IsPrimaryKey = true, IsDbGenerated = true)]
        public int ID
        {
            get
            {
                return this._ID;
            }
            set
            {
                if ((this._ID != value))
                {
                    this.SendPropertyChanging();
                    this._ID = value;
                    this.SendPropertyChanged("ID");
                }
            }
        }

        /// <summary>
        /// NVarChar(MAX) holds the joined list of any length; callers wanting the individual IDs go
        /// through ShareMcIdList.
        /// </summary>
        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_ShareMcIDs", DbType = "NVarChar(MAX) NOT NULL DEFAULT ''", CanBeNull = false)]
        public string ShareMcIDs
        {
            get
            {
                return this._ShareMcIDs;
            }
            set
            {
                if ((this._ShareMcIDs != value))
                {
                    this.SendPropertyChanging();
                    this._ShareMcIDs = value;
                    this.SendPropertyChanged("ShareMcIDs");
                }
            }
        }

        /// <summary>
        /// Same pattern as User1, with a 200-character column for the address.
        /// </summary>
        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_User1Address", DbType = "NVarChar(200) NOT NULL DEFAULT ''", CanBeNull = false)]
        public string User1Address
        {
            get
            {
                return this._User1Address;
            }
            set
            {
                if ((this._User1Address != value))
                {
                    this.SendPropertyChanging();
                    this._User1Address = value;
                    this.SendPropertyChanged("User1Address");
                }
            }
        }

        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_User2Address", DbType = "NVarChar(200) NOT NULL DEFAULT ''", CanBeNull = false)]
        public string User2Address
        {
            get
            {
                return this._User2Address;
            }
            set
            {
                if ((this._User2Address != value))
                {
                    this.SendPropertyChanging();
                    this._User2Address = value;
                    this.SendPropertyChanged("User2Address");
                }
            }
        }

        /// <summary>
        /// The column default of 1 belongs to the schema only; an instance created in code starts
        /// at false and is inserted with that value unless set.
        /// </summary>
        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_AdminAccept", DbType = "bit not null default 1")]
        public bool AdminAccept
        {
            get
            {
                return this._AdminAccept;
            }
            set
            {
                if ((this._AdminAccept != value))
                {
                    this.SendPropertyChanging();
                    this._AdminAccept = value;
                    this.SendPropertyChanged("AdminAccept");
                }
            }
        }

        /// <summary>
        /// Allowed up to 1000 characters, larger than the 200 used for the user addresses.
        /// </summary>
        [global::System.Data.Linq.Mapping.ColumnAttribute(Storage = "_AdminAddress", DbType = "NVarChar(1000) NOT NULL DEFAULT ''", CanBeNull = false)]
        public string AdminAddress
        {
            get
            {
                return this._AdminAddress;
            }
            set
            {
                if ((this._AdminAddress != value))
                {
                    this.SendPropertyChanging();
                    this._AdminAddress = value;
                    this.SendPropertyChanged("AdminAddress");
                }
            }
        }

        public event PropertyChangingEventHandler PropertyChanging;

        public event PropertyChangedEventHandler PropertyChanged;

        protected virtual void SendPropertyChanging()
        {
            // The handler is read into a local once, so an unsubscribe between the null check and
            // the call cannot leave a null delegate to invoke.
            PropertyChangingEventHandler handler = this.PropertyChanging;
            if ((handler != null))
            {
                handler(this, emptyChangingEventArgs);
            }
        }

        protected virtual void SendPropertyChanged(String propertyName)
        {
            PropertyChangedEventHandler handler = this.PropertyChanged;
            if ((handler != null))
            {
                // Unlike the changing event, each call allocates new args carrying the property
                // name, so listeners learn exactly which property changed.
                handler(this, new PropertyChangedEventArgs(propertyName));
            }
        }

        #endregion
    }
}
