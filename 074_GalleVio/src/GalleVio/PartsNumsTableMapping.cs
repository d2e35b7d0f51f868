/*
 * Maps the PartsNums table for AlchemySharp. PartsNumsTable gives Column objects through the
 * ConcreteTable indexer, and PartsNumsTableNames returns the same eight names as strings. Nothing
 * links the two sets of literals at compile time, so a change to a column name must be made by
 * hand in both classes.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class PartsNumsTable : ConcreteTable
	{
		public PartsNumsTable() : base("PartsNums") { }
		/// <summary>
		/// Passes the caller's table name to ConcreteTable while keeping the PartsNums column
		/// getters.
		/// </summary>
		public PartsNumsTable(string tableName) : base(tableName) { }
		public Column PartsNum { get { return this["PartsNum"]; } }
		public Column UserName { get { return this["UserName"]; } }
		public Column UpdateDate { get { return this["UpdateDate"]; } }
		/// <summary>
		/// The names of this column and the two after it end in Str, and they have to be matched
		/// exactly as written.
		/// </summary>
		public Column DataAttributeStr { get { return this["DataAttributeStr"]; } }
		public Column MachineInfoStr { get { return this["MachineInfoStr"]; } }
		public Column ProcessInfoStr { get { return this["ProcessInfoStr"]; } }
		public Column PartsName { get { return this["PartsName"]; } }
		public Column PartsMaterial { get { return this["PartsMaterial"]; } }

		private readonly SqlServerModel.PartsNums DataModel = new SqlServerModel.PartsNums();
	}

    public class PartsNumsTableNames
    {
        public string Table { get { return "PartsNums"; } }
        public string PartsNum { get { return "PartsNum"; } }
        public string UserName { get { return "UserName"; } }
        public string UpdateDate { get { return "UpdateDate"; } }
        public string DataAttributeStr { get { return "DataAttributeStr"; } }
        public string MachineInfoStr { get { return "MachineInfoStr"; } }
        public string ProcessInfoStr { get { return "ProcessInfoStr"; } }
        public string PartsName { get { return "PartsName"; } }
        public string PartsMaterial { get { return "PartsMaterial"; } }

        private readonly SqlServerModel.PartsNums DataModel = new SqlServerModel.PartsNums();

    }
}
