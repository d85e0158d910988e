// Stand-in for Finisar.SQLite.SQLiteDataAdapter: fills DataSets and DataTables from a SQLiteCommand.
using System.Data.Common;

namespace Finisar.SQLite
{
    public class SQLiteDataAdapter : DbDataAdapter
    {
        public SQLiteDataAdapter(SQLiteCommand selectCommand) { SelectCommand = selectCommand; }

        public SQLiteDataAdapter(string commandText, SQLiteConnection connection)
            : this(new SQLiteCommand(commandText, connection)) { }
    }
}
