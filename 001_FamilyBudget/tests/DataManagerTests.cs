/*
 * xUnit tests that drive DataManager and several dialogs against a fresh temporary data folder for
 * each test. The constructor points DataManager's static paths at a new directory and Dispose
 * deletes it; parallel runs are turned off because those paths are shared by every test. The Call
 * and Field helpers reach private handlers and fields through reflection, and Book stores one
 * journal row through DataManager. The tests cover first start, journal totals, categories, loans,
 * repeating items, trial expiry, expected items, the data path list and backups.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using FamilyBudget;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace FamilyBudget.Tests
{
    public class DataManagerTests : IDisposable
    {
        /// <summary>
        /// The GUID in the folder name keeps each test's files apart from other tests and earlier
        /// runs.
        /// </summary>
        private readonly string dir = Path.Combine(Path.GetTempPath(), "fb" + Guid.NewGuid().ToString("N"));

        public DataManagerTests()
        {
            Directory.CreateDirectory(dir);
            // Sets CurrentDataPath and unBuiltInPath to the temporary folder before the test makes
            // any DataManager call.
            DataManager.CurrentDataPath = DataManager.unBuiltInPath = dir;
        }

        public void Dispose()
        {
            // Recursive delete also removes the backup subfolder that one test creates.
            Directory.Delete(dir, true);
        }

        private static object Call(object o, string name, params object[] args)
        {
            // Finds a non-public instance method by name and invokes it. GetMethod returns null
            // for an unknown name, so a renamed handler fails here with a NullReferenceException.
            return o.GetType().GetMethod(name, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, args);
        }

        private static FieldInfo Field(object o, string name)
        {
            // Returns the FieldInfo, not the value, and callers use GetValue or SetValue on it.
            // Private fields declared only in a base class are not found this way.
            return o.GetType().GetField(name, BindingFlags.NonPublic | BindingFlags.Instance);
        }

        private static void Book(DateTime date, decimal income, decimal cost, int columnId)
        {
            BookingDialogDataSet.ColumnLogRow row = new BookingDialogDataSet().ColumnLog.NewColumnLogRow();
            // Id -1 makes UdateColumnLogRow store a new row; later asserts show the stored ids run
            // 1, 2, 3 in booking order.
            row.Id = -1;
            row.Date = date;
            row.IncomeAmount = income;
            row.CostAmount = cost;
            row.ColumnId = columnId;
            row.ColumnName = "x";
            DataManager.UdateColumnLogRow(row);
        }

        [Fact]
        public void FirstStartWritesFilesAndDefaultCategories()
        {
            // FirstStart is true on an empty folder and false once BudgetDialog's load handler has
            // run, so that handler writes the files FirstStart looks for.
            Assert.True(DataManager.FirstStart());
            using (BudgetDialog dlg = new BudgetDialog())
                Call(dlg, "Budget_Load", dlg, EventArgs.Empty);

            Assert.False(DataManager.FirstStart());
            Assert.True(File.Exists(Path.Combine(dir, "Settings.xml")));
            // The stored licence id is the first-start day read as a yyyyMMdd number and
            // multiplied by 5.
            Assert.Equal(Convert.ToDouble(DateTime.Today.ToString("yyyyMMdd")) * 5, DataManager.LoadSettings().LicenceId);
            BookingColumnDataSet columns = DataManager.LoadColumn(new BookingColumnDataSet());
            // The default categories are one income column (side 1) followed by seven expense
            // columns (side -1).
            Assert.Equal(new[] { 1, -1, -1, -1, -1, -1, -1, -1 }, columns.Columns.Select(c => c.Side).ToArray());
        }

        [Fact]
        public void JournalSaveDeleteAndRefillTotals()
        {
            DateTime month = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            // This month gets 300000 income in column 1 and costs of 12000 and 5000 in column 2;
            // the previous month gets 7000 in column 3. Deleting id 3 removes the 5000 cost, so
            // the month totals become 300000 in and 12000 out.
            Book(month, 300000, 0, 1);
            Book(month.AddDays(3), 0, 12000, 2);
            Book(month.AddDays(4), 0, 5000, 2);
            Book(month.AddMonths(-1), 0, 7000, 3);
            DataManager.DeleteColumnLogRow(3);
            Assert.Equal(new[] { 1, 2, 4 }, DataManager.LoadColumnLog(new BookingDialogDataSet()).ColumnLog.Select(r => r.Id).ToArray());
            string photo = Path.Combine(dir, "photo.png");
            using (Bitmap bitmap = new Bitmap(40, 30))
                bitmap.Save(photo);
            PhotosPathDataSet photos = new PhotosPathDataSet();
            photos.PhotoPath.AddPhotoPathRow(photo);
            DataManager.SavePhotoPath(photos);

            using (BudgetDialog dlg = new BudgetDialog())
            {
                Field(dlg, "forcedClosing").SetValue(dlg, true);
                dlg.Show();
                // The period is forced to the first through last day of this month before Refill,
                // so the previous month's 7000 falls outside it and column 3 shows 0.
                Field(dlg, "startDate").SetValue(dlg, month);
                Field(dlg, "endDate").SetValue(dlg, month.AddMonths(1).AddDays(-1));
                Call(dlg, "Refill");
                // With bookings in the period, the monthly chart panel is visible and the photo
                // panel hidden, even though a photo is registered.
                Assert.True(((Panel)Field(dlg, "monthlyChartPanel").GetValue(dlg)).Visible);
                Assert.False(((Panel)Field(dlg, "photoPanel").GetValue(dlg)).Visible);

                Assert.Equal(300000m, Field(dlg, "sumIn").GetValue(dlg));
                Assert.Equal(12000m, Field(dlg, "sumOut").GetValue(dlg));
                // Income and cost totals are kept in separate per-column tables; column 2 holds
                // only the 12000 left after the 5000 was deleted.
                BudgetDialogDataSet ds = (BudgetDialogDataSet)Field(dlg, "budgetDialogDataSet").GetValue(dlg);
                Assert.Equal(300000m, ds.BudgetExtractIn.Single(r => r.ColumnId == 1).IncomeAmount);
                Assert.Equal(12000m, ds.BudgetExtractOut.Single(r => r.ColumnId == 2).CostAmount);
                Assert.Equal(0m, ds.BudgetExtractOut.Single(r => r.ColumnId == 3).CostAmount);
            }
        }

        [Fact]
        public void CategorySaved()
        {
            BookingColumnDataSet columns = DataManager.LoadColumn(new BookingColumnDataSet());
            // The last argument is the id that FindById(9) looks up after reloading.
            columns.Columns.AddColumnsRow("Élelmiszer", -1, 0, 9);
            DataManager.SaveColumn(columns);

            Assert.Equal("Élelmiszer", DataManager.LoadColumn(new BookingColumnDataSet()).Columns.FindById(9).Name);
        }

        [Fact]
        public void LoanPaidWhenRepaymentsReachAmount()
        {
            LoanDialogDataSet ds = new LoanDialogDataSet();
            // SaveLoanRow receives a new row with Id -1, and the rest of the test refers to it as
            // loan 1.
            LoanDialogDataSet.LoanRow loan = new LoanDialogDataSet().Loan.NewLoanRow();
            loan.Id = -1;
            loan.Date = DateTime.Today;
            loan.Partner = "Péter";
            loan.AmountIn = 0;
            loan.AmountOut = 100000;
            loan.Side = -1;
            DataManager.SaveLoanRow(loan);

            LoanDialogDataSet.LoanItemRow item = ds.LoanItem.NewLoanItemRow();
            item.PaidDate = DateTime.Today;
            item.PaidAmount = 60000;
            // Repayments add up: 60000 of 100000 leaves the loan open, and the second payment of
            // 40000 reaches 100000 and marks it paid.
            DataManager.SaveLoanItemRow(item, 1);
            Assert.False(DataManager.LoadLoan(ds).Loan.FindById(1).IsPaid);

            item.PaidAmount = 40000;
            DataManager.SaveLoanItemRow(item, 1);
            Assert.True(DataManager.LoadLoan(ds).Loan.FindById(1).IsPaid);

            // Deleting loan 1 also drops its repayments, so saving the same loan object again
            // gives one unpaid loan with no repayment rows.
            DataManager.DeleteLoanRow(1);
            DataManager.SaveLoanRow(loan);
            loan = DataManager.LoadLoan(new LoanDialogDataSet()).Loan.Single();
            Assert.False(loan.IsPaid);
            Assert.Empty(loan.GetLoanItemRows());
        }

        [Fact]
        public void EngagementSaveCloseDeleteThenAdd()
        {
            EngagementDialogDataSet ds = new EngagementDialogDataSet();
            // Saving the same new row twice stores two engagements, with ids 1 and 2.
            EngagementDialogDataSet.EngagementRow row = ds.Engagement.AddEngagementRow(-1, "Lakbér", 0, 80000, -1, 5, 1, 1, false);
            DataManager.SaveEngagementRow(row);
            DataManager.SaveEngagementRow(row);

            ds = DataManager.LoadEngagement(ds);
            Assert.Equal(new[] { 1, 2 }, ds.Engagement.Select(r => r.Id).ToArray());
            row = ds.Engagement.FindById(1);
            row.IsClosed = true;
            DataManager.SaveEngagementRow(row);
            // A payment item is saved for engagement 2 just before engagement 2 is deleted.
            DataManager.SaveEngagementItemRow(ds.EngagementItem.AddEngagementItemRow(-1, ds.Engagement.FindById(2), 80000, DateTime.Today), 2);
            DataManager.DeleteEngagementRow(2);
            // The next new engagement takes id 2 again and carries none of the deleted
            // engagement's items, while engagement 1 keeps its closed flag.
            DataManager.SaveEngagementRow(new EngagementDialogDataSet().Engagement.AddEngagementRow(-1, "Víz", 0, 9000, -1, 5, 1, 1, false));

            ds = DataManager.LoadEngagement(new EngagementDialogDataSet());
            Assert.Equal(new[] { 1, 2 }, ds.Engagement.Select(r => r.Id).ToArray());
            Assert.True(ds.Engagement.FindById(1).IsClosed);
            Assert.Empty(ds.Engagement.FindById(2).GetEngagementItemRows());
        }

        [Fact]
        public void ExpiredTrialLocksLoanRepeatingAndCostPie()
        {
            SettingDataSet.SettingsRow settings = DataManager.LoadSettings();
            // Rewrites the licence id as the day 31 days ago, which is one day past the 30-day
            // trial.
            settings.LicenceId = Convert.ToDouble(DateTime.Today.AddDays(-31).ToString("yyyyMMdd")) * 5;
            // The settings are written straight to Settings.xml so the dialog reads the expired
            // date when it starts.
            settings.Table.DataSet.WriteXml(Path.Combine(dir, "Settings.xml"), XmlWriteMode.WriteSchema);
            DateTime month = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            Book(month, 300000, 0, 1);
            Book(month, 0, 12000, 2);

            using (BudgetDialog dlg = new BudgetDialog())
            {
                Field(dlg, "forcedClosing").SetValue(dlg, true);
                dlg.Show();
                // Processes pending window messages after Show, before the enabled states are
                // checked.
                Application.DoEvents();

                Assert.False(((TabPage)Field(dlg, "loanPage").GetValue(dlg)).Enabled);
                Assert.False(((TabPage)Field(dlg, "repeatItemsPage").GetValue(dlg)).Enabled);
                Assert.False(((ToolStripButton)Field(dlg, "showPieOutDiagramBtn").GetValue(dlg)).Enabled);
                // With the cost pie locked, the pie button draws a single slice of 300000, the
                // month's income. The slice list is read from the private mSlices field of the
                // chart's base class.
                Call(dlg, "pieChartBtn_Click", dlg, EventArgs.Empty);
                object pie = Field(dlg, "pieChart").GetValue(dlg);
                var slices = (List<Tuple<string, decimal, Color>>)pie.GetType().BaseType.GetField("mSlices", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(pie);
                Assert.Equal(new[] { 300000m }, slices.Select(s => s.Item2).ToArray());
            }
        }

        [Fact]
        public void ExpectedSaveDelete()
        {
            ExpectedDialogDataSet ds = new ExpectedDialogDataSet();
            // Rows with ids -1 and -2 are both new; deleting id 1 leaves only the second row, the
            // one whose partner is "Prémium".
            DataManager.SaveExpectedRow(ds.Expected.AddExpectedRow(-1, DateTime.Today, "Adó", 0, 30000, -1, "május"));
            DataManager.SaveExpectedRow(ds.Expected.AddExpectedRow(-2, DateTime.Today, "Prémium", 50000, 0, 1, "június"));
            DataManager.DeleteExpectedRow(1);

            Assert.Equal("Prémium", DataManager.LoadExpected(ds).Expected.Single().Partner);
        }

        [Fact]
        public void DataPathListEmptiedFallsBackToTheLocalFolder()
        {
            using (DataPathDialog dlg = new DataPathDialog())
                dlg.Show();
            // With CurrentDataPath null, removing the current entry and accepting must make
            // DataManager fall back to unBuiltInPath, here the temp folder. DataPath.xml in that
            // folder is then left with no rows.
            DataManager.CurrentDataPath = null;
            using (DataPathDialog dlg = new DataPathDialog())
            {
                dlg.Show();
                ((BindingSource)Field(dlg, "dataPathBindingSource").GetValue(dlg)).RemoveCurrent();
                Call(dlg, "AcceptChanges");
            }

            Assert.Equal(dir, DataManager.CurrentDataPath);
            DataManagerDataSet paths = new DataManagerDataSet();
            paths.ReadXml(Path.Combine(dir, "DataPath.xml"));
            Assert.Empty(paths.DataPath);
        }

        [Fact]
        public void BackupsListedForRestoreOnePerRun()
        {
            // Backups go to a subfolder that DataPath.xml registers as the BackupPath of the data
            // folder.
            string backup = Directory.CreateDirectory(Path.Combine(dir, "backup")).FullName;
            DataManager.LoadSettings();
            DataManager.LoadColumn(new BookingColumnDataSet());
            Book(DateTime.Today, 1000, 0, 1);
            DataManagerDataSet paths = new DataManagerDataSet();
            DataManagerDataSet.DataPathRow path = paths.DataPath.NewDataPathRow();
            path.Name = "Lokális";
            path.DatabasePath = dir;
            path.BackupPath = backup;
            paths.DataPath.AddDataPathRow(path);
            paths.WriteXml(Path.Combine(dir, "DataPath.xml"), XmlWriteMode.WriteSchema);
            using (BudgetDialog dlg = new BudgetDialog())
            {
                Call(dlg, "LoadDatasets");
                Call(dlg, "ExecuteBackup");
                // Waiting just over a second gives the second run a different timestamp. The 16
                // files are then two separate sets of eight, and the second set does not overwrite
                // the first.
                Thread.Sleep(1100);
                Call(dlg, "ExecuteBackup");
            }
            Assert.Equal(16, Directory.GetFiles(backup).Length);
            Assert.DoesNotContain(Application.OpenForms.Cast<Form>(), f => f.Text == "Adatok mentése");

            using (SelectSavedFilesBrowser browser = new SelectSavedFilesBrowser(backup))
            {
                browser.Show();
                Application.DoEvents();
                // The stamp is the part of the Column file name after "Column". The browser must
                // pick the Journal, PhotosPath and Expected files with that same stamp, so all of
                // them come from one backup run.
                string stamp = Path.GetFileNameWithoutExtension(browser.Column).Substring("Column".Length);
                Assert.Equal(Path.Combine(backup, "Journal" + stamp + ".xml"), browser.Journal);
                Assert.Equal(Path.Combine(backup, "PhotosPath" + stamp + ".xml"), browser.PhotosPath);
                Assert.Equal(Path.Combine(backup, "Expected" + stamp + ".xml"), browser.Expected);
            }
        }
    }
}
