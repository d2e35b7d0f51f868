/*
 * Maps the Parts3DData table for AlchemySharp. Parts3DDataTable gives Column objects fetched by
 * name from ConcreteTable, and Parts3DDataTableNames returns the same nine names as strings for
 * building queries as text. The literals are written out in each class separately, so the two have
 * to be kept in step when the schema changes.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class Parts3DDataTable : ConcreteTable
	{
		public Parts3DDataTable() : base("Parts3DData") { }
		/// <summary>
		/// Lets the same column getters be used under a table name other than "Parts3DData".
		/// </summary>
		public Parts3DDataTable(string tableName) : base(tableName) { }
		public Column No { get { return this["No"]; } }
		public Column PartsNum { get { return this["PartsNum"]; } }
		public Column NumTag { get { return this["NumTag"]; } }
		public Column FilePath { get { return this["FilePath"]; } }
		public Column MachineTag { get { return this["MachineTag"]; } }
		public Column ProcessTag { get { return this["ProcessTag"]; } }
		/// <summary>
		/// Like every getter here, this calls the indexer on each access rather than keeping the
		/// Column.
		/// </summary>
		public Column DataAttId { get { return this["DataAttId"]; } }
		public Column AddUser { get { return this["AddUser"]; } }
		public Column Scale { get { return this["Scale"]; } }

		private readonly SqlServerModel.Parts3DData DataModel = new SqlServerModel.Parts3DData();
	}

    public class Parts3DDataTableNames
    {
        public string Table { get { return "Parts3DData"; } }
        public string No { get { return "No"; } }
        public string PartsNum { get { return "PartsNum"; } }
        public string NumTag { get { return "NumTag"; } }
        public string FilePath { get { return "FilePath"; } }
        public string MachineTag { get { return "MachineTag"; } }
        public string ProcessTag { get { return "ProcessTag"; } }
        public string DataAttId { get { return "DataAttId"; } }
        public string AddUser { get { return "AddUser"; } }
        public string Scale { get { return "Scale"; } }

        private readonly SqlServerModel.Parts3DData DataModel = new SqlServerModel.Parts3DData();

    }
}
