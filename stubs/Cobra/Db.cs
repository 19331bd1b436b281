// Stand-in for the vendor's library (Cobra.Db): connections from the appSettings entry Cobra.ConnectionString.
using System.Configuration;
using System.Data.SqlClient;

namespace Cobra.Db
{
    public static class ConnectionManager
    {
        /// <summary>
        /// A new, closed connection; the caller opens and closes it.
        /// </summary>
        public static SqlConnection GetSqlConnection()
        {
            return new SqlConnection(ConfigurationManager.AppSettings["Cobra.ConnectionString"] ?? string.Empty);
        }
    }
}
