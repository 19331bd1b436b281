using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace OnlineInvoice.Tests
{
    /// <summary>
    /// The module against the stand-ins started by .ci/run: SQL Server (SQL_CONNECTION_STRING) and the
    /// tax authority's service (serviceUrl in OnlineSzamla.config beside the library). The database is
    /// made by the host example's createdb (the shipped scripts), the settings row by its settings command.
    /// </summary>
    public static class StandIns
    {
        public const string Login = "standinuser", Password = "Jelszo123", SignKey = "ce-8f5e-215119fa7dd621DLMRHRLH2S", ExchangeKey = "1234567890abcdef";

        static StandIns()
        {
            SetAppSetting("Cobra.ConnectionString", Environment.GetEnvironmentVariable("SQL_CONNECTION_STRING"));
            new OnlineSzamla.AppSettings { serviceUrl = Environment.GetEnvironmentVariable("NAV_SERVICE_URL") ?? "http://127.0.0.1:18080/invoiceService/v2/" }.Save();
            string scripts = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sql", "OnlineInvoice.sql")) +
                             File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HostDatabase.sql"));
            foreach (Match table in Regex.Matches(scripts, @"CREATE TABLE (?:\[dbo\]\.)?\[?(\w+)").Cast<Match>().Reverse())
                Execute("DROP TABLE IF EXISTS " + table.Groups[1].Value);
            Host("createdb");
            Settings("teszt", Password);
        }

        /// <summary>
        /// A connection for the host product (SG, MP, KH, CX)
        /// </summary>
        public static SqlConnection Product(string pProduct)
        {
            SetAppSetting("Cobra.Product", pProduct);
            return Cobra.Db.ConnectionManager.GetSqlConnection();
        }

        public static void Settings(string pMode, string pPassword)
        {
            Host("settings", pMode, Login, pPassword, SignKey, ExchangeKey, "12345678", "100", "2025-03-03");
        }

        /// <summary>
        /// One command of the host example; what it prints
        /// </summary>
        public static string Host(params string[] pArgs)
        {
            TextWriter console = Console.Out, errors = Console.Error;
            StringWriter output = new StringWriter();
            Console.SetOut(output);
            Console.SetError(output);
            try
            {
                Assert.True(0.Equals(Assembly.Load("HostExample").EntryPoint.Invoke(null, new object[] { pArgs })), output.ToString());
            }
            finally
            {
                Console.SetOut(console);
                Console.SetError(errors);
            }
            return output.ToString().Trim();
        }

        public static object Scalar(string pSql, params object[] pValues)
        {
            using (SqlConnection connection = Cobra.Db.ConnectionManager.GetSqlConnection())
            using (SqlCommand command = new SqlCommand(pSql, connection))
            {
                for (int i = 0; i < pValues.Length; i++) command.Parameters.AddWithValue("@p" + i, pValues[i]);
                connection.Open();
                return command.ExecuteScalar();
            }
        }

        public static void Execute(string pSql, params object[] pValues)
        {
            Scalar(pSql, pValues);
        }

        /// <summary>
        /// Runs pAction on a window thread; every message box it opens is answered Yes and its text kept.
        /// A box left open or a hang fails the test after a minute instead of blocking the run.
        /// </summary>
        public static List<string> Answering(Action pAction)
        {
            List<string> texts = new List<string>();
            Exception error = null;
            Thread thread = new Thread(() =>
            {
                System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 200 };
                timer.Tick += delegate
                {
                    foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToList())
                    {
                        texts.Add((string)box.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(box));
                        box.DialogResult = DialogResult.Yes;
                    }
                };
                timer.Start();
                try { pAction(); }
                catch (Exception ex) { error = ex; }
                timer.Dispose();
            });
            thread.SetApartmentState(ApartmentState.STA);
            thread.IsBackground = true;
            thread.Start();
            Assert.True(thread.Join(TimeSpan.FromMinutes(1)), "timed out");
            if (error != null) throw new Exception(error.Message, error);
            return texts;
        }

        /// <summary>
        /// The status window of the product, shown with all of today's rows ("Összes"); its message boxes answered (see Answering)
        /// </summary>
        public static List<string> OnForm(string pProduct, Action<CheckStatusForm> pAction)
        {
            return Answering(() =>
            {
                CheckStatusForm form = new CheckStatusForm(Product(pProduct));
                form.Show();
                Field<RadioButton>(form, "allUploadRadioBtn").Checked = true;
                Call(form, "Refill");
                try { pAction(form); }
                finally { form.Close(); }
            });
        }

        /// <summary>
        /// Makes the grid row whose pColumn holds pValue the current one
        /// </summary>
        public static void Select(CheckStatusForm pForm, string pGrid, string pColumn, object pValue)
        {
            DataGridView grid = Field<DataGridView>(pForm, pGrid);
            DataGridViewRow row = grid.Rows.Cast<DataGridViewRow>().First(r => pValue.Equals(((DataRowView)r.DataBoundItem)[pColumn]));
            grid.CurrentCell = row.Cells.Cast<DataGridViewCell>().First(c => c.Visible);
        }

        /// <summary>
        /// The host queues the invoice (CreateOnlineInvoice), then the module sends it as a new invoice
        /// </summary>
        public static OnlineInvoiceDataSet.OnlineInvoiceRow Send(string pProduct, int pSzamlaId, string pSzamlaszam)
        {
            Queue(pProduct, pSzamlaId, pSzamlaszam);
            Assert.Empty(Answering(() => new MainManager(Product(pProduct)).SendOnlineInvoice(pSzamlaId, CreateOnlineInvoiceToNav.GetProductId(), OperationType.CREATE)));
            return Newest(pSzamlaId);
        }

        /// <summary>
        /// The host queues an invoice for sending (CreateOnlineInvoice in its own transaction)
        /// </summary>
        public static void Queue(string pProduct, int pSzamlaId, string pSzamlaszam)
        {
            Product(pProduct);
            Host("queue", pSzamlaId.ToString(), "1", pSzamlaszam, "Vevő", "0");
        }

        /// <summary>
        /// The newest OnlineInvoice row of the invoice
        /// </summary>
        public static OnlineInvoiceDataSet.OnlineInvoiceRow Newest(int pSzamlaId)
        {
            OnlineInvoiceDataSet dataSet = new OnlineInvoiceDataSet();
            OnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter adapter = new OnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter();
            adapter.Connection = Cobra.Db.ConnectionManager.GetSqlConnection();
            adapter.Fill(dataSet.OnlineInvoice, pSzamlaId);
            return dataSet.OnlineInvoice[0];
        }

        public static long Items(int pOnlineInvoiceId)
        {
            return Convert.ToInt64(Scalar("SELECT COUNT(*) FROM OnlineInvoiceItem WHERE OnlineInvoiceId = @p0", pOnlineInvoiceId));
        }

        /// <summary>
        /// A private member of a module class (the status window's handlers, grids and data)
        /// </summary>
        public static object Call(object pTarget, string pName, params object[] pArgs)
        {
            MethodInfo method = pTarget.GetType().GetMethod(pName, BindingFlags.NonPublic | BindingFlags.Instance);
            return method.Invoke(pTarget, pArgs.Length == 0 && method.GetParameters().Length == 2 ? new object[] { null, EventArgs.Empty } : pArgs);
        }

        public static T Field<T>(object pTarget, string pName)
        {
            return (T)pTarget.GetType().GetField(pName, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(pTarget);
        }

        /// <summary>
        /// An appSettings entry of the running configuration, as the vendor stand-in reads it (Mono keeps it in ConfigurationSystem)
        /// </summary>
        private static void SetAppSetting(string pKey, string pValue)
        {
            object system = typeof(ConfigurationManager).GetProperty("ConfigurationSystem", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null);
            KeyValueConfigurationCollection settings = ((Configuration)system.GetType().GetProperty("Configuration", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(system)).AppSettings.Settings;
            settings.Remove(pKey);
            settings.Add(pKey, pValue);
        }
    }
}
