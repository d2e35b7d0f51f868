/*
 * Maps the BarcodeStates table for AlchemySharp. BarcodeStatesTable gives Column objects through
 * the ConcreteTable indexer, and BarcodeStatesTableNames returns identical names as strings. The
 * literals are written out twice, so both classes must change together.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class BarcodeStatesTable : ConcreteTable
	{
		/// <summary>
		/// The table name passed here is the same literal as BarcodeStatesTableNames.Table, and the
		/// two must stay in step.
		/// </summary>
		public BarcodeStatesTable() : base("BarcodeStates") { }
		public BarcodeStatesTable(string tableName) : base(tableName) { }
		public Column McId { get { return this["McId"]; } }
		public Column State { get { return this["State"]; } }
		public Column StartDate { get { return this["StartDate"]; } }
		public Column EndDate { get { return this["EndDate"]; } }
		public Column WorkIds { get { return this["WorkIds"]; } }

		private readonly SqlServerModel.BarcodeStates DataModel = new SqlServerModel.BarcodeStates();
	}

    public class BarcodeStatesTableNames
    {
        public string Table { get { return "BarcodeStates"; } }
        public string McId { get { return "McId"; } }
        public string State { get { return "State"; } }
        public string StartDate { get { return "StartDate"; } }
        public string EndDate { get { return "EndDate"; } }
        public string WorkIds { get { return "WorkIds"; } }

        private readonly SqlServerModel.BarcodeStates DataModel = new SqlServerModel.BarcodeStates();

    }
}
