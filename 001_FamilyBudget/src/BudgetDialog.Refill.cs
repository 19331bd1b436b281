/*
 * Rebuilds the budget dialog's booked data for the chosen period and draws a twelve-month bar
 * chart of income and cost. Refill reloads the booking log and copies rows dated between startDate
 * and endDate into the budgetDialogDataSet booking tables. It totals those rows per column into
 * the income and cost extract tables, then writes the overall totals and balance to labels and to
 * the sumIn and sumOut fields. It then either shows photos or calls GenerateChartValues, which
 * sets the startMonth field and, from all loaded booking rows, sizes twenty-four bar panels
 * against the baseline panel panelX. Both methods read settingRow, so it must be set before Refill
 * runs.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;

using KLib.ClicXaml;
using Lorlalia;
using Lorlalia.ClicXaml;
using Lorlalia.ClicXaml.Chart;
using Lorlalia.ClicXaml.Font;
using Lorlalia.ClicXaml.DataSource;
using Lorlalia.ClicXaml.Layout;
using Lorlalia.ClicXaml.Style.Stroke;
using Lorlalia.ClicXaml.Util;
using Lorlalia.ClicXaml.Style;
using Lorlalia.ClicXaml.Style.Decoration;
using Cobra.Base;
using Cobra.Profile;
using FamilyBudget.Design;
using FamilyBudget.Properties;

namespace FamilyBudget
{
  public partial class BudgetDialog : BaseForm
  {
    /// <summary>
    /// Refreshes everything the dialog shows for the startDate to endDate period. The two loads and
    /// the date edits run before the try block, so their exceptions reach the caller. Any failure
    /// inside the try stops the remaining steps, leaves the tables as far as they got and shows a
    /// warning instead.
    /// </summary>
    private void Refill()
    {
      LoadDatasets();

      // The returned data set replaces the field, so every later read, including the one in
      // GenerateChartValues, sees the freshly loaded log.
      bookingDialogDataSet = DataManager.LoadColumnLog(bookingDialogDataSet);

      // Both tables are emptied so a repeated refill starts from nothing; FindById shows that Id
      // is the booking table's key, and re-adding an existing Id would throw.
      this.budgetDialogDataSet.BookingSubItems.Clear();
      this.budgetDialogDataSet.BookingItems.Clear();
      BudgetDialogDataSet.BookingItemsRow booking = null;
      BudgetDialogDataSet.BookingSubItemsRow bookingSub = null;
      BudgetDialogDataSet.BudgetExtractInRow extractIn = null;
      BudgetDialogDataSet.BudgetExtractOutRow extractOut = null;

      // Running totals over every in-range booking, whatever side it gets; they feed the summary
      // labels and the sumIn and sumOut fields.
      Decimal sumIncome = 0;
      Decimal sumCost = 0;

      Decimal balance = 0;

      // The period is pushed into the date pickers outside the try, so a date outside a picker's
      // Minimum to Maximum range throws ArgumentOutOfRangeException to the caller.
      fromDateEdit.Value = startDate;
      toDateEdit.Value = endDate;

      try
      {
        foreach (BookingDialogDataSet.ColumnLogRow columnLog in bookingDialogDataSet.ColumnLog.Rows)
        {
          // Both bounds are inclusive: a booking dated exactly on startDate or endDate is kept.
          if (columnLog.Date > endDate || columnLog.Date < startDate)
            continue;

          // Each kept log row is copied field by field into a new booking row; ColumnName goes
          // into ColumnTye.
          booking = this.budgetDialogDataSet.BookingItems.NewBookingItemsRow();
          booking.Id = columnLog.Id;
          booking.IncomeAmount = columnLog.IncomeAmount;
          booking.CostAmount = columnLog.CostAmount;
          booking.Date = columnLog.Date;
          booking.ColumnTye = columnLog.ColumnName;
          booking.ColumnId = columnLog.ColumnId;

          // Side is derived from the income amount alone: any positive income gives 1, while zero
          // or negative income gives -1. For example, a row with IncomeAmount 0 is put on the cost
          // side even if its CostAmount is also 0.
          if (columnLog.IncomeAmount > 0)
            booking.Side = 1;
          else
            booking.Side = -1;
          // Note is copied only when set, because reading a null column of a typed row throws.
          if (!columnLog.IsNoteNull())
            booking.Note = columnLog.Note;

          this.budgetDialogDataSet.BookingItems.AddBookingItemsRow(booking);
          sumIncome += columnLog.IncomeAmount;
          sumCost += columnLog.CostAmount;
        }
        // Must run after the booking loop: a sub row is kept only when its parent booking was
        // added, so sub rows of bookings outside the period are dropped.
        foreach (BookingDialogDataSet.SubColumnLogRow subColumnLog in bookingDialogDataSet.SubColumnLog.Rows)
        {
          BudgetDialogDataSet.BookingItemsRow parent = this.budgetDialogDataSet.BookingItems.FindById(subColumnLog.ColumnLogId);
          if (parent == null)
            continue;

          // The sub row keeps ColumnLogId, which links it to its parent booking's Id.
          bookingSub = this.budgetDialogDataSet.BookingSubItems.NewBookingSubItemsRow();
          bookingSub.Id = subColumnLog.Id;

          bookingSub.Amount = subColumnLog.Amount;
          bookingSub.ColumnLogId = subColumnLog.ColumnLogId;
          bookingSub.SubColumnId = subColumnLog.SubColumnId;

          this.budgetDialogDataSet.BookingSubItems.AddBookingSubItemsRow(bookingSub);
        }

        // One extract row is created per column definition, starting at zero amounts, and is
        // filled by the loop further down. Columns with Side 1 go to the income table, and columns
        // with any other Side go to the cost table.
        this.budgetDialogDataSet.BudgetExtractIn.Clear();
        this.budgetDialogDataSet.BudgetExtractOut.Clear();
        foreach (BookingColumnDataSet.ColumnsRow columnRow in this.bookingColumnDataSet.Columns.Rows)
        {
          if (columnRow.Side == 1)
          {
            extractIn = this.budgetDialogDataSet.BudgetExtractIn.NewBudgetExtractInRow();
            extractIn.ColumnId = columnRow.Id;
            extractIn.ColumnType = columnRow.Name;
            extractIn.IncomeAmount = 0;
            extractIn.CostAmount = 0;
            extractIn.BrushColor = columnRow.Color;
            this.budgetDialogDataSet.BudgetExtractIn.AddBudgetExtractInRow(extractIn);
          }
          else
          {
            extractOut = this.budgetDialogDataSet.BudgetExtractOut.NewBudgetExtractOutRow();
            extractOut.ColumnId = columnRow.Id;
            extractOut.ColumnType = columnRow.Name;
            extractOut.IncomeAmount = 0;
            extractOut.CostAmount = 0;
            extractOut.BrushColor = columnRow.Color;
            this.budgetDialogDataSet.BudgetExtractOut.AddBudgetExtractOutRow(extractOut);
          }
        }

        // The sort applies to the default view used for display; the loop below walks Rows in the
        // order they were added.
        this.budgetDialogDataSet.BookingItems.DefaultView.Sort = "ColumnId ASC";
        // Each booking adds its income and cost to every extract row of its own side that has the
        // same ColumnId. A booking whose Side differs from its column's Side finds no match and
        // adds nothing. For example, a booking with income 0 under a Side 1 column gets Side -1
        // and is looked up only in the cost table. It is still part of the overall totals.
        foreach (object obj in this.budgetDialogDataSet.BookingItems.Rows)
        {
          booking = (BudgetDialogDataSet.BookingItemsRow)obj;

          if (booking.Side == 1)
          {
            foreach (BudgetDialogDataSet.BudgetExtractInRow extractInRow in this.budgetDialogDataSet.BudgetExtractIn.Rows)
            {
              if (extractInRow.ColumnId == booking.ColumnId)
              {
                extractInRow.IncomeAmount += booking.IncomeAmount;
                extractInRow.CostAmount += booking.CostAmount;
              }
            }
          }
          else
          {
            foreach (BudgetDialogDataSet.BudgetExtractOutRow extractOutRow in this.budgetDialogDataSet.BudgetExtractOut.Rows)
            {
              if (extractOutRow.ColumnId == booking.ColumnId)
              {
                extractOutRow.IncomeAmount += booking.IncomeAmount;
                extractOutRow.CostAmount += booking.CostAmount;
              }
            }
          }
        }

        // Both extract grids are ordered by column type, and each header glyph is set to show that
        // order.
        this.extractInBrowser.Sort(this.columnTypeInColumn, ListSortDirection.Ascending);
        this.columnTypeInColumn.HeaderCell.SortGlyphDirection = SortOrder.Ascending;
        this.extractOutBrowser.Sort(this.columnTypeOutColumn, ListSortDirection.Ascending);
        this.columnTypeOutColumn.HeaderCell.SortGlyphDirection = SortOrder.Ascending;

        // sumIn and sumOut keep the period totals on the form for use outside this method.
        sumIn = sumIncome;
        sumOut = sumCost;
        balance = sumIncome - sumCost;

        // Totals are written with the current culture's default decimal formatting and no
        // rounding.
        sumIncomeDecimalLabel.Text = sumIncome.ToString();
        sumCostDecimalLabel.Text = sumCost.ToString();
        // The balance is shown unsigned, and its sign is carried by the colour and caption.
        // Example: income 100000 and cost 150000 give a balance of -50000, shown as 50000 in red
        // with the second caption. A zero balance also takes the red branch.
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
        summaryLnkLabel.Text = "Időszaki forgalom";
        sumIncomeLabel.Text = "Összes bevétel:";
        sumCostLabel.Text = "Összes kiadás:";

        // After the data changes, no row stays highlighted in any of the three grids.
        extractOutBrowser.ClearSelection();
        extractInBrowser.ClearSelection();
        expectedBrowser.ClearSelection();

        // The diagram is rebuilt only while its panel is visible, using the current isCost choice.
        if (chartPanel.Visible)
          CreateDiagram(isCost);

        // The settings choose between photos and the monthly chart; only one of the two is shown.
        if (settingRow.IsPhotoPanel)
        {
          monthlyChartPanel.Visible = false;
          ShowPhotos();
        }
        else
        {
          monthlyChartPanel.Visible = true;
          GenerateChartValues();
        }
        ShowExpectedSum();

        // The first row of rovatLogBrowser becomes the current key, read from its id column; an
        // empty grid skips the call. The cast expects the cell to hold an int; anything else
        // throws into the catch below.
        if (rovatLogBrowser.Rows.Count > 0)
          SetPrimaryKeyR((int)rovatLogBrowser.Rows[0].Cells[idColumn.Index].Value);
      }
      catch (Exception exc)
      {
        // Only the exception's message is shown, and the method then returns normally, so callers
        // cannot tell that the refill failed.
        CMessageBox.Warning(this, "Hiba a könyvelt adatok betöltésében", exc.Message);
      }
    }

    /// <summary>
    /// Sizes twelve income bars and twelve cost bars for the twelve months ending with the current
    /// month. Booking rows are summed per calendar month, and each bar grows upward from panelX's Y
    /// position. Its height is scaled by the settingRow.IncomeMax choice so that the top amount for
    /// that choice maps to 120 pixels. In demo mode the method returns at once, and the panels keep
    /// whatever size and visibility they had.
    /// </summary>
    private void GenerateChartValues()
    {
      if (isDemo)
        return;

      int year = DateTime.Today.Year;
      // startMonth is a form field, so the month used for the window stays available after this
      // call.
      startMonth = DateTime.Today.Month;

      // These calendar-year defaults are overwritten by the switch below. Each case sets all
      // twelve entries, and DateTime.Month is always 1 to 12, so one case always matches.
      DateTime[] startTimes = new DateTime[12] { new DateTime(year, 1, 1), new DateTime(year, 2, 1), new DateTime(year, 3, 1), new DateTime(year, 4, 1), new DateTime(year, 5, 1), new DateTime(year, 6, 1), new DateTime(year, 7, 1), new DateTime(year, 8, 1), new DateTime(year, 9, 1), new DateTime(year, 10, 1), new DateTime(year, 11, 1), new DateTime(year, 12, 1) };

      // Each case builds the twelve first-of-month dates, oldest first, that end with the current
      // month, and sets a label listing the same months in the same order. Example: in March,
      // entries 0 to 8 are April to December of last year and entries 9 to 11 are January to March
      // of this year.
      switch (startMonth)
      {
        case 1:
          chartMonthLabel.Text = "02  03  04  05  06  07  08  09  10  11  12  01 hó";
          startTimes[0] = new DateTime(year - 1, 2, 1);
          startTimes[1] = new DateTime(year - 1, 3, 1);
          startTimes[2] = new DateTime(year - 1, 4, 1);
          startTimes[3] = new DateTime(year - 1, 5, 1);
          startTimes[4] = new DateTime(year - 1, 6, 1);
          startTimes[5] = new DateTime(year - 1, 7, 1);
          startTimes[6] = new DateTime(year - 1, 8, 1);
          startTimes[7] = new DateTime(year - 1, 9, 1);
          startTimes[8] = new DateTime(year - 1, 10, 1);
          startTimes[9] = new DateTime(year - 1, 11, 1);
          startTimes[10] = new DateTime(year - 1, 12, 1);
          startTimes[11] = new DateTime(year, 1, 1);
          break;
        case 2:
          chartMonthLabel.Text = "03  04  05  06  07  08  09  10  11  12  01  02 hó";
          startTimes[0] = new DateTime(year - 1, 3, 1);
          startTimes[1] = new DateTime(year - 1, 4, 1);
          startTimes[2] = new DateTime(year - 1, 5, 1);
          startTimes[3] = new DateTime(year - 1, 6, 1);
          startTimes[4] = new DateTime(year - 1, 7, 1);
          startTimes[5] = new DateTime(year - 1, 8, 1);
          startTimes[6] = new DateTime(year - 1, 9, 1);
          startTimes[7] = new DateTime(year - 1, 10, 1);
          startTimes[8] = new DateTime(year - 1, 11, 1);
          startTimes[9] = new DateTime(year - 1, 12, 1);
          startTimes[10] = new DateTime(year, 1, 1);
          startTimes[11] = new DateTime(year, 2, 1);
          break;
        case 3:
          chartMonthLabel.Text = "04  05  06  07  08  09  10  11  12  01  02  03 hó";
          startTimes[0] = new DateTime(year - 1, 4, 1);
          startTimes[1] = new DateTime(year - 1, 5, 1);
          startTimes[2] = new DateTime(year - 1, 6, 1);
          startTimes[3] = new DateTime(year - 1, 7, 1);
          startTimes[4] = new DateTime(year - 1, 8, 1);
          startTimes[5] = new DateTime(year - 1, 9, 1);
          startTimes[6] = new DateTime(year - 1, 10, 1);
          startTimes[7] = new DateTime(year - 1, 11, 1);
          startTimes[8] = new DateTime(year - 1, 12, 1);
          startTimes[9] = new DateTime(year, 1, 1);
          startTimes[10] = new DateTime(year, 2, 1);
          startTimes[11] = new DateTime(year, 3, 1);
          break;
        case 4:
          chartMonthLabel.Text = "05  06  07  08  09  10  11  12  01  02  03  04 hó";
          startTimes[0] = new DateTime(year - 1, 5, 1);
          startTimes[1] = new DateTime(year - 1, 6, 1);
          startTimes[2] = new DateTime(year - 1, 7, 1);
          startTimes[3] = new DateTime(year - 1, 8, 1);
          startTimes[4] = new DateTime(year - 1, 9, 1);
          startTimes[5] = new DateTime(year - 1, 10, 1);
          startTimes[6] = new DateTime(year - 1, 11, 1);
          startTimes[7] = new DateTime(year - 1, 12, 1);
          startTimes[8] = new DateTime(year, 1, 1);
          startTimes[9] = new DateTime(year, 2, 1);
          startTimes[10] = new DateTime(year, 3, 1);
          startTimes[11] = new DateTime(year, 4, 1);
          break;
        case 5:
          chartMonthLabel.Text = "06  07  08  09  10  11  12  01  02  03  04  05 hó";
          startTimes[0] = new DateTime(year - 1, 6, 1);
          startTimes[1] = new DateTime(year - 1, 7, 1);
          startTimes[2] = new DateTime(year - 1, 8, 1);
          startTimes[3] = new DateTime(year - 1, 9, 1);
          startTimes[4] = new DateTime(year - 1, 10, 1);
          startTimes[5] = new DateTime(year - 1, 11, 1);
          startTimes[6] = new DateTime(year - 1, 12, 1);
          startTimes[7] = new DateTime(year, 1, 1);
          startTimes[8] = new DateTime(year, 2, 1);
          startTimes[9] = new DateTime(year, 3, 1);
          startTimes[10] = new DateTime(year, 4, 1);
          startTimes[11] = new DateTime(year, 5, 1);
          break;
        case 6:
          chartMonthLabel.Text = "07  08  09  10  11  12  01  02  03  04  05  06 hó";
          startTimes[0] = new DateTime(year - 1, 7, 1);
          startTimes[1] = new DateTime(year - 1, 8, 1);
          startTimes[2] = new DateTime(year - 1, 9, 1);
          startTimes[3] = new DateTime(year - 1, 10, 1);
          startTimes[4] = new DateTime(year - 1, 11, 1);
          startTimes[5] = new DateTime(year - 1, 12, 1);
          startTimes[6] = new DateTime(year, 1, 1);
          startTimes[7] = new DateTime(year, 2, 1);
          startTimes[8] = new DateTime(year, 3, 1);
          startTimes[9] = new DateTime(year, 4, 1);
          startTimes[10] = new DateTime(year, 5, 1);
          startTimes[11] = new DateTime(year, 6, 1);
          break;
        case 7:
          chartMonthLabel.Text = "08  09  10  11  12  01  02  03  04  05  06  07 hó";
          startTimes[0] = new DateTime(year - 1, 8, 1);
          startTimes[1] = new DateTime(year - 1, 9, 1);
          startTimes[2] = new DateTime(year - 1, 10, 1);
          startTimes[3] = new DateTime(year - 1, 11, 1);
          startTimes[4] = new DateTime(year - 1, 12, 1);
          startTimes[5] = new DateTime(year, 1, 1);
          startTimes[6] = new DateTime(year, 2, 1);
          startTimes[7] = new DateTime(year, 3, 1);
          startTimes[8] = new DateTime(year, 4, 1);
          startTimes[9] = new DateTime(year, 5, 1);
          startTimes[10] = new DateTime(year, 6, 1);
          startTimes[11] = new DateTime(year, 7, 1);
          break;
        case 8:
          chartMonthLabel.Text = "09  10  11  12  01  02  03  04  05  06  07  08 hó";
          startTimes[0] = new DateTime(year - 1, 9, 1);
          startTimes[1] = new DateTime(year - 1, 10, 1);
          startTimes[2] = new DateTime(year - 1, 11, 1);
          startTimes[3] = new DateTime(year - 1, 12, 1);
          startTimes[4] = new DateTime(year, 1, 1);
          startTimes[5] = new DateTime(year, 2, 1);
          startTimes[6] = new DateTime(year, 3, 1);
          startTimes[7] = new DateTime(year, 4, 1);
          startTimes[8] = new DateTime(year, 5, 1);
          startTimes[9] = new DateTime(year, 6, 1);
          startTimes[10] = new DateTime(year, 7, 1);
          startTimes[11] = new DateTime(year, 8, 1);
          break;
        case 9:
          chartMonthLabel.Text = "10  11  12  01  02  03  04  05  06  07  08  09 hó";
          startTimes[0] = new DateTime(year - 1, 10, 1);
          startTimes[1] = new DateTime(year - 1, 11, 1);
          startTimes[2] = new DateTime(year - 1, 12, 1);
          startTimes[3] = new DateTime(year, 1, 1);
          startTimes[4] = new DateTime(year, 2, 1);
          startTimes[5] = new DateTime(year, 3, 1);
          startTimes[6] = new DateTime(year, 4, 1);
          startTimes[7] = new DateTime(year, 5, 1);
          startTimes[8] = new DateTime(year, 6, 1);
          startTimes[9] = new DateTime(year, 7, 1);
          startTimes[10] = new DateTime(year, 8, 1);
          startTimes[11] = new DateTime(year, 9, 1);
          break;
        case 10:
          chartMonthLabel.Text = "11  12  01  02  03  04  05  06  07  08  09  10 hó";
          startTimes[0] = new DateTime(year - 1, 11, 1);
          startTimes[1] = new DateTime(year - 1, 12, 1);
          startTimes[2] = new DateTime(year, 1, 1);
          startTimes[3] = new DateTime(year, 2, 1);
          startTimes[4] = new DateTime(year, 3, 1);
          startTimes[5] = new DateTime(year, 4, 1);
          startTimes[6] = new DateTime(year, 5, 1);
          startTimes[7] = new DateTime(year, 6, 1);
          startTimes[8] = new DateTime(year, 7, 1);
          startTimes[9] = new DateTime(year, 8, 1);
          startTimes[10] = new DateTime(year, 9, 1);
          startTimes[11] = new DateTime(year, 10, 1);
          break;
        case 11:
          chartMonthLabel.Text = "12  01  02  03  04  05  06  07  08  09  10  11 hó";
          startTimes[0] = new DateTime(year - 1, 12, 1);
          startTimes[1] = new DateTime(year, 1, 1);
          startTimes[2] = new DateTime(year, 2, 1);
          startTimes[3] = new DateTime(year, 3, 1);
          startTimes[4] = new DateTime(year, 4, 1);
          startTimes[5] = new DateTime(year, 5, 1);
          startTimes[6] = new DateTime(year, 6, 1);
          startTimes[7] = new DateTime(year, 7, 1);
          startTimes[8] = new DateTime(year, 8, 1);
          startTimes[9] = new DateTime(year, 9, 1);
          startTimes[10] = new DateTime(year, 10, 1);
          startTimes[11] = new DateTime(year, 11, 1);
          break;
        case 12:
          // In December the window is exactly the current calendar year, so no entry reaches back
          // into last year.
          chartMonthLabel.Text = "01  02  03  04  05  06  07  08  09  10  11  12 hó";
          startTimes[0] = new DateTime(year, 1, 1);
          startTimes[1] = new DateTime(year, 2, 1);
          startTimes[2] = new DateTime(year, 3, 1);
          startTimes[3] = new DateTime(year, 4, 1);
          startTimes[4] = new DateTime(year, 5, 1);
          startTimes[5] = new DateTime(year, 6, 1);
          startTimes[6] = new DateTime(year, 7, 1);
          startTimes[7] = new DateTime(year, 8, 1);
          startTimes[8] = new DateTime(year, 9, 1);
          startTimes[9] = new DateTime(year, 10, 1);
          startTimes[10] = new DateTime(year, 11, 1);
          startTimes[11] = new DateTime(year, 12, 1);
          break;
      }

      // Each end date is the last day of the month that starts at the same index, computed as the
      // first day plus one month minus one day. So 1 February becomes 28 or 29 February, and 1
      // December becomes 31 December.
      DateTime[] timeRange = new DateTime[12] { startTimes[0].AddMonths(1).AddDays(-1), startTimes[1].AddMonths(1).AddDays(-1), startTimes[2].AddMonths(1).AddDays(-1), startTimes[3].AddMonths(1).AddDays(-1), startTimes[4].AddMonths(1).AddDays(-1), startTimes[5].AddMonths(1).AddDays(-1), startTimes[6].AddMonths(1).AddDays(-1), startTimes[7].AddMonths(1).AddDays(-1), startTimes[8].AddMonths(1).AddDays(-1), startTimes[9].AddMonths(1).AddDays(-1), startTimes[10].AddMonths(1).AddDays(-1), startTimes[11].AddMonths(1).AddDays(-1) };

      // Index i collects the income and cost of the month starting at startTimes[i].
      Decimal[] sumIncomes = new Decimal[12];
      Decimal[] sumCosts = new Decimal[12];
      // Unlike Refill, this scans every loaded booking row, not just those between startDate and
      // endDate. The month windows do not overlap, so a row lands in at most one bucket, and rows
      // outside the twelve months are ignored.
      foreach (BookingDialogDataSet.ColumnLogRow row in bookingDialogDataSet.ColumnLog.Rows)
      {
        for (int i = 0; i < 12; ++i)
        {
          if (row.Date >= startTimes[i] && row.Date <= timeRange[i])
          {
            sumIncomes[i] += row.IncomeAmount;
            sumCosts[i] += row.CostAmount;
          }
        }
      }



      // height is the number of pixels per 100000 of amount. The four fixed choices each map their
      // top amount to 120 pixels: 48 × 2.5, 24 × 5, 12 × 10 and 6 × 20 all equal 120. Any
      // IncomeMax outside 1 to 5 leaves height at 0, so every bar ends up zero high on the
      // baseline.
      Decimal height = 0;
      switch (settingRow.IncomeMax)
      {
        case 1:
          height = new Decimal(48);
          chartLabel.Text = "250 eFt";
          break;
        case 2:
          height = new Decimal(24);
          chartLabel.Text = "500 eFt";
          break;
        case 3:
          height = new Decimal(12);
          chartLabel.Text = "1 mFt";
          break;
        case 4:
          height = new Decimal(6);
          chartLabel.Text = "2 mFt";
          break;
        case 5:
          // The custom maximum ccc replaces the default of 500 when it is set. The formula maps
          // ccc itself to 120 pixels: ccc 500000 gives 1200 / 50 = 24, and 24 × 5 = 120. The
          // default of 500 gives a height of 24000 and a label of 0.5 from the first branch. A
          // ChartMaxValue of 0 throws DivideByZeroException, which this method does not catch.
          Decimal ccc = new Decimal(500);
          if (!settingRow.IsChartMaxValueNull())
            ccc = settingRow.ChartMaxValue;
          height = 1200 / (ccc / 10000);
          // Below 1000000 the label shows ccc divided by 1000; otherwise it shows ccc divided by
          // 1000000, using the decimal's default formatting.
          if (ccc < 1000000)
          {
            chartLabel.Text = (ccc / 1000).ToString() + " eFt";

          }
          else
          {
            chartLabel.Text = (ccc / 1000000).ToString() + " mFt";
          }
          break;
      }

      for (int i = 0; i < 12; ++i)
      {
        // Each bar's top is the baseline Y minus its pixel height, and the Height set below
        // matches it, so all bars share panelX's Y as their bottom edge. Example with IncomeMax 1:
        // income of 125000 gives 48 × 1.25 = 60 pixels, so the panel top sits 60 pixels above the
        // baseline. Convert.ToInt32 rounds a decimal to the nearest integer, with halves going to
        // even, and throws OverflowException beyond the int range.
        inPanel01.Location = new Point(inPanel01.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[0] / 100000)));
        inPanel02.Location = new Point(inPanel02.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[1] / 100000)));
        inPanel03.Location = new Point(inPanel03.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[2] / 100000)));
        inPanel04.Location = new Point(inPanel04.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[3] / 100000)));
        inPanel05.Location = new Point(inPanel05.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[4] / 100000)));
        inPanel06.Location = new Point(inPanel06.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[5] / 100000)));
        inPanel07.Location = new Point(inPanel07.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[6] / 100000)));
        inPanel08.Location = new Point(inPanel08.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[7] / 100000)));
        inPanel09.Location = new Point(inPanel09.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[8] / 100000)));
        inPanel10.Location = new Point(inPanel10.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[9] / 100000)));
        inPanel11.Location = new Point(inPanel11.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[10] / 100000)));
        inPanel12.Location = new Point(inPanel12.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumIncomes[11] / 100000)));

        inPanel01.Height = Convert.ToInt32(height * (sumIncomes[0] / 100000));
        inPanel02.Height = Convert.ToInt32(height * (sumIncomes[1] / 100000));
        inPanel03.Height = Convert.ToInt32(height * (sumIncomes[2] / 100000));
        inPanel04.Height = Convert.ToInt32(height * (sumIncomes[3] / 100000));
        inPanel05.Height = Convert.ToInt32(height * (sumIncomes[4] / 100000));
        inPanel06.Height = Convert.ToInt32(height * (sumIncomes[5] / 100000));
        inPanel07.Height = Convert.ToInt32(height * (sumIncomes[6] / 100000));
        inPanel08.Height = Convert.ToInt32(height * (sumIncomes[7] / 100000));
        inPanel09.Height = Convert.ToInt32(height * (sumIncomes[8] / 100000));
        inPanel10.Height = Convert.ToInt32(height * (sumIncomes[9] / 100000));
        inPanel11.Height = Convert.ToInt32(height * (sumIncomes[10] / 100000));
        inPanel12.Height = Convert.ToInt32(height * (sumIncomes[11] / 100000));

        // Cost bars use the same scale and baseline, so an income bar and a cost bar of equal
        // height stand for equal amounts.
        outPanel01.Location = new Point(outPanel01.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[0] / 100000)));
        outPanel02.Location = new Point(outPanel02.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[1] / 100000)));
        outPanel03.Location = new Point(outPanel03.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[2] / 100000)));
        outPanel04.Location = new Point(outPanel04.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[3] / 100000)));
        outPanel05.Location = new Point(outPanel05.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[4] / 100000)));
        outPanel06.Location = new Point(outPanel06.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[5] / 100000)));
        outPanel07.Location = new Point(outPanel07.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[6] / 100000)));
        outPanel08.Location = new Point(outPanel08.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[7] / 100000)));
        outPanel09.Location = new Point(outPanel09.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[8] / 100000)));
        outPanel10.Location = new Point(outPanel10.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[9] / 100000)));
        outPanel11.Location = new Point(outPanel11.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[10] / 100000)));
        outPanel12.Location = new Point(outPanel12.Location.X, panelX.Location.Y - Convert.ToInt32(height * (sumCosts[11] / 100000)));

        outPanel01.Height = Convert.ToInt32(height * (sumCosts[0] / 100000));
        outPanel02.Height = Convert.ToInt32(height * (sumCosts[1] / 100000));
        outPanel03.Height = Convert.ToInt32(height * (sumCosts[2] / 100000));
        outPanel04.Height = Convert.ToInt32(height * (sumCosts[3] / 100000));
        outPanel05.Height = Convert.ToInt32(height * (sumCosts[4] / 100000));
        outPanel06.Height = Convert.ToInt32(height * (sumCosts[5] / 100000));
        outPanel07.Height = Convert.ToInt32(height * (sumCosts[6] / 100000));
        outPanel08.Height = Convert.ToInt32(height * (sumCosts[7] / 100000));
        outPanel09.Height = Convert.ToInt32(height * (sumCosts[8] / 100000));
        outPanel10.Height = Convert.ToInt32(height * (sumCosts[9] / 100000));
        outPanel11.Height = Convert.ToInt32(height * (sumCosts[10] / 100000));
        outPanel12.Height = Convert.ToInt32(height * (sumCosts[11] / 100000));
      }

      // All twenty-four bars are made visible once they are sized.
      if (!isDemo)
      {
        inPanel01.Visible = inPanel02.Visible = inPanel03.Visible = inPanel04.Visible = inPanel05.Visible = inPanel06.Visible = inPanel07.Visible = inPanel08.Visible = inPanel09.Visible = inPanel10.Visible = inPanel11.Visible = inPanel12.Visible =
        outPanel01.Visible = outPanel02.Visible = outPanel03.Visible = outPanel04.Visible = outPanel05.Visible = outPanel06.Visible = outPanel07.Visible = outPanel08.Visible = outPanel09.Visible = outPanel10.Visible = outPanel11.Visible = outPanel12.Visible = true;
      }
    }
  }
}
