/*
 * Maps the DataAttributeInfo table for AlchemySharp. DataAttributeInfoTable gives Column objects
 * looked up by name, and DataAttributeInfoTableNames returns the same names as strings. Each
 * column name appears once in each class, so a rename must touch both.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class DataAttributeInfoTable : ConcreteTable
	{
		public DataAttributeInfoTable() : base("DataAttributeInfo") { }
		/// <summary>
		/// Lets the same column getters be used under a name other than "DataAttributeInfo".
		/// </summary>
		public DataAttributeInfoTable(string tableName) : base(tableName) { }
		public Column ID { get { return this["ID"]; } }
		public Column CreateUser { get { return this["CreateUser"]; } }
		public Column Name { get { return this["Name"]; } }
		public Column TargetComments { get { return this["TargetComments"]; } }
		public Column IsAdminComment { get { return this["IsAdminComment"]; } }

		private readonly SqlServerModel.DataAttributeInfo DataModel = new SqlServerModel.DataAttributeInfo();
	}

    public class DataAttributeInfoTableNames
    {
        public string Table { get { return "DataAttributeInfo"; } }
        public string ID { get { return "ID"; } }
        public string CreateUser { get { return "CreateUser"; } }
        public string Name { get { return "Name"; } }
        public string TargetComments { get { return "TargetComments"; } }
        public string IsAdminComment { get { return "IsAdminComment"; } }

        private readonly SqlServerModel.DataAttributeInfo DataModel = new SqlServerModel.DataAttributeInfo();

    }
}
