/*
 * Stores one 3D file entry for a part number as a LINQ to SQL row: its path, a tag type, a process
 * tag, the user who added it, a scale and a list of machine IDs. The machine IDs live in a single
 * text column joined with '|'. GetMachineTagList, MachineTagList and AddMachineTag convert between
 * that string and a list, and only AddMachineTag enforces a limit of 10 and rejects duplicates.
 * ValidateData fills the two values that need it before saving, and CompareTo orders entries by
 * tag type, then by path. Setters raise the change events a DataContext tracks.
 */
using Ralvero.Common.Data;
using GalleVio.AzureDb;
using GalleVio.Enums;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Linq;
using System.Data.Linq.Mapping;
using System.IO;
using System.Linq;


namespace GalleVio.SqlServerModel
{
    [Table]
    public  class Parts3DData : INotifyPropertyChanging, INotifyPropertyChanged, IComparable<Parts3DData>
    {
        public static int TagDataLimit = 100;

         /// <summary>
         /// Split treats this string as a set of separator chars, here just '|'; empty entries are
         /// kept, so "A||B" gives three items, one of them empty.
         /// </summary>
         string MachineTagSplitter = "|";
        public List<string> GetMachineTagList()
        {

            if (McIds.IsNullOrEmpty())
            {
                return new List<string>();
            }
            // Example: "M1|M2" gives ["M1", "M2"]; each call builds a new list, so editing it does
            // not touch McIds.
            return McIds.Split(MachineTagSplitter.ToArray()).ToList();
        }

        public List<string> MachineTagList
        {
            get
            {
                if (McIds.IsNullOrEmpty())
                {
                    return new List<string>();
                }
                return McIds.Split(MachineTagSplitter.ToArray()).ToList();
            }

            // Unlike AddMachineTag, this setter neither limits the count nor rejects duplicates;
            // an empty list stores "" to satisfy the NOT NULL column.
            set
            {
                if (value.IsNullOrEmpty().Not())
                {
                    McIds = value.JoinStr(MachineTagSplitter);
                }
                else
                {
                    McIds = "";
                }
            }
        }

        public Parts3DData()
        {
        }
        /// <summary>
        /// Copies the same fields as the method below plus Scale; FilePath, DataAttId and AddUser
        /// keep their current values.
        /// </summary>
        public void CopyFromWithoutFile(Parts3DData data)
        {
            CopyFromWithoutFileAndScale(data);
            Scale = data.Scale;
        }
        public void CopyFromWithoutFileAndScale(Parts3DData data)
        {
            McIds = data.McIds;
            // No is the generated key, so this copy gives the target the source's identity as
            // well.
            No = data.No;
            NumTag = data.NumTag;
            PartsNum = data.PartsNum;
            ProcessTag = data.ProcessTag;
        }
        public void AddMachineTag(string machineId)
        {
            // Ten tags is the cap: with 10 already stored, adding throws before the duplicate
            // check runs.
            if (this.GetMachineTagList().Count >= 10)
            {
                throw new Exception("MachineTag Limit Over");
            }
            // The duplicate test is exact string equality, so "m1" and "M1" count as different
            // tags.
            if (this.GetMachineTagList().Any(x => x.Equals(machineId)))
            {
                throw new Exception("Already registered");
            }
            // Example: McIds "A|B" plus "C" becomes "A|B|C".
            var MachineTagList = this.GetMachineTagList().ToList();
            MachineTagList.Add(machineId);
            McIds = MachineTagList.JoinStr(MachineTagSplitter);
        }

        public void AddMachineTags(IEnumerable<string> machineIds)
        {
            // Tags are added one at a time, so when one throws, the tags before it stay added.
            foreach (var machineId in machineIds)
            {
                AddMachineTag(machineId);
            }
        }
        public void ValidateData()
        {
            // A null McIds would break the NOT NULL MachineTag column, so it becomes "".
            if (McIds.IsNullOrEmpty())
            {
                McIds = "";
            }
            // A Scale of 0 or below becomes -1, which is itself <= 0, so calling this again leaves
            // it at -1.
            if (Scale <= 0)
            {
                Scale = DefaultScale;
            }
        }
        public int CompareTo(Parts3DData other)
        {
            // NumTag decides first, and only equal tags fall through to FilePath, compared as
            // strings; a null other throws NullReferenceException.
            if (this.NumTag != other.NumTag)
            {
                return NumTag.CompareTo(other.NumTag);
            }
            return this.FilePath.CompareTo(other.FilePath);
        }

        public FileInfo File
        {

            get
            {
                // ToFile is called on every read, so each access reflects the current FilePath.
                return FilePath.ToFile();
            }
        }
        public static double DefaultScale
        {
            get
            {
                // -1 matches the Scale column's DEFAULT -1.
                return -1;
            }
        }
        #region プロパティ

        private int _No;

        private string _PartsNum;

        private Parts3DDataTagType _NumTag;

        private string _FilePath;

        private string _MachineTag;

        private string _ProcessTag;

        private int _DataAttId;

        private string _AddUser;

        private double _Scale;

        /// <summary>
        /// IDENTITY and IsDbGenerated let the database assign No on insert, and AutoSync.OnInsert
        /// reads the new value back into the object.
        /// </summary>
        [Column(Storage = "_No", AutoSync = AutoSync.OnInsert, DbType = "int IDENTITY", IsPrimaryKey = true, IsDbGenerated = true)]
        public int No
        {
            get
            {
                return this._No;
            }
            set
            {
                if ((this._No != value))
                {
                    this.SendPropertyChanging();
                    this._No = value;
                    this.SendPropertyChanged("No");
                }
            }
        }

        [Column(Storage = "_PartsNum", DbType = "NVarChar(200) NOT NULL", CanBeNull = false)]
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

        [Column(Storage = "_NumTag", CanBeNull = false)]
        public Parts3DDataTagType NumTag
        {
            get
            {
                return this._NumTag;
            }
            set
            {
                if ((this._NumTag != value))
                {
                    
                    this.SendPropertyChanging();
                    this._NumTag = value;
                    this.SendPropertyChanged("NumTag");
                }
            }
        }

        [Column(Storage = "_FilePath", DbType = "NVarChar(MAX) NOT NULL", CanBeNull = false)]
        public string FilePath
        {
            get
            {
                return this._FilePath;
            }
            set
            {
                if ((this._FilePath != value))
                {
                    this.SendPropertyChanging();
                    this._FilePath = value;
                    this.SendPropertyChanged("FilePath");
                }
            }
        }

        /// <summary>
        /// Name maps this property to the MachineTag column, so queries on McIds go to that column.
        /// </summary>
        [Column(Name = "MachineTag", Storage = "_MachineTag", DbType = "NVarChar(MAX) NOT NULL", CanBeNull = false)]
        public string McIds
        {
            get
            {
                return this._MachineTag;
            }
            set
            {
                if ((this._MachineTag != value))
                {
                    this.SendPropertyChanging();
                    this._MachineTag = value;
                    this.SendPropertyChanged("McIds");
                }
            }
        }
        [Column(Storage = "_ProcessTag", DbType = "NVarChar(200) NOT NULL default ''", CanBeNull = false)]
        public string ProcessTag
        {
            get
            {
                return this._ProcessTag;
            }
            set
            {
                if ((this._ProcessTag != value))
                {
                    this.SendPropertyChanging();
                    this._ProcessTag = value;
                    this.SendPropertyChanged("ProcessTag");
                }
            }
        }

        /// <summary>
        /// -10 is only the database default; a new object in code starts at 0, the int default.
        /// </summary>
        [Column(Storage = "_DataAttId", DbType = "int NOT NULL default -10")]
        public int DataAttId
        {
            get
            {
                return this._DataAttId;
            }
            set
            {
                if ((this._DataAttId != value))
                {
                    this.SendPropertyChanging();
                    this._DataAttId = value;
                    this.SendPropertyChanged("DataAttId");
                }
            }
        }

        [Column(Storage = "_AddUser", DbType = "NVarChar(200) NOT NULL default ''", CanBeNull = false)]
        public string AddUser
        {
            get
            {
                return this._AddUser;
            }
            set
            {
                if ((this._AddUser != value))
                {
                    this.SendPropertyChanging();
                    this._AddUser = value;
                    this.SendPropertyChanged("AddUser");
                }
            }
        }

        [Column(Storage = "_Scale", DbType = "FLOAT NOT NULL DEFAULT -1")]
        public double Scale
        {
            get
            {
                return this._Scale;
            }
            set
            {
                if ((this._Scale != value))
                {
                    this.SendPropertyChanging();
                    this._Scale = value;
                    this.SendPropertyChanged("Scale");
                }
            }
        }
        #endregion
        #region INotifyPropertyChanged の実装 (Entity クラスで必須)
        public event PropertyChangingEventHandler PropertyChanging;

        private static PropertyChangingEventArgs emptyChangingEventArgs = new PropertyChangingEventArgs(String.Empty);
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Sends the shared empty-name args before a field changes, so a tracking DataContext can
        /// keep the original values.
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
        #endregion
    }
}
