/*
 * Maps the PcOsInfos table for AlchemySharp, giving the four columns as Column objects and as
 * plain strings. The two classes repeat the same literals and must be edited together.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class PcOsInfosTable : ConcreteTable
	{
		public PcOsInfosTable() : base("PcOsInfos") { }
		/// <summary>
		/// Lets the same four getters be used with a table name other than "PcOsInfos".
		/// </summary>
		public PcOsInfosTable(string tableName) : base(tableName) { }
		public Column PcIdentificationKey { get { return this["PcIdentificationKey"]; } }
		public Column OsInfo { get { return this["OsInfo"]; } }
		public Column UpdateDate { get { return this["UpdateDate"]; } }
		public Column SoftName { get { return this["SoftName"]; } }

		private readonly SqlServerModel.PcOsInfos DataModel = new SqlServerModel.PcOsInfos();
	}

    public class PcOsInfosTableNames
    {
        public string Table { get { return "PcOsInfos"; } }
        public string PcIdentificationKey { get { return "PcIdentificationKey"; } }
        public string OsInfo { get { return "OsInfo"; } }
        public string UpdateDate { get { return "UpdateDate"; } }
        public string SoftName { get { return "SoftName"; } }

        private readonly SqlServerModel.PcOsInfos DataModel = new SqlServerModel.PcOsInfos();

    }
}
