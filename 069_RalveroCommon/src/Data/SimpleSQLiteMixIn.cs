/*
 * Creates a LINQ to SQL DataContext on the connection that a SimpleSQLite object keeps in its
 * non-public Connection property, read by reflection.
 */
using System.Data.Linq;
using System.Reflection;

namespace Ralvero.Common.Data {
	public static class SimpleSQLiteMixIn {
		public static DataContext CreateContext( this SimpleSQLite db ) {
			return new( db.GetType().GetProperty( "Connection", BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.GetProperty ).GetValue( db, null ) as System.Data.IDbConnection );
		}
	}
}
