/*
 * Maps the PathWork3DInfo table for AlchemySharp, both as Column objects and as name strings. Each
 * of the eleven getters in a class looks up or returns one fixed literal; X, Y, Z, Angle and the
 * AxisA to AxisC columns are fetched the same way as the rest. Both classes must carry identical
 * literals.
 */
namespace GalleVio
{
	#pragma warning disable 1591

	using AlchemySharp;
	

	public class PathWork3DInfoTable : ConcreteTable
	{
		public PathWork3DInfoTable() : base("PathWork3DInfo") { }
		/// <summary>
		/// Uses the given table name instead of "PathWork3DInfo".
		/// </summary>
		public PathWork3DInfoTable(string tableName) : base(tableName) { }
		public Column ID { get { return this["ID"]; } }
		public Column McId { get { return this["McId"]; } }
		public Column PartsNum { get { return this["PartsNum"]; } }
		/// <summary>
		/// Returns the column named exactly "X"; the lookup is case-sensitive only if ConcreteTable
		/// makes it so.
		/// </summary>
		public Column X { get { return this["X"]; } }
		public Column Y { get { return this["Y"]; } }
		public Column Z { get { return this["Z"]; } }
		public Column Angle { get { return this["Angle"]; } }
		public Column AxisA { get { return this["AxisA"]; } }
		public Column AxisB { get { return this["AxisB"]; } }
		public Column AxisC { get { return this["AxisC"]; } }
		public Column ProcessName { get { return this["ProcessName"]; } }

		private readonly SqlServerModel.PathWork3DInfo DataModel = new SqlServerModel.PathWork3DInfo();
	}

    public class PathWork3DInfoTableNames
    {
        public string Table { get { return "PathWork3DInfo"; } }
        public string ID { get { return "ID"; } }
        public string McId { get { return "McId"; } }
        public string PartsNum { get { return "PartsNum"; } }
        public string X { get { return "X"; } }
        public string Y { get { return "Y"; } }
        public string Z { get { return "Z"; } }
        public string Angle { get { return "Angle"; } }
        public string AxisA { get { return "AxisA"; } }
        public string AxisB { get { return "AxisB"; } }
        public string AxisC { get { return "AxisC"; } }
        public string ProcessName { get { return "ProcessName"; } }

        private readonly SqlServerModel.PathWork3DInfo DataModel = new SqlServerModel.PathWork3DInfo();

    }
}
