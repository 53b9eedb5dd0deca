// A stand-in for the Jet OLE DB provider (System.Data.OleDb and Sample.mdb): Mono's own
// OleDb classes all throw NotImplementedException. It hands the queries on to SQLite
// (Mono.Data.Sqlite), reading the file that the connection string's Data Source names,
// and reads the Jet SQL that the site's queries use: & as ||, and YEAR(date).
using System.Collections.Generic;
using System.Data.Common;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
	public class OleDbConnection
	{
		public string ConnectionString;
	}

	public class OleDbParameter
	{
		public string ParameterName;
		public object Value;

		public OleDbParameter( string name, object value ) {
			ParameterName = name;
			Value = value;
		}
	}

	public class OleDbCommand
	{
		public string CommandText;
		public OleDbConnection Connection;
		public List<OleDbParameter> Parameters = new List<OleDbParameter>();
	}

	public class OleDbException : DbException
	{
		public OleDbException( string message, Exception inner ) : base( message, inner ) {
		}
	}

	public class OleDbDataAdapter : DataAdapter
	{
		public OleDbCommand SelectCommand;

		public OleDbDataAdapter() {
		}

		public OleDbDataAdapter( string commandText, OleDbConnection connection ) {
			SelectCommand = new OleDbCommand { CommandText = commandText, Connection = connection };
		}

		public override int Fill( DataSet dataSet ) {
			DbConnectionStringBuilder jet = new DbConnectionStringBuilder { ConnectionString = SelectCommand.Connection.ConnectionString };
			SqliteFunction.RegisterFunction( typeof( Year ) );
			try {
				using ( SqliteConnection conn = new SqliteConnection( "Data Source=" + jet[ "Data Source" ].ToString().Replace( '\\', '/' ) ) ) {
					conn.Open();
					SqliteCommand cmd = new SqliteCommand( SelectCommand.CommandText.Replace( "&", "||" ), conn );
					foreach ( OleDbParameter param in SelectCommand.Parameters ) {
						cmd.Parameters.Add( new SqliteParameter { Value = param.Value } );
					}
					using ( IDataReader reader = cmd.ExecuteReader() ) {
						return Fill( dataSet, "Table", reader, 0, 0 );
					}
				}
			}
			catch ( SqliteException e ) {
				throw new OleDbException( e.Message, e );
			}
		}
	}

	[SqliteFunction( Name = "YEAR", Arguments = 1, FuncType = FunctionType.Scalar )]
	public class Year : SqliteFunction
	{
		public override object Invoke( object[] args ) {
			return Convert.ToDateTime( args[0] ).Year;
		}
	}
}
