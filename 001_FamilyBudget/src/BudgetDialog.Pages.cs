/*
 * These are the event handlers behind the budget dialog's pages: period selection, the summary
 * box, extract and pie chart, tabs, loans, repeating items, expected items, and backup and
 * restore. Most handlers change shared state, such as startDate, endDate, isCost or a record saved
 * through DataManager, and then call Refill, which rebuilds every view from the loaded data.
 * Handlers that edit a record select it again by Id after Refill, because the reload resets the
 * binding positions. The summary box reads the sumIn and sumOut totals left by Refill, while the
 * other summaries compute their totals on the spot. Restoring a backup depends on xmlFiles and the
 * dialog's file list being in the same order.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;

using Cobra.Base;
using Cobra.Util;

namespace FamilyBudget
{
    public partial class BudgetDialog : BaseForm
    {
        /// Data files of a budget folder; restoreBtn_Click takes a backup's files in this order.
        private static readonly string[] xmlFiles = { "Settings", "Column", "SubColumn", "PhotosPath", "Journal", "Loan", "Expected", "Engagement" };

        protected override void OnLoad(EventArgs e)
        {
            // Mono's BindingSource forgets a DataMember set before its DataSource when that source is
            // another BindingSource (the designer's order) and does not follow the parent's rows: the
            // related lists are named again, and bound anew to their grids, whenever the parent changes.
            RelateItems(bookingItemsBindingSource, bookingSubItemsBindingSource, rovatLogSubBrowser, "FK_BookingItems_BookingSubItems");
            RelateItems(loanBindingSource, loanItemBindingSource, paidBrowser, "FK_Loan_LoanItem");
            RelateItems(engagementBindingSource, engagementItemBindingSource, engItemBrowser, "FK_Engagement_EngagementItem");
            base.OnLoad(e);
        }

        /// <summary>
        /// Attaches one handler to both ListChanged and PositionChanged of the parent. A list reset
        /// and a move to another parent row therefore both rebuild the child list and its grid.
        /// </summary>
        private static void RelateItems(BindingSource pParent, BindingSource pItems, DataGridView pGrid, string pRelation)
        {
            EventHandler relate = delegate
            {
                // DataMember is cleared before it is set again, so the second assignment is a real
                // change rather than a repeat of the current value. Likewise the grid's DataSource
                // is nulled before the child list is assigned again.
                pItems.DataMember = string.Empty;
                pItems.DataMember = pRelation;
                pGrid.DataSource = null;
                pGrid.DataSource = pItems;
            };
            // ListChanged passes ListChangedEventArgs, so this wrapper adapts its signature and
            // calls the same relate handler.
            pParent.ListChanged += delegate { relate(null, null); };
            pParent.PositionChanged += relate;
        }

        #region Period

        private void rangeLinkLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            rangeContextMenuStrip.Show(rangeLinkLabel, 0, rangeLinkLabel.Height);
        }

        private void currentMonthBtn_Click(object sender, EventArgs e)
        {
            CalcRange(DateTime.Today);
            Refill();
        }

        /// <summary>
        /// AddMonths(-1) keeps the day but clamps it to the shorter month. For example, 31 March
        /// becomes 29 February in a leap year. CalcRange then gets a date inside the previous
        /// month.
        /// </summary>
        private void prevMonthBtn_Click(object sender, EventArgs e)
        {
            CalcRange(DateTime.Today.AddMonths(-1));
            Refill();
        }

        private void currentYearBtn_Click(object sender, EventArgs e)
        {
            CalcYear(DateTime.Today.Year);
        }

        private void prevYearBtn_Click(object sender, EventArgs e)
        {
            CalcYear(DateTime.Today.Year - 1);
        }

        /// <summary>
        /// Unlike CalcRange, this method refills by itself. Both bounds sit at midnight, and Refill
        /// keeps bookings with Date &gt;= startDate and &lt;= endDate. For 2023 that is 1 Jan 2023
        /// to 31 Dec 2023 00:00.
        /// </summary>
        private void CalcYear(int pYear)
        {
            startDate = new DateTime(pYear, 1, 1);
            endDate = new DateTime(pYear, 12, 31);
            Refill();
        }

        private void fromDateEdit_DataChangeCommitted(object sender, EventArgs e)
        {
            // A cleared picker leaves the previous startDate in force and triggers no refill. The
            // handler for toDateEdit treats endDate the same way.
            if (fromDateEdit.DataField.IsNull) return;

            startDate = (DateTime)fromDateEdit.Value;
            Refill();
        }

        private void toDateEdit_DataChangeCommitted(object sender, EventArgs e)
        {
            if (toDateEdit.DataField.IsNull) return;

            endDate = (DateTime)toDateEdit.Value;
            Refill();
        }

        #endregion

        #region Summary box

        private void summariLnkLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            summaryContextMenuStrip.Show(summaryLnkLabel, 0, summaryLnkLabel.Height);
        }

        private void monthlyBookingBtn_Click(object sender, EventArgs e)
        {
            ShowSummary("Időszaki forgalom", "Összes bevétel:", "Összes kiadás:", sumIn, sumOut);
        }

        private void repeadlyBookingBtn_Click(object sender, EventArgs e)
        {
            decimal income = 0;
            decimal cost = 0;

            foreach (EngagementDialogDataSet.EngagementRow row in engagementDialogDataSet.Engagement.Rows)
            {
                // A row whose IsClosed is null counts as open, so only rows explicitly marked
                // closed are left out of the monthly totals.
                if (!row.IsIsClosedNull() && row.IsClosed) continue;

                income += row.AmountIn;
                cost += row.AmountOut;
            }
            ShowSummary("Havi kötelezettségek", "Havi bevétel:", "Havi kiadás:", income, cost);
        }

        private void loadBookingBtn_Click(object sender, EventArgs e)
        {
            decimal income = 0;
            decimal cost = 0;

            // Only the part of an open loan that is not yet repaid is counted.
            foreach (LoanDialogDataSet.LoanRow row in loanDialogDataSet.Loan.Rows)
            {
                if (row.IsPaid) continue;

                decimal paid = 0;
                foreach (LoanDialogDataSet.LoanItemRow item in row.GetLoanItemRows())
                    paid += item.PaidAmount;

                // Side 1 counts the unpaid part of AmountIn as income. Any other Side counts the
                // unpaid part of AmountOut as cost. For example, AmountIn 100000 with repayments
                // of 30000 and 20000 adds 50000 to income.
                if (row.Side == 1) income += row.AmountIn - paid;
                else cost += row.AmountOut - paid;
            }
            ShowSummary("Kölcsön ügyletek", "Kapott kölcsön:", "Adott kölcsön:", income, cost);
        }

        /// <summary>
        /// Fills the shared summary box with the same balance display as Refill. For example,
        /// income 40000 and cost 25000 give 15000 in green with the surplus caption. A balance of
        /// exactly zero falls to the red deficit branch.
        /// </summary>
        private void ShowSummary(string pTitle, string pIncomeLabel, string pCostLabel, decimal pIncome, decimal pCost)
        {
            decimal balance = pIncome - pCost;

            summaryLnkLabel.Text = pTitle;
            sumIncomeLabel.Text = pIncomeLabel;
            sumCostLabel.Text = pCostLabel;
            sumIncomeDecimalLabel.Text = pIncome.ToString();
            sumCostDecimalLabel.Text = pCost.ToString();
            balanceDecimalLabel.Text = Math.Abs(balance).ToString();
            if (balance > 0)
            {
                balanceDecimalLabel.ForeColor = Color.Green;
                balanceLabel.Text = "Egyenleg (többlet):";
            }
            else
            {
                balanceDecimalLabel.ForeColor = Color.Red;
                balanceLabel.Text = "Egyenleg (hiány):";
            }
        }

        #endregion

        #region Extract and pie charts

        private void extractDataBtn_Click(object sender, EventArgs e)
        {
            chartPanel.Visible = false;
            extractPanel.Visible = true;
        }

        private void pieChartBtn_Click(object sender, EventArgs e)
        {
            extractPanel.Visible = false;
            chartPanel.Visible = true;
            // isCost keeps the last side chosen with the two pie buttons, so reopening the chart
            // shows that side again.
            CreateDiagram(isCost);
        }

        private void showPieOutDiagramBtn_Click(object sender, EventArgs e)
        {
            isCost = true;
            CreateDiagram(isCost);
        }

        private void showPieInDiagramBtn_Click(object sender, EventArgs e)
        {
            isCost = false;
            CreateDiagram(isCost);
        }

        /// <summary>
        /// One slice per category of the period extract, in the category's colour.
        /// </summary>
        private void CreateDiagram(bool pIsCost)
        {
            pieChart.Clear();
            // Expense slices are drawn only while showPieOutDiagramBtn is enabled. Otherwise the
            // income table is drawn, even when pIsCost asks for costs.
            if (pIsCost && showPieOutDiagramBtn.Enabled)
            {
                foreach (BudgetDialogDataSet.BudgetExtractOutRow row in budgetDialogDataSet.BudgetExtractOut.Rows)
                    pieChart.Add(row.ColumnType, row.CostAmount, Color.FromArgb(row.BrushColor));
            }
            else
            {
                foreach (BudgetDialogDataSet.BudgetExtractInRow row in budgetDialogDataSet.BudgetExtractIn.Rows)
                    pieChart.Add(row.ColumnType, row.IncomeAmount, Color.FromArgb(row.BrushColor));
            }
        }

        #endregion

        #region Tabs

        private void tabControl_Selecting(object sender, TabControlCancelEventArgs e)
        {
            // The licence check disables the pages that the demo does not offer.
            if (e.TabPage != null && !e.TabPage.Enabled)
            {
                e.Cancel = true;
                CMessageBox.Warning(this, "A próbaidő lejárt, ez a lap csak licenccel használható!");
            }
        }

        private void tabControl_Selected(object sender, TabControlEventArgs e)
        {
            // The pie chart is redrawn only when the item page opens with the chart panel showing.
            // The expected totals are recomputed each time their page is selected.
            if (e.TabPage == itemPage && chartPanel.Visible)
                CreateDiagram(isCost);
            else if (e.TabPage == expextedItemsPage)
                ShowExpectedSum();
        }

        #endregion

        #region Loans

        private void loanBrowser_RecInsertCommand(object sender, EventArgs e)
        {
            LoanDialog dlg = new LoanDialog();
            if (dlg.ShowDialog() == DialogResult.OK)
                Refill();
        }

        private void loanBrowser_RecDeleteCommand(object sender, EventArgs e)
        {
            // The row's id cell must hold a boxed int for this cast. Confirm returns false on
            // anything but Yes, and that ends the handler.
            if (loanBrowser.CurrentRow == null || !Confirm("A kiválasztott kölcsönügylet törlése indulhat?", "Tétel törlése")) return;

            DataManager.DeleteLoanRow((int)loanBrowser.CurrentRow.Cells[idLoanColumn.Index].Value);
            Refill();
        }

        private void repaymentBtn_Click(object sender, EventArgs e)
        {
            if (loanBrowser.CurrentRow == null) return;

            int loanId = (int)loanBrowser.CurrentRow.Cells[idLoanColumn.Index].Value;
            // Repaying a loan taken is a cost, getting back a loan given is an income.
            int sign = 1;
            // A loan with a positive AmountIn is a loan taken, so sign becomes -1 and the
            // repayment is booked as a cost. A loan given keeps sign 1.
            if ((decimal)loanBrowser.CurrentRow.Cells[amountInColumn.Index].Value > 0) sign = -1;

            // The booking dialog starts on the first selected day of the month calendar.
            BookingDialog bookingDialog = new BookingDialog(sign, monthCalendar.SelectionRange.Start.Date);
            if (bookingDialog.ShowDialog() == DialogResult.OK)
            {
                LoanDialogDataSet.LoanItemRow item = loanDialogDataSet.LoanItem.NewLoanItemRow();
                item.PaidDate = bookingDialog.Date;
                item.PaidAmount = bookingDialog.Amount;
                // The repayment row is only built from the LoanItem table here.
                // DataManager.SaveLoanItemRow receives it together with the loan id, and Refill
                // then reloads the data.
                DataManager.SaveLoanItemRow(item, loanId);
                Refill();
                // Refill reloads the loan list, so the repaid loan is selected again by Id instead
                // of by its former position.
                loanBindingSource.Position = loanBindingSource.Find("Id", loanId);
            }
        }

        #endregion

        #region Repeating items

        private void engagementBrowser_RecInsertCommand(object sender, EventArgs e)
        {
            EngagementDialog dlg = new EngagementDialog();
            if (dlg.ShowDialog() == DialogResult.OK)
                Refill();
        }

        private void engagementBrowser_RecOpenCommand(object sender, EventArgs e)
        {
            if (engagementBrowser.CurrentRow == null) return;

            int id = (int)engagementBrowser.CurrentRow.Cells[idEngagementColumn.Index].Value;
            EngagementDialog dlg = new EngagementDialog(id);
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                Refill();
                engagementBindingSource.Position = engagementBindingSource.Find("Id", id);
            }
        }

        private void engagementBrowser_RecDeleteCommand(object sender, EventArgs e)
        {
            if (engagementBrowser.CurrentRow == null || !Confirm("A kiválasztott ismétlődő tétel törlése indulhat?", "Tétel törlése")) return;

            DataManager.DeleteEngagementRow((int)engagementBrowser.CurrentRow.Cells[idEngagementColumn.Index].Value);
            Refill();
        }

        private void engagementCloseBtn_Click(object sender, EventArgs e)
        {
            // Closing keeps the item in the list but sets IsClosed. From then on
            // repeadlyBookingBtn_Click leaves it out of the monthly totals.
            if (engagementBrowser.CurrentRow == null || !Confirm("A kiválasztott ismétlődő tétel lezárása indulhat?", "Tétel lezárása")) return;

            int id = (int)engagementBrowser.CurrentRow.Cells[idEngagementColumn.Index].Value;
            // The row is looked up in engagementDialogDataSet by the grid's id. Saving goes
            // through DataManager, and Refill then shows the stored state.
            EngagementDialogDataSet.EngagementRow row = engagementDialogDataSet.Engagement.FindById(id);
            row.IsClosed = true;
            DataManager.SaveEngagementRow(row);
            Refill();
            engagementBindingSource.Position = engagementBindingSource.Find("Id", id);
        }

        #endregion

        #region Expected items

        private void expectedBrowser_RecInsertCommand(object sender, EventArgs e)
        {
            ExpectedDialog dlg = new ExpectedDialog();
            if (dlg.ShowDialog() == DialogResult.OK)
                Refill();
        }

        private void expectedBrowser_RecDeleteCommand(object sender, EventArgs e)
        {
            if (expectedBrowser.CurrentRow == null || !Confirm("A kiválasztott várható tétel törlése indulhat?", "Tétel törlése")) return;

            DataManager.DeleteExpectedRow((int)expectedBrowser.CurrentRow.Cells[idexpectedColumn.Index].Value);
            Refill();
        }

        /// <summary>
        /// Books the selected expected item in the journal; once booked it leaves the expected list.
        /// </summary>
        private void expectedPerformBtn_Click(object sender, EventArgs e)
        {
            // The booking dialog is seeded with the expected item's Side and Date. The expected
            // row is deleted only after the booking is confirmed with OK, so cancelling leaves it
            // pending.
            if (expectedBrowser.CurrentRow == null) return;

            ExpectedDialogDataSet.ExpectedRow row = expectedDialogDataSet.Expected.FindById((int)expectedBrowser.CurrentRow.Cells[idexpectedColumn.Index].Value);
            BookingDialog frm = new BookingDialog(row.Side, row.Date);
            if (frm.ShowDialog() == DialogResult.OK)
            {
                DataManager.DeleteExpectedRow(row.Id);
                Refill();
                // After the reload, the journal selection moves to the booking just created, whose
                // id the dialog reports.
                SetPrimaryKeyR(frm.Id);
            }
        }

        /// <summary>
        /// Totals every expected row with no date filter, so the figures do not follow the selected
        /// period.
        /// </summary>
        private void ShowExpectedSum()
        {
            decimal income = 0;
            decimal cost = 0;

            foreach (ExpectedDialogDataSet.ExpectedRow row in expectedDialogDataSet.Expected.Rows)
            {
                income += row.AmountIn;
                cost += row.AmountOut;
            }
            expectedInecimalLabel.Text = income.ToString();
            expectedOutDecimalLabel.Text = cost.ToString();
        }

        #endregion

        #region Backup and restore

        /// <summary>
        /// Copies the data files of dataPath into backupPath, every file of one run with the same
        /// time stamp in its name (Journal20240131183000.xml).
        /// </summary>
        private void SaveXmlFiles(string dataPath, string backupPath)
        {
            // A single stamp per run at one-second resolution keeps the files of one backup
            // together. A second run within the same second overwrites them, since File.Copy is
            // called with overwrite true.
            string stamp = DateTime.Now.ToString("yyyyMMddHHmmss");

            foreach (string name in xmlFiles)
            {
                // Data files that do not exist are skipped, so a backup can hold fewer than eight
                // files.
                if (File.Exists(dataPath + "\\" + name + ".xml"))
                    File.Copy(dataPath + "\\" + name + ".xml", backupPath + "\\" + name + stamp + ".xml", true);
            }
        }

        private void restoreBtn_Click(object sender, EventArgs e)
        {
            string backupPath = string.Empty;

            // DataPath.xml lists the known budget folders. Only a row whose DatabasePath equals
            // the current folder and has a BackupPath is used, and if several rows match, the last
            // one wins.
            StreamReader loader = new StreamReader(DataManager.unBuiltInPath + "\\DataPath.xml");
            dataManagerDataSet.DataPath.Clear();
            PluginParam.ReadXml(dataManagerDataSet, loader.ReadToEnd());
            loader.Close();
            foreach (DataManagerDataSet.DataPathRow dataPath in dataManagerDataSet.DataPath.Rows)
            {
                if (dataPath.DatabasePath == DataManager.CurrentDataPath && !dataPath.IsBackupPathNull())
                    backupPath = dataPath.BackupPath;
            }

            if (backupPath.Length == 0 || !Directory.Exists(backupPath))
            {
                CMessageBox.Warning(this, "A költségvetéshez nincs megadva létező mentési hely!", "Adatok visszaállítása");
                return;
            }

            SelectSavedFilesBrowser frm = new SelectSavedFilesBrowser(backupPath);
            // An empty Column selection ends the restore, as does cancelling the dialog. The other
            // file names may be empty.
            if (frm.ShowDialog() != DialogResult.OK || frm.Column.Length == 0) return;
            if (!Confirm("A jelenlegi adatok helyére a kiválasztott mentés kerül. Indulhat a visszaállítás?", "Adatok visszaállítása")) return;

            // Position i must name the backup of xmlFiles[i], because the loop below copies
            // files[i] over that data file.
            string[] files = { frm.Setting, frm.Column, frm.SubColumn, frm.PhotosPath, frm.Journal, frm.Loan, frm.Expected, frm.Engagement };
            try
            {
                for (int i = 0; i < files.Length; i++)
                {
                    // An empty name skips that slot and keeps the current data file. Files are
                    // copied one by one, so an exception partway leaves the earlier files already
                    // replaced before the error is shown.
                    if (files[i].Length > 0)
                        File.Copy(files[i], DataManager.CurrentDataPath + "\\" + xmlFiles[i] + ".xml", true);
                }
                Refill();
                // ShowHidePages runs after the reload, so the visible pages follow the restored
                // data.
                ShowHidePages();
                CMessageBox.Success(this, "Az adatok visszaállítása megtörtént.");
            }
            catch (Exception ex)
            {
                CMessageBox.Error(this, "Az adatok visszaállítása nem sikerült!", ex);
            }
        }

        #endregion

        private bool Confirm(string pText, string pCaption)
        {
            // Button2 makes No the default button, so pressing Enter declines. Only an explicit
            // Yes returns true.
            return CMessageBox.Show(this, pText, pCaption, MessageBoxButtons.YesNo,
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, string.Empty) == DialogResult.Yes;
        }
    }
}
