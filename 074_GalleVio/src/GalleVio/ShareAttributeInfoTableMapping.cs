/*
 * Maps the ShareAttributeInfo table for AlchemySharp. ShareAttributeInfoTable gives Column objects
 * looked up by name, and ShareAttributeInfoTableNames returns the same thirteen names as strings.
 * Its columns are those of AllDataShareInfo plus TargetAttributeId and AdminAddress, but the
 * classes share no code, so a change to a shared column name must be made in every mapping that
 * uses it. Within this file, both classes must also agree.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class ShareAttributeInfoTable : ConcreteTable
	{
		public ShareAttributeInfoTable() : base("ShareAttributeInfo") { }
		/// <summary>
		/// Passes the caller's name to ConcreteTable while keeping the ShareAttributeInfo getters.
		/// </summary>
		public ShareAttributeInfoTable(string tableName) : base(tableName) { }
		public Column ID { get { return this["ID"]; } }
		public Column TargetAttributeId { get { return this["TargetAttributeId"]; } }
		public Column User1 { get { return this["User1"]; } }
		public Column User2 { get { return this["User2"]; } }
		public Column RequestDate { get { return this["RequestDate"]; } }
		public Column User1Accept { get { return this["User1Accept"]; } }
		public Column User2Accept { get { return this["User2Accept"]; } }
		public Column User1Address { get { return this["User1Address"]; } }
		public Column User2Address { get { return this["User2Address"]; } }
		public Column AdminAccept { get { return this["AdminAccept"]; } }
		/// <summary>
		/// AdminAddress appears here and in MachineryShareRequest, but not in AllDataShareInfo.
		/// </summary>
		public Column AdminAddress { get { return this["AdminAddress"]; } }
		public Column McProgramShareOn { get { return this["McProgramShareOn"]; } }
		public Column ModelShareOn { get { return this["ModelShareOn"]; } }

		private readonly SqlServerModel.ShareAttributeInfo DataModel = new SqlServerModel.ShareAttributeInfo();
	}

    /// <summary>
    /// Table returns the same literal that the parameterless ShareAttributeInfoTable constructor
    /// passes to its base.
    /// </summary>
    public class ShareAttributeInfoTableNames
    {
        public string Table { get { return "ShareAttributeInfo"; } }
        public string ID { get { return "ID"; } }
        public string TargetAttributeId { get { return "TargetAttributeId"; } }
        public string User1 { get { return "User1"; } }
        public string User2 { get { return "User2"; } }
        public string RequestDate { get { return "RequestDate"; } }
        public string User1Accept { get { return "User1Accept"; } }
        public string User2Accept { get { return "User2Accept"; } }
        public string User1Address { get { return "User1Address"; } }
        public string User2Address { get { return "User2Address"; } }
        public string AdminAccept { get { return "AdminAccept"; } }
        public string AdminAddress { get { return "AdminAddress"; } }
        public string McProgramShareOn { get { return "McProgramShareOn"; } }
        public string ModelShareOn { get { return "ModelShareOn"; } }

        private readonly SqlServerModel.ShareAttributeInfo DataModel = new SqlServerModel.ShareAttributeInfo();

    }
}
