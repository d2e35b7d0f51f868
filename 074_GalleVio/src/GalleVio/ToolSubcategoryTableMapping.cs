/*
 * Maps the ToolSubcategory table for AlchemySharp, as Column objects and as name strings.
 * ParentCategoryNo is a column like any other here: nothing in this mapping ties it to
 * ToolCategory. Both classes must hold the same literals.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class ToolSubcategoryTable : ConcreteTable
	{
		public ToolSubcategoryTable() : base("ToolSubcategory") { }
		/// <summary>
		/// Lets the getters be used under a name other than "ToolSubcategory".
		/// </summary>
		public ToolSubcategoryTable(string tableName) : base(tableName) { }
		public Column No { get { return this["No"]; } }
		public Column ParentCategoryNo { get { return this["ParentCategoryNo"]; } }
		public Column JapaneseStr { get { return this["JapaneseStr"]; } }
		public Column EnglishStr { get { return this["EnglishStr"]; } }
		public Column Tag { get { return this["Tag"]; } }
		public Column AdditionalTags { get { return this["AdditionalTags"]; } }

		private readonly SqlServerModel.ToolSubcategory DataModel = new SqlServerModel.ToolSubcategory();
	}

    public class ToolSubcategoryTableNames
    {
        public string Table { get { return "ToolSubcategory"; } }
        public string No { get { return "No"; } }
        public string ParentCategoryNo { get { return "ParentCategoryNo"; } }
        public string JapaneseStr { get { return "JapaneseStr"; } }
        public string EnglishStr { get { return "EnglishStr"; } }
        public string Tag { get { return "Tag"; } }
        public string AdditionalTags { get { return "AdditionalTags"; } }

        private readonly SqlServerModel.ToolSubcategory DataModel = new SqlServerModel.ToolSubcategory();

    }
}
