using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Cobra.Custom;
using Xunit;

namespace OnlineInvoice.Tests
{
    /// <summary>
    /// "Feltöltetlen számlák" of the status window: the product's unsent invoices over the VAT limit and "Online feltöltés"
    /// (IsNavFinalized -> Create -> SendOnlineInvoice). Example invoices: x01 over the limit to a buyer the service knows,
    /// x02 under the limit, x03 to a buyer it does not know, x04 the storno of x01, x05 to a private buyer.
    /// </summary>
    public class UploadTests
    {
        [Theory]
        [InlineData("SG", 100)]
        [InlineData("MP", 200)]
        [InlineData("KH", 300)]
        [InlineData("CX", 400)]
        public void OnlineUploadSendsTheListedInvoice(string pProduct, int pIds)
        {
            List<int> listed = null, left = null;
            List<string> boxes = StandIns.OnForm(pProduct, form =>
            {
                CBrowserGrid grid = StandIns.Field<CBrowserGrid>(form, "uploadedBrowser");
                listed = Ids(grid);
                foreach (int id in new[] { pIds + 1, pIds + 4 })
                {
                    StandIns.Select(form, "uploadedBrowser", "Id", id);
                    StandIns.Call(form, "uploadingBtn_Click");
                }
                left = Ids(grid);
            });
            Assert.Equal(new[] { pIds + 1, pIds + 3, pIds + 4 }, listed);
            Assert.Equal(new[] { pIds + 3 }, left);
            Assert.Equal(2, boxes.Count(b => b == "Számla online feltöltése sikeresen elindult"));
            foreach (int id in new[] { pIds + 1, pIds + 4 })
            {
                OnlineInvoiceDataSet.OnlineInvoiceRow row = StandIns.Newest(id);
                Assert.False(row.IsTransactionIdNull());
                Assert.Equal("DONE", row.NavStatusText);
                Assert.Equal((int)NavStatus.DONE, row.NavStatus);
                Assert.Contains("<InvoiceData", row.SzamlaXml);
                Assert.Contains(id == pIds + 1 ? "<invoiceOperation>CREATE<" : "<invoiceOperation>STORNO<", row.TokenPesponseXml);
                Assert.Equal(1L, StandIns.Items(row.Id));
            }
        }

        private static int Id(DataGridViewRow pRow)
        {
            return (int)((DataRowView)pRow.DataBoundItem)["Id"];
        }

        private static List<int> Ids(DataGridView pGrid)
        {
            return pGrid.Rows.Cast<DataGridViewRow>().Select(Id).OrderBy(i => i).ToList();
        }
    }
}
