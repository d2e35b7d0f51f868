/*
 * Gives LINQ to SQL access to the program's SQL Server tables. One data context type opens on
 * either a connection string or an existing IDbConnection. Each of its properties hands back the
 * Table<T> for one entity class. Queries built on these tables run against the database, and
 * entity changes tracked through them are written back when the context submits changes.
 */
using System.Data;
using System.Data.Linq;
using System.Data.Linq.Mapping;

namespace GalleVio.SqlServerModel
{
	public partial class LinqToSqlDataContext : DataContext
    {
		/// <summary>
		/// One attribute-based mapping is shared by every instance built with the first two
		/// constructors; it is read from the [Table] and [Column] attributes on the entity classes.
		/// </summary>
		static MappingSource mappingSource = new AttributeMappingSource();

		public LinqToSqlDataContext(string connection) : 
				base(connection, mappingSource)
		{
			// Hook run as the last step of each constructor, so any setup it does sees a fully
			// built context.
			OnCreated();
		}
		public LinqToSqlDataContext(IDbConnection connection) : 
				base(connection, mappingSource)
		{
			OnCreated();
		}
		
		/// <summary>
		/// Here the parameter hides the static field, so the caller's mapping replaces the
		/// attribute mapping for this instance.
		/// </summary>
		public LinqToSqlDataContext(string connection, MappingSource mappingSource) : 
				base(connection, mappingSource)
		{
			OnCreated();
		}
		public LinqToSqlDataContext(IDbConnection connection, MappingSource mappingSource) : 
				base(connection, mappingSource)
		{
			OnCreated();
		}

		public Table<McStrokes> McStrokes
		{
			get
			{
				// Every table property below follows this pattern: GetTable<T> picks the table
				// from the [Table] attribute on the entity type.
				return this.GetTable<McStrokes>();
			}
		}

		public Table<BarcodeStates> BarcodeStates
		{
			get
			{
				return this.GetTable<BarcodeStates>();
			}
		}

		public Table<PartsNums> PartsNums
		{
			get
			{
				return this.GetTable<PartsNums>();
			}
		}

		public Table<Parts3DData> Parts3DData
		{
			get
			{
				return this.GetTable<Parts3DData>();
			}
		}

		public Table<Machine3DData> Machine3DData
		{
			get
			{
				return this.GetTable<Machine3DData>();
			}
		}

		public Table<NcPrgTransferInfo> NcPrgTransferInfo
		{
			get
			{
				return this.GetTable<NcPrgTransferInfo>();
			}
		}

		public Table<UsageMailSendInfo> UsageMailSendInfo
		{
			get
			{
				return this.GetTable<UsageMailSendInfo>();
			}
		}

		public Table<PcOsInfos> PcOsInfos
		{
			get
			{
				return this.GetTable<PcOsInfos>();
			}
		}

		public Table<DataAttributeInfo> DataAttributeInfo
		{
			get
			{
				return this.GetTable<DataAttributeInfo>();
			}
		}

		public Table<ShareAttributeInfo> ShareAttributeInfo
		{
			get
			{
				return this.GetTable<ShareAttributeInfo>();
			}
		}

		public Table<MachineryShareRequest> MachineryShareRequest
		{
			get
			{
				return this.GetTable<MachineryShareRequest>();
			}
		}

		public Table<PathWork3DInfo> PathWork3DInfo
		{
			get
			{
				return this.GetTable<PathWork3DInfo>();
			}
		}

		public Table<AllDataShareInfo> AllDataShareInfo
		{
			get
			{
				return this.GetTable<AllDataShareInfo>();
			}
		}

		public Table<ToolCategory> ToolCategory
		{
			get
			{
				return this.GetTable<ToolCategory>();
			}
		}

		public Table<ToolSubcategory> ToolSubcategory
		{
			get
			{
				return this.GetTable<ToolSubcategory>();
			}
		}

		public Table<ToolSubstrate> ToolSubstrate
		{
			get
			{
				return this.GetTable<ToolSubstrate>();
			}
		}
		


        partial void OnCreated();
	}
}
