/*
 * Maps the two-column Machine3DData table (McId, FileName) for AlchemySharp, both as Column
 * objects and as plain name strings. Both classes must be edited together when a name changes.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class Machine3DDataTable : ConcreteTable
	{
		public Machine3DDataTable() : base("Machine3DData") { }
		/// <summary>
		/// Uses the given table name instead of the default "Machine3DData".
		/// </summary>
		public Machine3DDataTable(string tableName) : base(tableName) { }
		public Column McId { get { return this["McId"]; } }
		public Column FileName { get { return this["FileName"]; } }

		private readonly SqlServerModel.Machine3DData DataModel = new SqlServerModel.Machine3DData();
	}

    public class Machine3DDataTableNames
    {
        public string Table { get { return "Machine3DData"; } }
        public string McId { get { return "McId"; } }
        public string FileName { get { return "FileName"; } }

        private readonly SqlServerModel.Machine3DData DataModel = new SqlServerModel.Machine3DData();

    }
}
