/*
 * Maps the AllDataShareInfo table for AlchemySharp queries in two forms. AllDataShareInfoTable
 * hands out Column objects looked up by name through the ConcreteTable indexer, and
 * AllDataShareInfoTableNames returns the same names as plain strings. Each class keeps its own
 * copy of the literals, so renaming a database column means editing both classes, or the two will
 * stop agreeing.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class AllDataShareInfoTable : ConcreteTable
	{
		public AllDataShareInfoTable() : base("AllDataShareInfo") { }
		/// <summary>
		/// Passes a caller-chosen name to ConcreteTable instead of "AllDataShareInfo", while the
		/// column getters below stay the same.
		/// </summary>
		public AllDataShareInfoTable(string tableName) : base(tableName) { }
		/// <summary>
		/// Every getter runs the indexer again on each access. The string literal, not the property
		/// name, has to match the real column name.
		/// </summary>
		public Column ID { get { return this["ID"]; } }
		public Column User1Address { get { return this["User1Address"]; } }
		public Column User2Address { get { return this["User2Address"]; } }
		public Column User1 { get { return this["User1"]; } }
		public Column User2 { get { return this["User2"]; } }
		public Column RequestDate { get { return this["RequestDate"]; } }
		public Column User1Accept { get { return this["User1Accept"]; } }
		public Column User2Accept { get { return this["User2Accept"]; } }
		public Column AdminAccept { get { return this["AdminAccept"]; } }
		public Column McProgramShareOn { get { return this["McProgramShareOn"]; } }
		public Column ModelShareOn { get { return this["ModelShareOn"]; } }

		private readonly SqlServerModel.AllDataShareInfo DataModel = new SqlServerModel.AllDataShareInfo();
	}

    /// <summary>
    /// Holds the same names as strings for code that builds SQL text or reads result rows by name
    /// rather than through Column objects.
    /// </summary>
    public class AllDataShareInfoTableNames
    {
        public string Table { get { return "AllDataShareInfo"; } }
        public string ID { get { return "ID"; } }
        public string User1Address { get { return "User1Address"; } }
        public string User2Address { get { return "User2Address"; } }
        public string User1 { get { return "User1"; } }
        public string User2 { get { return "User2"; } }
        public string RequestDate { get { return "RequestDate"; } }
        public string User1Accept { get { return "User1Accept"; } }
        public string User2Accept { get { return "User2Accept"; } }
        public string AdminAccept { get { return "AdminAccept"; } }
        public string McProgramShareOn { get { return "McProgramShareOn"; } }
        public string ModelShareOn { get { return "ModelShareOn"; } }

        private readonly SqlServerModel.AllDataShareInfo DataModel = new SqlServerModel.AllDataShareInfo();

    }
}
