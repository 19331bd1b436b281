using System;
using System.Data.SqlClient;
using System.IO;
using System.Text.RegularExpressions;
using System.Windows.Forms;

using OnlineInvoice;

namespace HostExample
{
    /// <summary>
    /// A host program's part: its database, its transaction, and the OnlineInvoice calls it makes.
    /// Without arguments (or "form [szamlaId]") it shows the status window.
    /// </summary>
    static class Program
    {
        [STAThread]
        static int Main(string[] args)
        {
            SqlConnection connection = Cobra.Db.ConnectionManager.GetSqlConnection();
            string job = args.Length > 0 ? args[0] : "form";
            try
            {
                switch (job)
                {
                    case "createdb":
                        RunScript(connection, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sql", "OnlineInvoice.sql"));
                        RunScript(connection, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HostDatabase.sql"));
                        Console.WriteLine("Adatbázis létrehozva");
                        return 0;
                    case "queue":
                        // queue <szamlaId> <avatarId> <szamlaszam> <vevo> [invoiceXmlType]: the host's own save, in its transaction
                        connection.Open();
                        SqlTransaction transaction = connection.BeginTransaction();
                        CreateOnlineInvoiceToNav.CreateOnlineInvoice(int.Parse(args[1]), int.Parse(args[2]), args[3], args[4], connection, transaction,
                                                                     args.Length > 5 ? int.Parse(args[5]) : 0);
                        transaction.Commit();
                        connection.Close();
                        Console.WriteLine("Feltöltésre felvéve: " + args[3]);
                        return 0;
                    case "istoupload":
                        // istoupload <szamlaId> <vevő adószáma>
                        Console.WriteLine(CreateOnlineInvoiceToNav.IsToUpload(int.Parse(args[1]), args[2], connection));
                        return 0;
                    case "xml":
                        // xml <szamlaId> [CREATE|MODIFY|STORNO]
                        MainManager manager = new MainManager(connection);
                        OperationType operation = args.Length > 2 ? (OperationType)Enum.Parse(typeof(OperationType), args[2]) : OperationType.CREATE;
                        Console.WriteLine(manager.CreateNormalInvoiceXML(int.Parse(args[1]), CreateOnlineInvoiceToNav.GetProductId(), operation));
                        return 0;
                    case "form":
                        Application.EnableVisualStyles();
                        CheckStatusForm form = new CheckStatusForm(connection);
                        if (args.Length > 1) form.SzamlaId = int.Parse(args[1]);
                        Application.Run(form);
                        return 0;
                }
                Console.Error.WriteLine("Használat: HostExample.exe [createdb | queue <szamlaId> <avatarId> <szamlaszam> <vevo> [invoiceXmlType] | istoupload <szamlaId> <adoszam> | xml <szamlaId> [CREATE|MODIFY|STORNO] | form [szamlaId]]");
                return 2;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex.Message);
                return 1;
            }
        }

        /// <summary>
        /// Runs a SQL Server script batch by batch (batches separated by GO lines)
        /// </summary>
        private static void RunScript(SqlConnection pConnection, string pFileName)
        {
            pConnection.Open();
            try
            {
                foreach (string batch in Regex.Split(File.ReadAllText(pFileName), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                {
                    if (batch.Trim().Length == 0) continue;
                    using (SqlCommand command = new SqlCommand(batch, pConnection))
                    {
                        command.ExecuteNonQuery();
                    }
                }
            }
            finally
            {
                pConnection.Close();
            }
        }
    }
}
