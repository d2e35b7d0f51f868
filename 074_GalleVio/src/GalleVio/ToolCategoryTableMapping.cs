/*
 * Maps the ToolCategory table for AlchemySharp, both as Column objects fetched through the
 * ConcreteTable indexer and as plain name strings. The columns hold a number, Japanese and English
 * text and two expression columns, and each name is repeated in both classes, which must therefore
 * change together.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class ToolCategoryTable : ConcreteTable
	{
		public ToolCategoryTable() : base("ToolCategory") { }
		/// <summary>
		/// Uses a table name chosen by the caller with the same column getters.
		/// </summary>
		public ToolCategoryTable(string tableName) : base(tableName) { }
		public Column No { get { return this["No"]; } }
		public Column JapaneseStr { get { return this["JapaneseStr"]; } }
		public Column EnglishStr { get { return this["EnglishStr"]; } }
		/// <summary>
		/// Every access goes back to the indexer with the literal; no Column is stored on the
		/// object.
		/// </summary>
		public Column StandardFeedRateExpression { get { return this["StandardFeedRateExpression"]; } }
		public Column StandardConditionPriorityExpression { get { return this["StandardConditionPriorityExpression"]; } }

		private readonly SqlServerModel.ToolCategory DataModel = new SqlServerModel.ToolCategory();
	}

    public class ToolCategoryTableNames
    {
        public string Table { get { return "ToolCategory"; } }
        public string No { get { return "No"; } }
        public string JapaneseStr { get { return "JapaneseStr"; } }
        public string EnglishStr { get { return "EnglishStr"; } }
        public string StandardFeedRateExpression { get { return "StandardFeedRateExpression"; } }
        public string StandardConditionPriorityExpression { get { return "StandardConditionPriorityExpression"; } }

        private readonly SqlServerModel.ToolCategory DataModel = new SqlServerModel.ToolCategory();

    }
}
