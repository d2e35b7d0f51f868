/*
 * Maps the UsageMailSendInfo table (No, MailAddress) for AlchemySharp, as Column objects and as
 * plain name strings. Each literal is repeated in both classes.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class UsageMailSendInfoTable : ConcreteTable
	{
		public UsageMailSendInfoTable() : base("UsageMailSendInfo") { }
		/// <summary>
		/// Keeps the same two getters under a table name the caller chooses.
		/// </summary>
		public UsageMailSendInfoTable(string tableName) : base(tableName) { }
		public Column No { get { return this["No"]; } }
		public Column MailAddress { get { return this["MailAddress"]; } }

		private readonly SqlServerModel.UsageMailSendInfo DataModel = new SqlServerModel.UsageMailSendInfo();
	}

    public class UsageMailSendInfoTableNames
    {
        public string Table { get { return "UsageMailSendInfo"; } }
        public string No { get { return "No"; } }
        public string MailAddress { get { return "MailAddress"; } }

        private readonly SqlServerModel.UsageMailSendInfo DataModel = new SqlServerModel.UsageMailSendInfo();

    }
}
