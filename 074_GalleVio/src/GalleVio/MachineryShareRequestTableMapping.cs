/*
 * Maps the MachineryShareRequest table for AlchemySharp. MachineryShareRequestTable hands out
 * Column objects by name through the ConcreteTable indexer, and MachineryShareRequestTableNames
 * returns the same eleven names as strings. The getters in both classes follow the same order,
 * which has no effect on lookup because each one goes by name. Both copies of every literal must
 * match the database.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class MachineryShareRequestTable : ConcreteTable
	{
		public MachineryShareRequestTable() : base("MachineryShareRequest") { }
		/// <summary>
		/// Keeps the same getters but points ConcreteTable at the table name the caller supplies.
		/// </summary>
		public MachineryShareRequestTable(string tableName) : base(tableName) { }
		/// <summary>
		/// Each access calls the indexer anew with a fixed string; a misspelt literal here is not
		/// caught when the code compiles.
		/// </summary>
		public Column User1 { get { return this["User1"]; } }
		public Column User2 { get { return this["User2"]; } }
		public Column User1Accept { get { return this["User1Accept"]; } }
		public Column User2Accept { get { return this["User2Accept"]; } }
		public Column RequestDate { get { return this["RequestDate"]; } }
		public Column ID { get { return this["ID"]; } }
		public Column ShareMcIDs { get { return this["ShareMcIDs"]; } }
		public Column User1Address { get { return this["User1Address"]; } }
		public Column User2Address { get { return this["User2Address"]; } }
		public Column AdminAccept { get { return this["AdminAccept"]; } }
		public Column AdminAddress { get { return this["AdminAddress"]; } }

		private readonly SqlServerModel.MachineryShareRequest DataModel = new SqlServerModel.MachineryShareRequest();
	}

    /// <summary>
    /// Gives the same names as strings, with Table matching the default passed to the table class
    /// constructor.
    /// </summary>
    public class MachineryShareRequestTableNames
    {
        public string Table { get { return "MachineryShareRequest"; } }
        public string User1 { get { return "User1"; } }
        public string User2 { get { return "User2"; } }
        public string User1Accept { get { return "User1Accept"; } }
        public string User2Accept { get { return "User2Accept"; } }
        public string RequestDate { get { return "RequestDate"; } }
        public string ID { get { return "ID"; } }
        public string ShareMcIDs { get { return "ShareMcIDs"; } }
        public string User1Address { get { return "User1Address"; } }
        public string User2Address { get { return "User2Address"; } }
        public string AdminAccept { get { return "AdminAccept"; } }
        public string AdminAddress { get { return "AdminAddress"; } }

        private readonly SqlServerModel.MachineryShareRequest DataModel = new SqlServerModel.MachineryShareRequest();

    }
}
