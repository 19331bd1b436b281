/*
 * Wires the budget dialog's buttons, menu items and browser commands to their dialogs, and
 * rebuilds the screen after changes. Handlers that change settings, the data path or bookings call
 * Refill. Settings and data-path changes also call ShowHidePages and then show either photoPanel
 * or monthlyChartPanel, depending on settingRow.IsPhotoPanel. After a booking is edited or added,
 * SetPrimaryKeyR moves the grid back to that booking. The photo slideshow runs from the single
 * imageTimer field, which ShowPhotos disposes and rebuilds. Picking a calendar date sets the
 * startDate/endDate month range before the chart and data are rebuilt.
 */
using System;
using System.ComponentModel;
using System.Data.SqlClient;
using System.IO;
using System.Drawing;
using System.Windows.Forms;
using System.Globalization;

using Cobra.Context;
using Cobra.Util;
using Cobra.Base;
using Cobra.Profile;
using Cobra.Conto.Login;
using Cobra.Custom;

using ClicXoftLicence.Licence;
using ClicXoftLicence.Log;
using Clicxoft.ChartClasses;

namespace FamilyBudget
{
    public partial class BudgetDialog : BaseForm
    {
        /// <summary>
        /// Builds a twelve-bar income and cost chart for the year of fromDateEdit by sizing and
        /// moving one income panel and one cost panel per month. Demo mode leaves the bars
        /// untouched.
        /// </summary>
        private void GenerateChartValues_old()
        {
            if (isDemo) return;
            // Index 0 is January and index 11 is December. Both arrays start at zero, so a month
            // with no log rows gets a zero-height bar.
            decimal[] incomeTotal = new decimal[12];
            decimal[] costTotal = new decimal[12];
            int currentYear = ((DateTime)fromDateEdit.Value).Year;
            DateTime[] monthStart = new DateTime[12] { new DateTime(currentYear, 1, 1), new DateTime(currentYear, 2, 1), new DateTime(currentYear, 3, 1),
                new DateTime(currentYear, 4, 1), new DateTime(currentYear, 5, 1), new DateTime(currentYear, 6, 1), new DateTime(currentYear, 7, 1),
                new DateTime(currentYear, 8, 1), new DateTime(currentYear, 9, 1), new DateTime(currentYear, 10, 1), new DateTime(currentYear, 11, 1), new DateTime(currentYear, 12, 1)
            };
            // The last day of each month is the first day of the next month minus one day. For
            // February 2024 that gives 1 Mar 2024 minus one day, which is 29 Feb 2024, so leap
            // years are handled by DateTime.
            DateTime[] monthEnd = new DateTime[12] { monthStart[0].AddMonths(1).AddDays(-1), monthStart[1].AddMonths(1).AddDays(-1), monthStart[2].AddMonths(1).AddDays(-1),
                monthStart[3].AddMonths(1).AddDays(-1), monthStart[4].AddMonths(1).AddDays(-1), monthStart[5].AddMonths(1).AddDays(-1), monthStart[6].AddMonths(1).AddDays(-1),
                monthStart[7].AddMonths(1).AddDays(-1), monthStart[8].AddMonths(1).AddDays(-1), monthStart[9].AddMonths(1).AddDays(-1), monthStart[10].AddMonths(1).AddDays(-1),
                monthStart[11].AddMonths(1).AddDays(-1)
            };

            // Each ColumnLog row is checked against all twelve month ranges. A row adds its income
            // and cost amounts to the month whose start/end range contains its Date.
            foreach (BookingDialogDataSet.ColumnLogRow logRow in bookingDialogDataSet.ColumnLog.Rows)
            {
                for (int n = 0; n < 12; n++)
                {
                    if (logRow.Date >= monthStart[n] && logRow.Date <= monthEnd[n])
                    {
                        incomeTotal[n] = incomeTotal[n] + logRow.IncomeAmount;
                        costTotal[n] = costTotal[n] + logRow.CostAmount;
                    }
                }
            }

            // scaleMax is chosen so that the amount written on chartLabel maps to a 120-pixel bar.
            // For case 1, 48 × (250 000 / 100 000) = 120. If IncomeMax matches no case, scaleMax
            // stays 0, every bar gets zero height and chartLabel keeps its old text.
            decimal scaleMax = 0;
            switch (settingRow.IncomeMax)
            {
                case 1:
                    scaleMax = new decimal(4 * 12);
                    chartLabel.Text = "250 eFt";
                    break;
                case 2:
                    scaleMax = new decimal(2 * 12);
                    chartLabel.Text = "500 eFt";
                    break;
                case 3:
                    scaleMax = new decimal(12);
                    chartLabel.Text = "1 mFt";
                    break;
                case 4:
                    scaleMax = new decimal(6);
                    chartLabel.Text = "2 mFt";
                    break;
                case 5:
                    // The default of 500 is used when ChartMaxValue is null in the settings row.
                    decimal chartMaxValue = new decimal(500);
                    if (!settingRow.IsChartMaxValueNull()) chartMaxValue = settingRow.ChartMaxValue;
                    // The free scale is worked out from the chosen maximum. For a ChartMaxValue of
                    // 500 000, scaleMax = 1200 / (500 000 / 10 000) = 24, so a 500 000 total gives
                    // 24 × 5 = 120 pixels, the same height as the fixed cases.
                    scaleMax = new decimal(1200) / (chartMaxValue / (new decimal(10000)));  
                    // Values under one million are labelled in units of 1000 and larger values in
                    // units of 1 000 000. For example, 500 000 gives "500 eFt" and 2 000 000 gives
                    // "2 mFt".
                    if (chartMaxValue < 1000000)
                    {
                        chartLabel.Text = (chartMaxValue / 1000).ToString() + " eFt"; 
                    }
                    else
                    {
                        chartLabel.Text = (chartMaxValue / 1000000).ToString() + " mFt"; 
                    }
                    break;
            }

            // Bar height is scaleMax × total / 100 000, and Convert.ToInt32 rounds the decimal
            // result. The top of a bar is set to panelX's Y minus that height, so the bottom edge
            // of every bar sits on panelX and the bar grows upward.
            for (int n = 0; n < 12; n++)
            {
                //income bars
                inPanel01.Location = new Point(inPanel01.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[0] / (new decimal(100000)))));
                inPanel02.Location = new Point(inPanel02.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[1] / (new decimal(100000)))));
                inPanel03.Location = new Point(inPanel03.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[2] / (new decimal(100000)))));
                inPanel04.Location = new Point(inPanel04.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[3] / (new decimal(100000)))));
                inPanel05.Location = new Point(inPanel05.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[4] / (new decimal(100000)))));
                inPanel06.Location = new Point(inPanel06.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[5] / (new decimal(100000)))));
                inPanel07.Location = new Point(inPanel07.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[6] / (new decimal(100000)))));
                inPanel08.Location = new Point(inPanel08.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[7] / (new decimal(100000)))));
                inPanel09.Location = new Point(inPanel09.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[8] / (new decimal(100000)))));
                inPanel10.Location = new Point(inPanel10.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[9] / (new decimal(100000)))));
                inPanel11.Location = new Point(inPanel11.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[10] / (new decimal(100000)))));
                inPanel12.Location = new Point(inPanel12.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (incomeTotal[11] / (new decimal(100000)))));

                inPanel01.Height = Convert.ToInt32(scaleMax * (incomeTotal[0] / (new decimal(100000))));
                inPanel02.Height = Convert.ToInt32(scaleMax * (incomeTotal[1] / (new decimal(100000))));
                inPanel03.Height = Convert.ToInt32(scaleMax * (incomeTotal[2] / (new decimal(100000))));
                inPanel04.Height = Convert.ToInt32(scaleMax * (incomeTotal[3] / (new decimal(100000))));
                inPanel05.Height = Convert.ToInt32(scaleMax * (incomeTotal[4] / (new decimal(100000))));
                inPanel06.Height = Convert.ToInt32(scaleMax * (incomeTotal[5] / (new decimal(100000))));
                inPanel07.Height = Convert.ToInt32(scaleMax * (incomeTotal[6] / (new decimal(100000))));
                inPanel08.Height = Convert.ToInt32(scaleMax * (incomeTotal[7] / (new decimal(100000))));
                inPanel09.Height = Convert.ToInt32(scaleMax * (incomeTotal[8] / (new decimal(100000))));
                inPanel10.Height = Convert.ToInt32(scaleMax * (incomeTotal[9] / (new decimal(100000))));
                inPanel11.Height = Convert.ToInt32(scaleMax * (incomeTotal[10] / (new decimal(100000))));
                inPanel12.Height = Convert.ToInt32(scaleMax * (incomeTotal[11] / (new decimal(100000))));

                //cost bars
                outPanel01.Location = new Point(outPanel01.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[0] / (new decimal(100000)))));
                outPanel02.Location = new Point(outPanel02.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[1] / (new decimal(100000)))));
                outPanel03.Location = new Point(outPanel03.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[2] / (new decimal(100000)))));
                outPanel04.Location = new Point(outPanel04.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[3] / (new decimal(100000)))));
                outPanel05.Location = new Point(outPanel05.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[4] / (new decimal(100000)))));
                outPanel06.Location = new Point(outPanel06.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[5] / (new decimal(100000)))));
                outPanel07.Location = new Point(outPanel07.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[6] / (new decimal(100000)))));
                outPanel08.Location = new Point(outPanel08.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[7] / (new decimal(100000)))));
                outPanel09.Location = new Point(outPanel09.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[8] / (new decimal(100000)))));
                outPanel10.Location = new Point(outPanel10.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[9] / (new decimal(100000)))));
                outPanel11.Location = new Point(outPanel11.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[10] / (new decimal(100000)))));
                outPanel12.Location = new Point(outPanel12.Location.X, panelX.Location.Y - Convert.ToInt32(scaleMax * (costTotal[11] / (new decimal(100000)))));

                // Cost bars use the same baseline and scale as the income bars, so income and cost
                // for a month can be compared by height.
                outPanel01.Height = Convert.ToInt32(scaleMax * (costTotal[0] / (new decimal(100000))));
                outPanel02.Height = Convert.ToInt32(scaleMax * (costTotal[1] / (new decimal(100000))));
                outPanel03.Height = Convert.ToInt32(scaleMax * (costTotal[2] / (new decimal(100000))));
                outPanel04.Height = Convert.ToInt32(scaleMax * (costTotal[3] / (new decimal(100000))));
                outPanel05.Height = Convert.ToInt32(scaleMax * (costTotal[4] / (new decimal(100000))));
                outPanel06.Height = Convert.ToInt32(scaleMax * (costTotal[5] / (new decimal(100000))));
                outPanel07.Height = Convert.ToInt32(scaleMax * (costTotal[6] / (new decimal(100000))));
                outPanel08.Height = Convert.ToInt32(scaleMax * (costTotal[7] / (new decimal(100000))));
                outPanel09.Height = Convert.ToInt32(scaleMax * (costTotal[8] / (new decimal(100000))));
                outPanel10.Height = Convert.ToInt32(scaleMax * (costTotal[9] / (new decimal(100000))));
                outPanel11.Height = Convert.ToInt32(scaleMax * (costTotal[10] / (new decimal(100000))));
                outPanel12.Height = Convert.ToInt32(scaleMax * (costTotal[11] / (new decimal(100000))));                
            }

            // Turns on all 24 bar panels after they have been sized.
            if (!isDemo)
            {
                outPanel12.Visible = inPanel12.Visible = outPanel11.Visible = inPanel11.Visible = outPanel10.Visible = inPanel10.Visible = outPanel09.Visible = inPanel09.Visible = true;
                outPanel08.Visible = inPanel08.Visible = outPanel07.Visible = inPanel07.Visible = outPanel06.Visible = inPanel06.Visible = outPanel05.Visible = inPanel05.Visible = true;
                outPanel04.Visible = inPanel04.Visible = outPanel03.Visible = inPanel03.Visible = outPanel02.Visible = inPanel02.Visible = outPanel01.Visible = inPanel01.Visible = true;
            }
        }

        /// <summary>
        /// The rest of the form is rebuilt only when the settings dialog returns OK. The pages and
        /// the photo/chart panel choice are then taken from the reloaded settingRow.
        /// </summary>
        private void settingBtn_Click(object sender, EventArgs e)
        {
            SettingDialog dlg = new SettingDialog();
            if (dlg.ShowDialog() == DialogResult.OK)
            {
                Refill();
                ShowHidePages();
                // photoPanel and monthlyChartPanel share one slot, and exactly one of them is made
                // visible.
                if (settingRow.IsPhotoPanel)
                {
                    photoPanel.Visible = true;
                    monthlyChartPanel.Visible = false;
                }
                else
                {
                    photoPanel.Visible = false;
                    monthlyChartPanel.Visible = true;
                }
            }
        }

        private void rovatInBtn_Click(object sender, EventArgs e)
        {
            // The argument 1 is the sign that the income buttons pass, and -1 is used by the cost
            // button below. The same sign convention appears in NewBudgertItem.
            BookingColumnForm form = new BookingColumnForm(1);
            form.ShowDialog();
        }

        private void rovatOutBtn_Click(object sender, EventArgs e)
        {
            BookingColumnForm form = new BookingColumnForm(-1);
            form.ShowDialog();
        }

        private void subColumnBtn_Click(object sender, EventArgs e)
        {
            BookingSubColumnForm form = new BookingSubColumnForm();
            form.ShowDialog();
        }

        private void aboutBtn_Click(object sender, EventArgs e)
        {
            About dlg = new About();
            dlg.ShowDialog();
        }

        private void LicenceCheckingBtn_Click(object sender, EventArgs e)
        {
            // The licence viewer is given the directory that contains the running executable. It
            // is opened modeless with Show, so the main form stays usable.
            string pathName = Path.GetDirectoryName(Application.ExecutablePath);
            LicenceViewForm viewLicence = new LicenceViewForm(pathName);
            viewLicence.Show();
        }

        private void openLogToolStripBtn_Click(object sender, EventArgs e)
        {
            ErrorLogViewer log = new ErrorLogViewer();
            log.ShowDialog();
        }

        private void deleteLogToolStripBtn_Click(object sender, EventArgs e)
        {
            // The second button (No) is the default, so pressing Enter does not delete the log.
            if (CMessageBox.Show("Müvelet indulhat?", string.Empty, MessageBoxButtons.YesNo,
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, string.Empty) == DialogResult.No) return;

            string fileName = CApplicationContext.LogFileName;
            try
            {
                // A missing log file is not treated as an error, and the success message is still
                // shown. Any I/O exception from Delete is shown as a warning instead of being
                // thrown.
                if (File.Exists(fileName))
                {
                    File.Delete(fileName);
                }
                CMessageBox.Success();
            }
            catch (Exception ex)
            {
                CMessageBox.Warning(ex.Message);
            }
        }

        private void descriptionBtn_Click(object sender, EventArgs e)
        {
            try
            {
                // A failure to open the help PDF is reported to the user rather than thrown.
                ShowPdf pdf = new ShowPdf();
                pdf.Show("\\FamilyBudget.pdf");
            }
            catch (Exception ex)
            {
                CMessageBox.Warning(this, "A pdf dokumentum nem nyitható meg!", ex.Message);
            }
        }

        private void changeDatapathBtn_Click(object sender, EventArgs e)
        {
            // false means a cancelled dialog leaves the current data untouched. The startup path
            // passes true so that data is loaded anyway.
            GetDataPath(false);
        }

        /// <summary>
        /// Lets the user pick a data path. When the user confirms, the window title shows the path
        /// name (or just the bare title if the name is empty) and all data and panels are reloaded.
        /// When the user cancels, data is reloaded only if pIsStartSelect is true, so that the form
        /// still fills at startup.
        /// </summary>
        private void GetDataPath(bool pIsStartSelect)
        {
            DataPathDialog frm = new DataPathDialog();
            if (frm.ShowDialog() == DialogResult.OK)
            {
                if (frm.DatapathName.Length > 0)
                {
                    // The title shows the selected data path in brackets so the user can see which
                    // data set is open.
                    Text = "Családi költségvetés [" + frm.DatapathName + "]";
                }
                else
                {
                    Text = "Családi költségvetés";
                }
                Refill();
                ShowHidePages();
                if (settingRow.IsPhotoPanel)
                {
                    photoPanel.Visible = true;
                    monthlyChartPanel.Visible = false;
                }
                else
                {
                    photoPanel.Visible = false;
                    monthlyChartPanel.Visible = true;
                }
            }
            else
            {
                // On a cancelled dialog at startup, Refill still runs against whatever path is
                // already configured.
                if (pIsStartSelect)
                {
                    Refill();
                    ShowHidePages();
                    if (settingRow.IsPhotoPanel)
                    {
                        photoPanel.Visible = true;
                        monthlyChartPanel.Visible = false;
                    }
                    else
                    {
                        photoPanel.Visible = false;
                        monthlyChartPanel.Visible = true;
                    }
                }
            }
        }

        private void exitBtn_Click(object sender, EventArgs e)
        {
            Kilepes();
        }

        /// <summary>
        /// Clicking the photo panel and clicking the placeholder label both lead to the same path
        /// selection.
        /// </summary>
        private void photoPanel_Click(object sender, EventArgs e)
        {
            BrowsePhoto();
        }

        private void photoLabel_Click(object sender, EventArgs e)
        {
            BrowsePhoto();
        }

        private void BrowsePhoto()
        {
            // The photo path list is reloaded and the slideshow restarted only when the path form
            // returns OK.
            PhotosPathForm frm = new PhotosPathForm();
            if (frm.ShowDialog() == DialogResult.OK)
            {
                photosPathDataSet = DataManager.LoadPhotoPath(photosPathDataSet);
                ShowPhotos();
            }
        }

        /// <summary>
        /// The one slideshow timer. ShowPhotos disposes the old timer before creating a new one, so
        /// restarting does not leave two timers changing slides.
        /// </summary>
        private Timer imageTimer;

        /// <summary>
        /// Starts a slideshow from the PhotoPath rows, or shows photoLabel instead of the panel
        /// when there are no rows. The first photo is shown at once, and each tick then moves to
        /// the next photo, wrapping to the first. Any exception while setting up, including an
        /// Interval of zero or less from TimerLoop, is caught, and the slideshow simply does not
        /// start.
        /// </summary>
        private void ShowPhotos()
        {
            try
            {
                if (imageTimer != null) imageTimer.Dispose();
                photosPathDataSet = DataManager.LoadPhotoPath(photosPathDataSet);
                if (photosPathDataSet.PhotoPath.Rows.Count == 0)
                {
                    photoLabel.Visible = true;
                    photoPanel.Visible = false;
                }
                else
                {
                    photoLabel.Visible = false;
                    photoPanel.Visible = true;

                    // row is 1-based and points at the photo currently on show, so Rows[row - 1]
                    // is read on each tick.
                    int row = 1;
                    imageTimer = new Timer();
                    imageTimer.Enabled = true;
                    // TimerLoop is in seconds, and Interval is in milliseconds. For example,
                    // TimerLoop 5 gives 5000.
                    imageTimer.Interval = settingRow.TimerLoop * 1000;

                    // The panel size is captured once here, so slides are sized to the panel as it
                    // was when the slideshow started.
                    Size size = new Size(photoPanel.Width, photoPanel.Height);

                    ShowSlide(photosPathDataSet.PhotoPath.Rows[0][photosPathDataSet.PhotoPath.PathColumn].ToString(), size);
                    photoPanel.BackgroundImageLayout = ImageLayout.Center;
                    // The handler reads the photosPathDataSet field on each tick, so a dataset
                    // reloaded later is used as-is. The row count is also rechecked on each tick.
                    // With 3 photos, row goes 2, 3 and then wraps from 4 to 1.
                    imageTimer.Tick += delegate(object sender, EventArgs ex)
                    {
                        row++;
                        if (row > photosPathDataSet.PhotoPath.Rows.Count) row = 1;
                        // A photo that fails to load is skipped without stopping the timer, and
                        // the next tick tries the next path.
                        try
                        {
                            ShowSlide(photosPathDataSet.PhotoPath.Rows[row - 1][photosPathDataSet.PhotoPath.PathColumn].ToString(), size);
                        }
                        catch { }
                    };
                }
            }
            catch { }
        }

        private void rovatLogBrowser_RecDeleteCommand(object sender, EventArgs e)
        {
            // Does nothing when no grid row is selected.
            if (rovatLogBrowser.CurrentRow == null) return;

            // Income and cost are added for display, and the total is formatted with Hungarian
            // number formatting ("N": group separators and two decimals). The date uses the
            // current culture's short date format.
            string amount = ((decimal)rovatLogBrowser.CurrentRow.Cells[incomeAmountColumn.Index].Value + (decimal)rovatLogBrowser.CurrentRow.Cells[costAmountColumn.Index].Value).ToString("N", new CultureInfo("hu-HU"));
            string year = ((DateTime)rovatLogBrowser.CurrentRow.Cells[dateColumn.Index].Value).ToShortDateString();
            string columnTye = rovatLogBrowser.CurrentRow.Cells[columnTyeColumn.Index].Value.ToString();
            string message = "Dátum: " + year + Environment.NewLine + "Rovat: " + columnTye + Environment.NewLine + "Összeg: " + amount + Environment.NewLine + Environment.NewLine + "A kiválasztott tétel törlése indulhat?";

            // Deletion goes ahead only after the user confirms, with No as the default button. The
            // row is deleted through DataManager by its id, and Refill then reloads the grid.
            if (CMessageBox.Show(this, message, "Tétel törlése", MessageBoxButtons.YesNo,
                 MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, string.Empty) == DialogResult.No) return;

            DataManager.DeleteColumnLogRow((int)rovatLogBrowser.CurrentRow.Cells[idColumn.Index].Value);
            Refill();
        }

        private void rovatLogBrowser_RecOpenCommand(object sender, EventArgs e)
        {
            // Opens the booking under the cursor. On OK, the data is reloaded and the cursor is
            // moved back to the edited booking's id, because Refill rebuilds the binding.
            if (rovatLogBrowser.CurrentRow == null) return;

            int id = (int)rovatLogBrowser.CurrentRow.Cells[idColumn.Index].Value;
            BookingDialog frm = new BookingDialog(id);
            if (frm.ShowDialog() == DialogResult.OK)
            {
                Refill();
                SetPrimaryKeyR(frm.Id);
            }
        }

        /// <summary>
        /// Opens the bookings one after another, starting at the current grid row and going down.
        /// OK saves and reloads, Abort stops the sequence, and any other result moves on to the
        /// next row. The loop also ends after the last row.
        /// </summary>
        private void rovatLogBrowser_RecOpenMultiCommand(object sender, EventArgs e)
        {
            if (rovatLogBrowser.CurrentRow == null) return;

            BookingDialog frm = null;
            int n = rovatLogBrowser.CurrentRow.Index;
            RecResults res = RecResults.Render;
            while (res != RecResults.Exit && n < rovatLogBrowser.RowCount)
            {
                // n is a row index into the grid as it is after any Refill from the previous step.
                frm = new BookingDialog((int)rovatLogBrowser.Rows[n].Cells[idColumn.Index].Value);
                DialogResult dr = frm.ShowDialog();
                if (dr == DialogResult.OK)
                {
                    Refill();
                    SetPrimaryKeyR(frm.Id);
                }
                else if (dr == DialogResult.Abort) res = RecResults.Exit;
                n++;
            }
            frm = null;
        }

        /// <summary>
        /// Moves the grid's binding position to the booking whose id column equals pId. Layout is
        /// suspended while the position changes, and ResumeLayout(false) ends the suspension
        /// without forcing an immediate layout pass.
        /// </summary>
        private void SetPrimaryKeyR(int pId)
        {
            rovatLogBrowser.SuspendLayout();
            bookingItemsBindingSource.Position = bookingItemsBindingSource.Find(idColumn.DataPropertyName, pId);
            rovatLogBrowser.ResumeLayout(false);
        }

        /// <summary>
        /// The income and cost buttons, in both the toolbar and the menu, all go to NewBudgertItem.
        /// They differ only in the sign: 1 for income and -1 for cost.
        /// </summary>
        private void newIncomeBtn_Click(object sender, EventArgs e)
        {
            NewBudgertItem(1);
        }

        private void newCostBtn_Click(object sender, EventArgs e)
        {
            NewBudgertItem(-1);
        }

        private void newCostItemBtn_Click(object sender, EventArgs e)
        {
            NewBudgertItem(-1);
        }

        private void newIncomeItemBtn_Click(object sender, EventArgs e)
        {
            NewBudgertItem(1);
        }

        /// <summary>
        /// Opens a new booking for the given side, dated to the start of the calendar selection.
        /// The data is reloaded and the grid moved to frm.Id whatever the dialog returns, so the
        /// reselect uses whatever Id the dialog holds after it closes.
        /// </summary>
        private void NewBudgertItem(int pSide)
        {
            BookingDialog frm = new BookingDialog(pSide, monthCalendar.SelectionRange.Start.Date);
            frm.ShowDialog();
            Refill();
            SetPrimaryKeyR(frm.Id);
        }

        /// <summary>
        /// Sets the month range that contains pDate. For example, 15 Feb 2023 gives startDate 1 Feb
        /// 2023 and endDate 28 Feb 2023, found as the first of the next month minus one day.
        /// </summary>
        private void CalcRange(DateTime pDate)
        {
            startDate = new DateTime(pDate.Year, pDate.Month, 1);
            endDate = startDate.AddMonths(1).AddDays(-1);
        }

        /// <summary>
        /// Opens the vendor's order page in the browser.
        /// </summary>
        private void oderLinkLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            BaseUtils.StartBrowser(this, "http://www.vendor.example/naptar_megrendeles.html", true);
        }

        /// <summary>
        /// Rebuilds the ColumnItem list with every loaded booking whose ColumnId matches the
        /// selected column. Each entry carries the date, the note and the income plus cost amount.
        /// The total of those amounts goes to rovatSumDecimalLabel. A null selection only clears
        /// the list and leaves the sum label unchanged.
        /// </summary>
        private void rovatCombo_SelectionChangeCommitted(object sender, EventArgs e)
        {
            budgetDialogDataSet.ColumnItem.Clear();
            BudgetDialogDataSet.ColumnItemRow row = null;
            decimal sum = 0;

            if (rovatCombo.SelectedValue != null)
            {
                foreach (BudgetDialogDataSet.BookingItemsRow bookingRow in budgetDialogDataSet.BookingItems.Rows)
                {
                    if (bookingRow.ColumnId == (int)rovatCombo.SelectedValue)
                    {
                        row = budgetDialogDataSet.ColumnItem.NewColumnItemRow();
                        row.Date = bookingRow.Date;
                        row.Amount = bookingRow.IncomeAmount + bookingRow.CostAmount;
                        if (!bookingRow.IsNoteNull()) row.Note = bookingRow.Note;
                        budgetDialogDataSet.ColumnItem.AddColumnItemRow(row);

                        sum = sum + bookingRow.IncomeAmount + bookingRow.CostAmount;
                    }
                }
                rovatSumDecimalLabel.Text = sum.ToString();
                // The items are shown newest first. The sort glyph is set by hand so the header
                // shows the same descending order.
                itemBrowser.Sort(dateItemColumn, System.ComponentModel.ListSortDirection.Descending);
                dateItemColumn.HeaderCell.SortGlyphDirection = System.Windows.Forms.SortOrder.Descending;
            }
        }

        /// <summary>
        /// Rebuilds the SubColumnItem list for the selected sub-column. Each matching sub-booking
        /// is joined to its parent booking through ColumnLogId, which supplies the date, note and
        /// column name. A sub-booking whose parent is not in BookingItems is left out of both the
        /// list and the sum. The amount comes from the sub-booking, not from the parent.
        /// </summary>
        private void alrovatCombo_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (alrovatCombo.SelectedValue == null)
            {
                budgetDialogDataSet.SubColumnItem.Clear();
            }
            else
            {
                decimal sum = 0;
                budgetDialogDataSet.SubColumnItem.Clear();
                BudgetDialogDataSet.BookingItemsRow bookingRow = null;
                BudgetDialogDataSet.SubColumnItemRow row = null;
                foreach (BudgetDialogDataSet.BookingSubItemsRow bookingSubRow in budgetDialogDataSet.BookingSubItems.Rows)
                {
                    if (bookingSubRow.SubColumnId == (int)alrovatCombo.SelectedValue)
                    {
                        bookingRow = budgetDialogDataSet.BookingItems.FindById(bookingSubRow.ColumnLogId);
                        if (bookingRow != null)
                        {
                            row = budgetDialogDataSet.SubColumnItem.NewSubColumnItemRow();
                            row.Date = bookingRow.Date;
                            if (!bookingRow.IsNoteNull()) row.Note = bookingRow.Note;
                            row.Amount = bookingSubRow.Amount;
                            row.ColumnName = bookingRow.ColumnTye;
                            budgetDialogDataSet.SubColumnItem.AddSubColumnItemRow(row);

                            sum = sum + bookingSubRow.Amount;
                        }
                    }
                }
                alrovatSumDecimalLabel.Text = sum.ToString();
            }
        }

        /// <summary>
        /// CalcRange runs first so that startDate and endDate hold the newly picked month before
        /// the chart and data are rebuilt.
        /// </summary>
        private void monthCalendar_DateSelected(object sender, DateRangeEventArgs e)
        {
            CalcRange(monthCalendar.SelectionRange.Start.Date);
            GenerateChartValues();
            Refill();
        }

        /// <summary>
        /// Backs up the XML data of every configured data path. The path list is read from
        /// DataPath.xml under DataManager.unBuiltInPath into the DataPath table, which is cleared
        /// first so that old rows do not repeat. A path is saved only when both its database folder
        /// and its backup folder exist. Any exception stops the wait box and is written to the
        /// error log rather than shown to the user.
        /// </summary>
        private void ExecuteBackup()
        {
            WaitBox wBox = new WaitBox();
            wBox.Start("Adatok mentése", false);
            wBox.Line = "Adatok mentése";
            
            try
            {
                var loader = new StreamReader(DataManager.unBuiltInPath + "\\DataPath.xml");
                string parameter = loader.ReadToEnd();
                loader.Close();

                dataManagerDataSet.DataPath.Clear();
                PluginParam.ReadXml(dataManagerDataSet, parameter);
                foreach (DataManagerDataSet.DataPathRow dataPath in dataManagerDataSet.DataPath.Rows)
                {
                    // Paths whose folders are missing are skipped without a message.
                    if (Directory.Exists(dataPath.BackupPath) && Directory.Exists(dataPath.DatabasePath))
                    {
                        SaveXmlFiles(dataPath.DatabasePath, dataPath.BackupPath);
                    }
                }
                wBox.Stop();
            }
            catch (Exception ex)
            {
                // The wait box is stopped in the error branch too, so it does not stay open after
                // a failed backup.
                wBox.Stop();
                ErrorLogManager.WriteErrorLog(ex.Message);
            }
        }
    }
}
