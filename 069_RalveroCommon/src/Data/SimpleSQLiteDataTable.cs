/*
 * A DataTable that fills itself from a SQLite select query when it is built and can write row
 * edits back. The constructor derives update, insert and delete commands from the query before
 * filling. Update later sends changes through those commands.
 */
using System.Data;
using System.Data.SQLite;
using System.Data.Common;

namespace Ralvero.Common.Data {
	public class SimpleSQLiteDataTable : DataTable {
		private SQLiteDataAdapter _Adapter = null;
		private SQLiteCommandBuilder _CommandBuilder = null;
		public SimpleSQLiteDataTable( string command, SQLiteConnection connection ) {
			_Adapter = new SQLiteDataAdapter( command, connection );
			_CommandBuilder = new SQLiteCommandBuilder( _Adapter );
			_Adapter.UpdateCommand = _CommandBuilder.GetUpdateCommand();
			_Adapter.InsertCommand = _CommandBuilder.GetInsertCommand();
			_Adapter.DeleteCommand = _CommandBuilder.GetDeleteCommand();
			_Adapter.Fill( this );
		}
		/// <summary>
		/// The builder and adapter are set to null after they are released, so a repeated Dispose
		/// skips them.
		/// </summary>
		protected override void Dispose( bool disposing ) {
			if( _CommandBuilder is not null ) {
				_CommandBuilder.Dispose();
				_CommandBuilder = null;
			}
			if( _Adapter is not null ) {
				_Adapter.Dispose();
				_Adapter = null;
			}
			base.Dispose( disposing );
		}
		public void Update() {
			_Adapter.Update( this );
		}
	}
}
