/*
 * Maps the NcPrgTransferInfo table for AlchemySharp, both as Column objects looked up through the
 * ConcreteTable indexer and as plain name strings. The column names, including IsTransferd exactly
 * as it is spelt, must match the database character for character in both classes.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class NcPrgTransferInfoTable : ConcreteTable
	{
		public NcPrgTransferInfoTable() : base("NcPrgTransferInfo") { }
		/// <summary>
		/// Points the same getters at a table name that the caller chooses.
		/// </summary>
		public NcPrgTransferInfoTable(string tableName) : base(tableName) { }
		public Column No { get { return this["No"]; } }
		public Column McId { get { return this["McId"]; } }
		/// <summary>
		/// The literal keeps the spelling IsTransferd; changing it on only one side would make a
		/// column that cannot be found.
		/// </summary>
		public Column IsTransferd { get { return this["IsTransferd"]; } }
		public Column AddDate { get { return this["AddDate"]; } }
		public Column TransferDate { get { return this["TransferDate"]; } }
		public Column MainName { get { return this["MainName"]; } }
		public Column SubNames { get { return this["SubNames"]; } }

		private readonly SqlServerModel.NcPrgTransferInfo DataModel = new SqlServerModel.NcPrgTransferInfo();
	}

    public class NcPrgTransferInfoTableNames
    {
        public string Table { get { return "NcPrgTransferInfo"; } }
        public string No { get { return "No"; } }
        public string McId { get { return "McId"; } }
        public string IsTransferd { get { return "IsTransferd"; } }
        public string AddDate { get { return "AddDate"; } }
        public string TransferDate { get { return "TransferDate"; } }
        public string MainName { get { return "MainName"; } }
        public string SubNames { get { return "SubNames"; } }

        private readonly SqlServerModel.NcPrgTransferInfo DataModel = new SqlServerModel.NcPrgTransferInfo();

    }
}
