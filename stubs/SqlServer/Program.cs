// Stand-in for Microsoft SQL Server: listens on 127.0.0.1, speaks the part of TDS 7.4 that
// System.Data.SqlClient uses and runs the statements on a SQLite database file.
using System;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using Microsoft.Data.Sqlite;

namespace SqlServer
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            int port = 14330;
            string db = "SqlServer.db", user = "sa", password = "StandIn1";
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[i + 1]); break;
                    case "--db": db = args[i + 1]; break;
                    case "--user": user = args[i + 1]; break;
                    case "--password": password = args[i + 1]; break;
                    default: Console.Error.WriteLine("usage: SqlServer --port 14330 --db file.db [--user sa] [--password StandIn1]"); return 2;
                }
            }
            Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
            string connectionString = new SqliteConnectionStringBuilder { DataSource = db, Pooling = false }.ToString();
            using (SqliteConnection init = new SqliteConnection(connectionString))
            {
                init.Open();
                using (SqliteCommand com = new SqliteCommand("PRAGMA journal_mode=WAL", init))
                    com.ExecuteNonQuery();
            }
            // Listens only on the loopback address, by default on port 14330, where SQL Server's
            // default instance uses TCP port 1433.
            TcpListener listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SQL Server stand-in on 127.0.0.1:" + port + ", database " + db);
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                Session session = new Session(client, connectionString, user, password);
                new Thread(session.Run) { IsBackground = true }.Start();
            }
        }
    }
}
