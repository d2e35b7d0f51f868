/*
 * Maps the McStrokes table for AlchemySharp. McStrokesTable gives Column objects looked up by
 * name, and McStrokesTableNames returns the same names as strings. The minimum and maximum stroke
 * columns for the X, Y and Z axes, along with PathNo and McId, are listed in the same order in
 * both classes. Every literal must be changed in both places if the schema changes.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class McStrokesTable : ConcreteTable
	{
		public McStrokesTable() : base("McStrokes") { }
		/// <summary>
		/// Uses the given name instead of "McStrokes" with the same column getters.
		/// </summary>
		public McStrokesTable(string tableName) : base(tableName) { }
		public Column McId { get { return this["McId"]; } }
		public Column StrokeXMin { get { return this["StrokeXMin"]; } }
		public Column StrokeYMin { get { return this["StrokeYMin"]; } }
		public Column StrokeZMin { get { return this["StrokeZMin"]; } }
		/// <summary>
		/// The max getters are listed Y, Z, X; the order does not matter, because each column is
		/// fetched by its name.
		/// </summary>
		public Column StrokeYMax { get { return this["StrokeYMax"]; } }
		public Column StrokeZMax { get { return this["StrokeZMax"]; } }
		public Column StrokeXMax { get { return this["StrokeXMax"]; } }
		public Column PathNo { get { return this["PathNo"]; } }

		private readonly SqlServerModel.McStrokes DataModel = new SqlServerModel.McStrokes();
	}

    public class McStrokesTableNames
    {
        public string Table { get { return "McStrokes"; } }
        public string McId { get { return "McId"; } }
        public string StrokeXMin { get { return "StrokeXMin"; } }
        public string StrokeYMin { get { return "StrokeYMin"; } }
        public string StrokeZMin { get { return "StrokeZMin"; } }
        public string StrokeYMax { get { return "StrokeYMax"; } }
        public string StrokeZMax { get { return "StrokeZMax"; } }
        public string StrokeXMax { get { return "StrokeXMax"; } }
        public string PathNo { get { return "PathNo"; } }

        private readonly SqlServerModel.McStrokes DataModel = new SqlServerModel.McStrokes();

    }
}
