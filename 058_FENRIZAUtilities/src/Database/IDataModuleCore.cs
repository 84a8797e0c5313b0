/*
 * Contract for a database module that holds a connection and creates stored-procedure or SQL-text
 * DataCommand objects.
 */
using System.Data;

namespace FENRIZA.Utilities.Database {
    public interface IDataModuleCore {
        IDbConnection Connection { get; set; }
        ConnectionState ConnectionState { get; }
        DataCommand NewCommand(string procedureName);
        DataCommand NewSqlCommand(string sql);
        void Dispose();
    }
}
