/*
 * Command-line host that runs one job chosen by its first argument against a single SqlConnection.
 * The jobs create the databases from script files, save the module's settings row, queue an
 * invoice inside the host's own transaction, query upload need, token, tax number, invoice status
 * or invoice XML, or show the status window. Jobs that touch the database either open and close
 * the connection themselves or hand it to an OnlineInvoice call or to the form. Main returns 0 on
 * success, 2 with a usage line for an unknown job, and 1 with the exception message for any
 * failure.
 */
using System;
using System.Data.SqlClient;
using System.Globalization;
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
        /// <summary>
        /// STAThread is required for the Windows Forms window of the form job; the int returned by
        /// Main becomes the process exit code.
        /// </summary>
        [STAThread]
        static int Main(string[] args)
        {
            // The connection is obtained once, before the job is chosen, even for jobs such as
            // token and taxnumber that never use it.
            SqlConnection connection = Cobra.Db.ConnectionManager.GetSqlConnection();
            // With no arguments the job is form, so a plain start shows the status window.
            string job = args.Length > 0 ? args[0] : "form";
            // Every failure ends in the catch with exit code 1, including IndexOutOfRangeException
            // from too few arguments and FormatException from int.Parse.
            try
            {
                switch (job)
                {
                    case "createdb":
                        // The module's script from the sql folder runs before the host's
                        // HostDatabase.sql; both paths are resolved against the executable's
                        // directory, not the working directory.
                        RunScript(connection, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sql", "OnlineInvoice.sql"));
                        RunScript(connection, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HostDatabase.sql"));
                        Console.WriteLine("Adatbázis létrehozva");
                        return 0;
                    case "queue":
                        // queue <szamlaId> <avatarId> <szamlaszam> <vevo> [invoiceXmlType]: the host's own save, in its transaction
                        connection.Open();
                        // CreateOnlineInvoice gets both the connection and this transaction, so
                        // its work can run inside the host's transaction and is made permanent by
                        // the Commit below.
                        SqlTransaction transaction = connection.BeginTransaction();
                        // The optional sixth argument is the InvoiceXmlType: "queue 12 7 A-1 Vevo"
                        // passes 0, while a trailing 3 or 4 passes NavInvoiceOperationType MODIFY
                        // or STORNO.
                        CreateOnlineInvoiceToNav.CreateOnlineInvoice(int.Parse(args[1]), int.Parse(args[2]), args[3], args[4], connection, transaction,
                                                                     args.Length > 5 ? int.Parse(args[5]) : 0);
                        // Commit is reached only after CreateOnlineInvoice returns; if it throws,
                        // control goes straight to the catch.
                        transaction.Commit();
                        connection.Close();
                        Console.WriteLine("Feltöltésre felvéve: " + args[3]);
                        return 0;
                    case "settings":
                        // settings <teszt|eles> <login> <jelszó> <aláíró kulcs> <cserekulcs> <adószám> [ÁFA határ (ezer Ft)] [figyelés kezdete]
                        SaveSettings(connection, args);
                        Console.WriteLine("Beállítások mentve");
                        return 0;
                    case "istoupload":
                        // istoupload <szamlaId> <vevő adószáma>
                        new OnlineInvoiceManager();
                        Console.WriteLine(CreateOnlineInvoiceToNav.IsToUpload(int.Parse(args[1]), args[2], connection));
                        return 0;
                    case "token":
                        Console.WriteLine(new OnlineInvoiceManager().ExchangeToken());
                        return 0;
                    case "taxnumber":
                        // taxnumber <adószám>
                        new OnlineInvoiceManager();
                        Console.WriteLine(CreateOnlineInvoiceToNav.CheckTaxNumber(args[1]));
                        return 0;
                    case "status":
                        // status <tranzakció azonosító> <szamlaId>
                        new OnlineInvoiceManager().ManageInvoiceStatus(args[1], connection, int.Parse(args[2]));
                        Console.WriteLine("Státusz lekérdezve: " + args[1]);
                        return 0;
                    case "xml":
                        // xml <szamlaId> [CREATE|MODIFY|STORNO]
                        MainManager manager = new MainManager(connection);
                        // Enum.Parse is case-sensitive here, so only CREATE, MODIFY or STORNO, or
                        // their numbers, are accepted: "1" gives MODIFY. A missing third argument
                        // means CREATE, and an unknown name throws into the catch.
                        OperationType operation = args.Length > 2 ? (OperationType)Enum.Parse(typeof(OperationType), args[2]) : OperationType.CREATE;
                        Console.WriteLine(manager.CreateNormalInvoiceXML(int.Parse(args[1]), CreateOnlineInvoiceToNav.GetProductId(), operation));
                        return 0;
                    case "form":
                        // EnableVisualStyles must run before the first control is created to have
                        // any effect.
                        Application.EnableVisualStyles();
                        CheckStatusForm form = new CheckStatusForm(connection);
                        // The optional second argument preselects one invoice by SzamlaId; it is
                        // set before Application.Run shows the form.
                        if (args.Length > 1) form.SzamlaId = int.Parse(args[1]);
                        // Application.Run blocks until the window is closed, then Main returns 0.
                        Application.Run(form);
                        return 0;
                }
                // Reached only when the job name matches no case, since every case returns.
                Console.Error.WriteLine("Használat: HostExample.exe [createdb | settings <teszt|eles> <login> <jelszo> <alairoKulcs> <csereKulcs> <adoszam> [afaHatar] [kezdet] | queue <szamlaId> <avatarId> <szamlaszam> <vevo> [invoiceXmlType] | istoupload <szamlaId> <adoszam> | token | taxnumber <adoszam> | status <tranzakcioId> <szamlaId> | xml <szamlaId> [CREATE|MODIFY|STORNO] | form [szamlaId]]");
                return 2;
            }
            catch (Exception ex)
            {
                // Only the message is printed; exit code 1 keeps failures apart from usage errors,
                // which return 2.
                Console.Error.WriteLine(ex.Message);
                return 1;
            }
        }

        /// <summary>
        /// The module's settings row (PluginParam, SettingTable XML): the credentials go to the test or the live fields, TestUsed tells which are used
        /// </summary>
        private static void SaveSettings(SqlConnection pConnection, string[] pArgs)
        {
            // A fresh one-row dataset is built, serialized with WriteXml and stored as the Value
            // of the fixed PluginParam row, so the stored settings are replaced as a whole.
            SettingParamDataSet settings = new SettingParamDataSet();
            SettingParamDataSet.SettingTableRow row = settings.SettingTable.NewSettingTableRow();
            // Any mode other than exactly "eles" counts as test, so "teszt", "Eles" or a typo all
            // fill the test fields.
            row.TestUsed = pArgs[1] != "eles";
            // Only one credential set is assigned; the other set's columns are not set here, and
            // because the stored row is replaced whole, earlier values for that set are not kept.
            if (row.TestUsed)
            {
                row.TechnikaiFelhasznalo = pArgs[2];
                row.Jelszo = pArgs[3];
                row.AlairoKulcs = pArgs[4];
                row.CsereKulcs = pArgs[5];
            }
            else
            {
                row.ElesTechnFelhasznalo = pArgs[2];
                row.ElesJelszo = pArgs[3];
                row.ElesAlairoKulcs = pArgs[4];
                row.ElesCsereKulcs = pArgs[5];
            }
            // pArgs[6] is required: with fewer than seven arguments an IndexOutOfRangeException
            // reaches Main's catch.
            row.TaxNumber = pArgs[6];
            row.TimerInterval = 15;
            // The invariant culture reads "." as the decimal point and "," as a thousands
            // separator: "250.5" gives 250.5, while "250,5" gives 2505.
            row.VatValueLimit = pArgs.Length > 7 ? decimal.Parse(pArgs[7], CultureInfo.InvariantCulture) : 100;
            // The invariant culture puts the month first in slash-separated dates; without the
            // argument the fixed default date is used.
            row.MonitoringStartDate = pArgs.Length > 8 ? DateTime.Parse(pArgs[8], CultureInfo.InvariantCulture) : new DateTime(2018, 7, 1);
            settings.SettingTable.AddSettingTableRow(row);
            StringWriter xml = new StringWriter();
            // The StringWriter collects the XML text so that it can be sent as one string
            // parameter.
            settings.WriteXml(xml);
            // The connection is opened only after the XML is built, so a bad argument above fails
            // before any database work.
            pConnection.Open();
            try
            {
                // Delete-then-insert acts as an upsert for the fixed Id, whether or not a row
                // existed, and leaves at most one row under it.
                using (SqlCommand command = new SqlCommand("DELETE FROM PluginParam WHERE Id = @Id; INSERT INTO PluginParam (Id, Value) VALUES (@Id, @Value)", pConnection))
                {
                    // Both statements in the batch share this one @Id parameter.
                    command.Parameters.AddWithValue("@Id", new Guid("b9e3f42b-029a-4b8e-933a-4732b4eb153e"));
                    command.Parameters.AddWithValue("@Value", xml.ToString());
                    command.ExecuteNonQuery();
                }
            }
            finally
            {
                // Closing in finally leaves the connection closed even when the command fails, so
                // later jobs can open it again.
                pConnection.Close();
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
                // Multiline makes ^ and $ match at every line, so only a line holding GO alone
                // (any case, with optional whitespace) splits. "GOTO x", "SELECT 1 GO" and "GO 5"
                // do not split. The trailing \s* also takes the \r of Windows line ends, so CRLF
                // files split too.
                foreach (string batch in Regex.Split(File.ReadAllText(pFileName), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                {
                    // Blank pieces, such as the one after a final GO, are skipped so that no empty
                    // command is sent.
                    if (batch.Trim().Length == 0) continue;
                    using (SqlCommand command = new SqlCommand(batch, pConnection))
                    {
                        // Batches run one after another with no transaction, so a failing batch
                        // stops the script and leaves the earlier batches applied.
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
