/*
 * Handles paying a selected engagement and the confirmation and backup steps when the budget form
 * closes or the program exits. Paying opens a BookingDialog with a sign taken from the row's
 * outstanding amount, saves a new item row through DataManager, then reloads the data set and
 * redraws the view. Closing asks the user first and runs ExecuteBackup on confirmation.
 * Budget_FormClosing and Kilepes share the forcedClosing flag, so the closing pass raised by
 * Application.Exit goes through without a second question.
 */
using System;
using System.Windows.Forms;
using Cobra.Base;

namespace FamilyBudget
{
    /// <summary>
    /// A családi költségvetés főűrlap osztálya.
    /// </summary>
    public partial class BudgetDialog : BaseForm
    {
        /// <summary>
        /// A kötelezettség fizetése gomb eseménykezelője.
        /// Ha a kiválasztott kötelezettség kintlevő összege pozitív, -1 a szorzó.
        /// </summary>
        private void engagementPayBtn_Click(object sender, EventArgs e)
        {
            // With no selected engagement there is nothing to pay, and the row reads below would
            // fail on null.
            if (engagementBrowser.CurrentRow == null) return;
            int sign = 1;
            // The cast needs the cell to hold a boxed decimal. An outstanding amount of 5000 gives
            // sign -1, while 0 or a negative amount keeps sign 1.
            if ((decimal)engagementBrowser.CurrentRow.Cells[amountOutEngageColumn.Index].Value >
                new decimal(0))
            {
                sign = -1;
            }
            // The dialog gets the sign and the first day of the calendar selection.
            BookingDialog bookingDialog = new BookingDialog(sign, monthCalendar.SelectionRange.Start.Date);
            EngagementDialogDataSet.EngagementItemRow newEngagementItem;
            if (bookingDialog.ShowDialog() == DialogResult.OK)
            {
                newEngagementItem = engagementDialogDataSet.EngagementItem.NewEngagementItemRow();
                newEngagementItem.EngagementId = (int)engagementBrowser.CurrentRow.Cells[idEngagementColumn.Index].Value;
                newEngagementItem.PaidDate = bookingDialog.Date;
                newEngagementItem.PaidAmount = bookingDialog.Amount;
                // The engagement id is read again from the current row and passed beside the new
                // row.
                DataManager.SaveEngagementItemRow(newEngagementItem,
                    (int)engagementBrowser.CurrentRow.Cells[idEngagementColumn.Index].Value);
                // The reloaded data set replaces the old reference so that Refill shows the saved
                // payment.
                engagementDialogDataSet = DataManager.LoadEngagement(engagementDialogDataSet);
                Refill();
            }
        }

        /// <summary>
        /// A label3_Click.
        /// </summary>
        private void label3_Click(object sender, EventArgs e)
        {

        }

        private void label4_Click(object sender, EventArgs e)
        {

        }

        private void loanBrowser_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {

        }


        private void splitContainer1_SplitterMoved(object sender, SplitterEventArgs e)
        {

        }
   

        private void rovatLogSubBrowser_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {

        }

        /// <summary>
        /// A Budget_FormClosing.
        /// </summary>
        private void Budget_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A built-in form only closes itself, and the backup runs before the close is allowed.
            if (mIsBuiltIn)
            {
                if (CMessageBox.Show("CSaládi költségvetés ablakot bezárni?", "Ablak bezárása",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) == DialogResult.Yes)
                {
                    ExecuteBackup();
                    e.Cancel = false;
                }
                else
                {
                    e.Cancel = true;
                }
            }
            else
            {
                // When forcedClosing is set, the user has already confirmed, so the close proceeds
                // without asking again.
                if (forcedClosing) return;
                if (CMessageBox.Show("Valóban ki akar lépni?", "Program bezárása", MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question) == DialogResult.No)
                {
                    e.Cancel = true;
                }
                else
                {
                    ExecuteBackup();
                    // The flag is set before Application.Exit, so the closing event that Exit
                    // raises returns early at the check above.
                    forcedClosing = true;
                    Application.Exit();
                }
            }
        }

        /// <summary>
        /// A Kilepes.
        /// </summary>
        private bool Kilepes()
        {
            // Returns true when the user declines the exit. It returns false when closing is
            // already under way or after the backup and exit have started.
            if (forcedClosing) return false;
            if (CMessageBox.Show("Valóban ki akar lépni?", "Program bezárása", MessageBoxButtons.YesNo,
                    MessageBoxIcon.Question) == DialogResult.No)
            {
                return true;
            }
            else
            {
                ExecuteBackup();
                forcedClosing = true;
                Application.Exit();
                return false;
            }
        }

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            // components can be null when the form holds no designer components.
            if(disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
