// Stand-in for Microsoft SQL Server: one client connection, from PRELOGIN and LOGIN7 to SQL
// batches, sp_executesql calls and transaction requests, each run on its own SQLite connection.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net.Sockets;
using System.Text;
using Microsoft.Data.Sqlite;
using SQLitePCL;

namespace SqlServer
{
    public class Session
    {
        private TcpClient mClient;
        private Stream mStream;
        private string mConnectionString, mUser, mPassword;
        private SqliteConnection mConnection;
        private int mPacketSize = 4096;
        private long mTransaction;

        public Session(TcpClient client, string connectionString, string user, string password)
        {
            mClient = client;
            mConnectionString = connectionString;
            mUser = user;
            mPassword = password;
        }

        public void Run()
        {
            try
            {
                using (mClient)
                using (mConnection = new SqliteConnection(mConnectionString))
                {
                    mStream = mClient.GetStream();
                    mConnection.Open();
                    raw.sqlite3_busy_timeout(mConnection.Handle, 10000);
                    Exec("PRAGMA foreign_keys=ON");
                    while (true)
                    {
                        byte type, status;
                        byte[] data = TdsWriter.ReadMessage(mStream, out type, out status);
                        TdsWriter w = new TdsWriter();
                        if ((status & 0x08) != 0 && raw.sqlite3_get_autocommit(mConnection.Handle) == 0)
                            Exec("ROLLBACK");
                        try
                        {
                            switch (type)
                            {
                                case 18: PreLogin(w); break;
                                case 16: if (!Login(data, w)) { w.Send(mStream, mPacketSize); return; } break;
                                case 1: Batch(Encoding.Unicode.GetString(data, SkipHeaders(data), data.Length - SkipHeaders(data)), null, w, false); break;
                                case 3: Rpc(data, w); break;
                                case 14: TransactionRequest(data, w); break;
                                // An attention is acknowledged only after the previous request has
                                // been fully answered, since requests are handled one at a time,
                                // so nothing is cancelled as it would be in SQL Server.
                                case 6: w.Done(0xFD, 0x20, 0, 0); break;
                                default: throw new InvalidDataException("Unsupported TDS message " + type);
                            }
                        }
                        catch (Exception ex) when (ex is not IOException)
                        {
                            w = new TdsWriter();
                            // Every failure is sent as error number 50000 with SQLite's message
                            // text, not as the SQL Server error number and text that the same
                            // statement would produce.
                            w.Error(50000, ex.Message);
                            w.Done(0xFD, 0x02, 0, 0);
                        }
                        w.Send(mStream, mPacketSize);
                    }
                }
            }
            catch (EndOfStreamException) { }
            catch (IOException) { }
        }

        private void PreLogin(TdsWriter w)
        {
            byte[] options = { 0, 1, 2, 3, 4 };
            byte[][] values = { new byte[] { 11, 0, 0x0C, 0x38, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[0], new byte[] { 0 } };
            int offset = options.Length * 5 + 1;
            for (int i = 0; i < options.Length; i++)
            {
                w.Byte(options[i]); w.Byte(offset >> 8); w.Byte(offset); w.Byte(0); w.Byte(values[i].Length);
                offset += values[i].Length;
            }
            w.Byte(0xFF);
            foreach (byte[] value in values) w.Bytes(value);
        }

        private bool Login(byte[] data, TdsWriter w)
        {
            Func<int, string> field = at => Encoding.Unicode.GetString(data, BitConverter.ToUInt16(data, at), 2 * BitConverter.ToUInt16(data, at + 2));
            string user = field(40), database = field(68);
            byte[] password = new byte[2 * BitConverter.ToUInt16(data, 46)];
            for (int i = 0; i < password.Length; i++)
            {
                byte b = (byte)(data[BitConverter.ToUInt16(data, 44) + i] ^ 0xA5);
                password[i] = (byte)(b << 4 | b >> 4);
            }
            if (user != mUser || Encoding.Unicode.GetString(password) != mPassword)
            {
                w.Error(18456, "Login failed for user '" + user + "'.");
                w.Done(0xFD, 0x02, 0, 0);
                return false;
            }
            // The packet size is taken as the client asks, with no bounds check, whereas SQL
            // Server keeps it within its allowed range.
            int packetSize = BitConverter.ToInt32(data, 8);
            // Any database name is accepted and reported back, and every name uses the one SQLite
            // file; SQL Server fails the login when the database does not exist.
            if (database.Length == 0) database = "master";
            w.EnvChange(1, database, "master");
            w.EnvChange(7, TdsWriter.Collation, new byte[0]);
            string program = "Microsoft SQL Server";
            w.Byte(0xAD); w.UShort(1 + 4 + 1 + 2 * program.Length + 4);
            w.Byte(1); w.Bytes(new byte[] { 0x74, 0, 0, 4 }); w.BVarChar(program); w.Bytes(new byte[] { 11, 0, 0x0C, 0x38 });
            w.EnvChange(4, packetSize.ToString(CultureInfo.InvariantCulture), mPacketSize.ToString(CultureInfo.InvariantCulture));
            w.Done(0xFD, 0, 0, 0);
            mPacketSize = packetSize;
            return true;
        }

        private static int SkipHeaders(byte[] data)
        {
            return BitConverter.ToInt32(data, 0);
        }

        private void TransactionRequest(byte[] data, TdsWriter w)
        {
            // Only begin, commit and rollback are handled: the isolation level and name that
            // follow a begin request are ignored, and other requests, such as save points, throw.
            int request = BitConverter.ToUInt16(data, SkipHeaders(data));
            byte[] descriptor = BitConverter.GetBytes(mTransaction);
            switch (request)
            {
                case 5:
                    Exec("BEGIN");
                    mTransaction++;
                    w.EnvChange(8, BitConverter.GetBytes(mTransaction), new byte[0]);
                    break;
                case 7:
                    Exec("COMMIT");
                    w.EnvChange(9, new byte[0], descriptor);
                    break;
                case 8:
                    Exec("ROLLBACK");
                    w.EnvChange(10, new byte[0], descriptor);
                    break;
                default:
                    throw new InvalidDataException("Unsupported transaction request " + request);
            }
            w.Done(0xFD, 0, 0, 0);
        }

        private void Exec(string sql)
        {
            int rc = raw.sqlite3_exec(mConnection.Handle, sql);
            if (rc != raw.SQLITE_OK)
                throw new InvalidOperationException(raw.sqlite3_errmsg(mConnection.Handle).utf8_to_string());
        }

        private void Rpc(byte[] data, TdsWriter w)
        {
            int pos = SkipHeaders(data);
            int nameLength = BitConverter.ToUInt16(data, pos); pos += 2;
            string name;
            if (nameLength == 0xFFFF)
            {
                name = BitConverter.ToUInt16(data, pos) == 10 ? "sp_executesql" : "#" + BitConverter.ToUInt16(data, pos);
                pos += 2;
            }
            else
            {
                name = Encoding.Unicode.GetString(data, pos, 2 * nameLength);
                pos += 2 * nameLength;
            }
            pos += 2;
            List<KeyValuePair<string, object>> parameters = new List<KeyValuePair<string, object>>();
            while (pos < data.Length && data[pos] != 0x80 && data[pos] != 0xFF)
            {
                string param = Encoding.Unicode.GetString(data, pos + 1, 2 * data[pos]);
                pos += 1 + 2 * data[pos] + 1;
                parameters.Add(new KeyValuePair<string, object>(param, Parameters.Read(data, ref pos)));
            }
            // Only sp_executesql is run; any other procedure name, including the other special
            // procedures sent by number, ends with the not-found error.
            if (!name.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) || parameters.Count < 2)
                throw new InvalidDataException("Could not find stored procedure '" + name + "'.");
            Batch((string)parameters[0].Value, parameters.GetRange(2, parameters.Count - 2), w, true);
        }

        private void Batch(string sql, List<KeyValuePair<string, object>> parameters, TdsWriter w, bool rpc)
        {
            int doneToken = rpc ? 0xFF : 0xFD;
            bool failed = false;
            foreach (string statement in Sql.Split(sql))
            {
                // SET options are answered with an empty DONE and have no effect, so settings such
                // as NOCOUNT or the ANSI options do not change what the session returns.
                if (Sql.IsSessionOption(statement))
                {
                    w.Done(doneToken, 0x01, 0, 0);
                    continue;
                }
                try
                {
                    TdsWriter result = new TdsWriter();
                    Statement(Sql.Rewrite(statement), parameters, result, doneToken);
                    w.Bytes(result.ToArray());
                }
                catch (Exception ex)
                {
                    w.Error(50000, ex.Message);
                    w.Done(doneToken, 0x02 | 0x01, 0, 0);
                    failed = true;
                    break;
                }
            }
            if (rpc)
            {
                w.Byte(0x79); w.Int(failed ? -6 : 0);
                w.Done(0xFE, failed ? 0x02 : 0, 0, 0);
            }
            else
                w.Done(0xFD, failed ? 0x02 : 0, 0, 0);
        }

        private void Statement(string sql, List<KeyValuePair<string, object>> parameters, TdsWriter w, int doneToken)
        {
            sqlite3 db = mConnection.Handle;
            sqlite3_stmt stmt;
            if (raw.sqlite3_prepare_v2(db, sql, out stmt) != raw.SQLITE_OK)
                throw new InvalidOperationException(raw.sqlite3_errmsg(db).utf8_to_string());
            using (stmt)
            {
                if (parameters != null)
                    foreach (KeyValuePair<string, object> p in parameters)
                        Parameters.Bind(stmt, p.Key, p.Value);
                int before = raw.sqlite3_total_changes(db);
                int count = raw.sqlite3_column_count(stmt);
                List<object[]> rows = new List<object[]>();
                int rc;
                while ((rc = raw.sqlite3_step(stmt)) == raw.SQLITE_ROW)
                {
                    object[] row = new object[count];
                    for (int i = 0; i < count; i++)
                        row[i] = ReadValue(stmt, i);
                    rows.Add(row);
                }
                if (rc != raw.SQLITE_DONE)
                    throw new InvalidOperationException(raw.sqlite3_errmsg(db).utf8_to_string());
                if (count == 0)
                {
                    w.Done(doneToken, 0x10 | 0x01, 0xC3, raw.sqlite3_total_changes(db) - before);
                    return;
                }
                Column[] columns = new Column[count];
                w.Byte(0x81); w.UShort(count);
                for (int i = 0; i < count; i++)
                {
                    columns[i] = Column.FromDeclared(raw.sqlite3_column_name(stmt, i).utf8_to_string(), raw.sqlite3_column_decltype(stmt, i).utf8_to_string(), rows, i);
                    columns[i].WriteMetaData(w);
                }
                foreach (object[] row in rows)
                {
                    w.Byte(0xD1);
                    for (int i = 0; i < count; i++)
                        columns[i].WriteValue(w, row[i]);
                }
                w.Done(doneToken, 0x10 | 0x01, 0xC1, rows.Count);
            }
        }

        private static object ReadValue(sqlite3_stmt stmt, int i)
        {
            switch (raw.sqlite3_column_type(stmt, i))
            {
                case raw.SQLITE_INTEGER: return raw.sqlite3_column_int64(stmt, i);
                case raw.SQLITE_FLOAT: return raw.sqlite3_column_double(stmt, i);
                case raw.SQLITE_TEXT: return raw.sqlite3_column_text(stmt, i).utf8_to_string();
                case raw.SQLITE_BLOB: return raw.sqlite3_column_blob(stmt, i).ToArray();
                default: return null;
            }
        }
    }
}
