/*
 * Maps the four-column ToolSubstrate table for AlchemySharp, both as Column objects looked up by
 * name and as plain strings. The literals are repeated in both classes and must match the
 * database.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class ToolSubstrateTable : ConcreteTable
	{
		public ToolSubstrateTable() : base("ToolSubstrate") { }
		/// <summary>
		/// Uses the given table name instead of "ToolSubstrate".
		/// </summary>
		public ToolSubstrateTable(string tableName) : base(tableName) { }
		public Column No { get { return this["No"]; } }
		public Column JapaneseStr { get { return this["JapaneseStr"]; } }
		public Column EnglishStr { get { return this["EnglishStr"]; } }
		public Column Tag { get { return this["Tag"]; } }

		private readonly SqlServerModel.ToolSubstrate DataModel = new SqlServerModel.ToolSubstrate();
	}

    public class ToolSubstrateTableNames
    {
        public string Table { get { return "ToolSubstrate"; } }
        public string No { get { return "No"; } }
        public string JapaneseStr { get { return "JapaneseStr"; } }
        public string EnglishStr { get { return "EnglishStr"; } }
        public string Tag { get { return "Tag"; } }

        private readonly SqlServerModel.ToolSubstrate DataModel = new SqlServerModel.ToolSubstrate();

    }
}
