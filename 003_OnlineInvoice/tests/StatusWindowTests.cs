/*
 * Tests of the invoice status window, a CheckStatusForm. Each test first sets up rows with
 * StandIns (Queue, Send, Execute), then opens the form for a product code through StandIns.OnForm.
 * It compares the returned list with the expected message texts. Inside the action, a grid row is
 * picked with StandIns.Select by grid name, column and value, and a handler is then run by name
 * with StandIns.Call. The handler therefore works on the row selected just before it. Afterwards
 * the stored rows are read back through StandIns.Newest, Items and Scalar.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace OnlineInvoice.Tests
{
    /// <summary>
    /// The status window's jobs on "Adatok" (the queued and sent invoices) and its tax-number checks
    /// </summary>
    public class StatusWindowTests
    {
        [Fact]
        public void ResendSendsAQueuedInvoiceOnce()
        {
            // Invoice 202 starts with no transaction id, so the first upload in the loop is
            // allowed.
            StandIns.Queue("MP", 202, "MP-2025/0002");
            List<string> boxes = StandIns.OnForm("MP", form =>
            {
                // Two rounds on the same row. The first asks for confirmation and succeeds. The
                // second is refused because the row now has a transaction id, and it shows no
                // confirmation question, as the three expected texts require.
                for (int i = 0; i < 2; i++)
                {
                    StandIns.Select(form, "Browser", "SzamlaId", 202);
                    StandIns.Call(form, "uploadBtn_Click");
                }
            });
            Assert.Equal(new[] { "Számla feltöltés művelet indulhat?", "A művelet sikeresen befejeződött.",
                                 "Csak még online nem feladott számla (nincs Trakzakció ID) tölthető fel." }, boxes);
            // The newest row for 202 must be DONE with a CREATE operation in its response XML,
            // which shows that only the first round sent the invoice.
            OnlineInvoiceDataSet.OnlineInvoiceRow row = StandIns.Newest(202);
            Assert.Equal((int)NavStatus.DONE, row.NavStatus);
            Assert.Contains("<invoiceOperation>CREATE<", row.TokenPesponseXml);
        }

        [Fact]
        public void StatusQueryAddsAnItemOnlyWhenTheStatusChanged()
        {
            OnlineInvoiceDataSet.OnlineInvoiceRow row = StandIns.Send("KH", 302, "KH-2025/0002");
            // Sets the sent invoice and its items back to RECEIVED, so a status query is allowed
            // again. The refusal text below allows the query only for RECEIVED and PROCESSIG.
            StandIns.Execute("UPDATE OnlineInvoice SET NavStatus = 0, NavStatusText = 'RECEIVED' WHERE Id = @p0", row.Id);
            StandIns.Execute("UPDATE OnlineInvoiceItem SET NavStatus = 0, NavStatusText = 'RECEIVED' WHERE OnlineInvoiceId = @p0", row.Id);
            string itemXml = null;
            List<string> boxes = StandIns.OnForm("KH", form =>
            {
                // The first query moves the invoice from RECEIVED to DONE. The second finds DONE
                // and is refused, which is the one box expected.
                for (int i = 0; i < 2; i++)
                {
                    StandIns.Select(form, "Browser", "SzamlaId", 302);
                    StandIns.Call(form, "queryStatusBtn_Click");
                }
                StandIns.Select(form, "Browser", "SzamlaId", 302);
                // Picks the item that the first query stored as DONE, whose XML
                // queryInvoiceStatusBtn_Click puts into xmlTextBox.
                StandIns.Select(form, "itemBrowser", "NavStatus", (int)NavStatus.DONE);
                StandIns.Call(form, "queryInvoiceStatusBtn_Click");
                itemXml = StandIns.Field<TextBox>(form, "xmlTextBox").Text;
            });
            Assert.Equal(new[] { "Csak RECEIVED és PROCESSIG státuszhoz értelmezett a feldolgozás ereményének lekérdezése" }, boxes);
            Assert.Equal((int)NavStatus.DONE, StandIns.Newest(302).NavStatus);
            // Two items: the one from Send plus the one added by the query that changed the
            // status. The refused query added none.
            Assert.Equal(2L, StandIns.Items(row.Id));
            Assert.Contains("<invoiceStatus>DONE</invoiceStatus>", itemXml);
            StandIns.Host("status", row.TransactionId, "302");
            // The count must stay 2 after the StandIns.Host call too.
            Assert.Equal(2L, StandIns.Items(row.Id));
        }

        [Fact]
        public void DeleteTakesOnlyARowWithoutTransactionId()
        {
            StandIns.Queue("SG", 901, "DEL-1");
            StandIns.Queue("SG", 902, "DEL-2");
            // Giving 902 a transaction id makes it a sent invoice, which delete must refuse, while
            // 901 stays deletable.
            StandIns.Execute("UPDATE OnlineInvoice SET TransactionId = @p0 WHERE SzamlaId = @p1", "T902", 902);
            List<string> boxes = StandIns.OnForm("SG", form =>
            {
                // 902 goes first so its refusal is boxes[0], and the success text for 901 is the
                // last box. Any boxes in between are not checked.
                foreach (int id in new[] { 902, 901 })
                {
                    StandIns.Select(form, "Browser", "SzamlaId", id);
                    StandIns.Call(form, "Browser_RecDeleteCommand");
                }
            });
            Assert.Equal("Csak még online nem feladott számla (nincs Trakzakció ID) törölhető.", boxes[0]);
            Assert.StartsWith("A tétel törölve.", boxes.Last());
            Assert.Equal(0L, Convert.ToInt64(StandIns.Scalar("SELECT COUNT(*) FROM OnlineInvoice WHERE SzamlaId = @p0", 901)));
            Assert.Equal(1L, Convert.ToInt64(StandIns.Scalar("SELECT COUNT(*) FROM OnlineInvoice WHERE SzamlaId = @p0", 902)));
        }

        [Fact]
        public void FiltersByVoucherNumberStatusAndPeriod()
        {
            StandIns.Queue("SG", 911, "FLT-1");
            StandIns.Queue("SG", 912, "FLT-2");
            // Only 912 changes status. By the expectations below, its status must be the one that
            // the DONE filters match.
            StandIns.Execute("UPDATE OnlineInvoice SET NavStatus = @p0 WHERE SzamlaId = @p1", 2, 912);
            List<string> found = new List<string>();
            StandIns.OnForm("SG", form =>
            {
                StandIns.Field<TextBox>(form, "voucherNumTextEdit").Text = "FLT";
                // Without DONE, only FLT-1 is listed. The DONE status filter then lists only
                // FLT-2, all uploads list both, and a period of tomorrow alone lists neither,
                // which gives the empty string.
                StandIns.Field<RadioButton>(form, "withoutDONECheckBox").Checked = true;
                found.Add(Refill(form));
                StandIns.Field<RadioButton>(form, "statusRadioBtn").Checked = true;
                StandIns.Field<ComboBox>(form, "statusCombo").SelectedValue = (int)NavStatus.DONE;
                found.Add(Refill(form));
                StandIns.Field<RadioButton>(form, "allUploadRadioBtn").Checked = true;
                found.Add(Refill(form));
                StandIns.Field<Cobra.Custom.DateEdit>(form, "fromDateEdit").Value = DateTime.Today.AddDays(1);
                StandIns.Field<Cobra.Custom.DateEdit>(form, "toDateEdit").Value = DateTime.Today.AddDays(1);
                found.Add(Refill(form));
            });
            Assert.Equal(new[] { "FLT-1", "FLT-2", "FLT-1 FLT-2", "" }, found);
        }

        [Fact]
        public void ShowsTheSentXmlAndTheLog()
        {
            OnlineInvoiceDataSet.OnlineInvoiceRow row = StandIns.Send("SG", 102, "SG-2025/0002");
            StandIns.Execute("UPDATE OnlineInvoiceItem SET StatusLog = @p0 WHERE OnlineInvoiceId = @p1", "Tétel üzenete", row.Id);
            // Invoice 921 is queued with no item, so it has no log to show.
            StandIns.Queue("SG", 921, "LOG-1");
            List<string> shown = new List<string>();
            StandIns.OnForm("SG", form =>
            {
                // Both buttons act on invoice 102. xmlTextBox is read after each one, so shown[0]
                // is the sent invoice XML and shown[1] is the response log.
                foreach (string button in new[] { "showSzamlaXmlBtn_Click", "showResponseLog_Click" })
                {
                    StandIns.Select(form, "Browser", "SzamlaId", 102);
                    StandIns.Call(form, button);
                    shown.Add(StandIns.Field<TextBox>(form, "xmlTextBox").Text);
                }
                // errorCodeTextBox follows the selected row without any handler call. It shows the
                // item log of 102, then an empty text for 921.
                shown.Add(StandIns.Field<TextBox>(form, "errorCodeTextBox").Text);
                StandIns.Select(form, "Browser", "SzamlaId", 921);
                shown.Add(StandIns.Field<TextBox>(form, "errorCodeTextBox").Text);
            });
            Assert.Contains("<invoiceNumber>SG-2025/0002</invoiceNumber>", shown[0]);
            Assert.Contains("<invoiceStatus>DONE</invoiceStatus>", shown[1]);
            Assert.Equal(new[] { "Tétel üzenete", "" }, shown.Skip(2));
        }

        [Fact]
        public void ChecksOneTaxNumber()
        {
            List<string> boxes = StandIns.OnForm("SG", form =>
            {
                // The first number must be accepted with the name of the registered taxpayer, and
                // the second must be rejected, each in one box.
                foreach (string taxNumber in new[] { "87654321-2-13", "27182810" })
                {
                    StandIns.Field<TextBox>(form, "adoszamTextBox").Text = taxNumber;
                    StandIns.Call(form, "checkTaxnumber1Btn_Click");
                }
            });
            Assert.Equal(new[] { "Érvényes adószám. NAV szerint nyilvántartott adóalany neve:" + Environment.NewLine + "Vevő Bt.", "Érvénytelen adószám" }, boxes);
        }

        /// <summary>
        /// The same partners and results are expected for each of the four product codes.
        /// </summary>
        [Theory]
        [InlineData("SG")]
        [InlineData("MP")]
        [InlineData("KH")]
        [InlineData("CX")]
        public void ChecksThePartnersTaxNumbersInANameRange(string pProduct)
        {
            string results = null;
            StandIns.OnForm(pProduct, form =>
            {
                StandIns.Field<ToolStripTextBox>(form, "fromLetterTextBox").Text = "B";
                StandIns.Field<ToolStripTextBox>(form, "toLetterTextBox").Text = "V";
                StandIns.Call(form, "taxBrowser_RecRefreshCommand");
                // Each row becomes its name, ResultStatus and NavName. An empty NavName leaves a
                // trailing space before the comma, as the -1 rows in the expectation show.
                results = string.Join(", ", StandIns.Field<CheckTaxnumberDataSet>(form, "checkTaxnumberDataSet").CheckTaxnumber.Rows.Cast<CheckTaxnumberDataSet.CheckTaxnumberRow>().Select(r => r.Nev + " " + r.ResultStatus + " " + r.NavName));
            });
            Assert.Equal("Bükk Építő Zrt. -1 , Delta Szerviz Kft. -1 , Minta Szolgáltató Kft. 2 Minta Szolgáltató Kft., Vevő Bt. 2 Vevő Bt.", results);
        }

        /// <summary>
        /// Runs the form's Refill, then joins the voucher numbers of the loaded rows with spaces.
        /// The numbers are sorted first, so the grid order does not matter. If no row is loaded,
        /// the result is the empty string.
        /// </summary>
        private static string Refill(CheckStatusForm pForm)
        {
            StandIns.Call(pForm, "Refill");
            return string.Join(" ", StandIns.Field<CheckStatusFormDataSet>(pForm, "checkStatusFormDataSet").OnlineInvoice.Rows.Cast<CheckStatusFormDataSet.OnlineInvoiceRow>().Select(r => r.Szamlaszam).OrderBy(n => n));
        }
    }
}
