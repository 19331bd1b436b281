/*
 * Loads the status window's invoice and invoice-item tables from dbo.OnlineInvoice and
 * dbo.OnlineInvoiceItem through FillTable. The two Fill methods share StatusFilter and
 * StatusParameters, so for the same status and period the items loaded belong to the invoices that
 * match. The item query has no voucher-number condition, however. Both adapters can also load by
 * SzamlaId.
 */
using System;
using System.Data.SqlClient;
using System.Linq;

namespace OnlineInvoice.CheckStatusFormDataSetTableAdapters
{
    public class OnlineInvoiceTableAdapter : TableAdapterBase
    {
        /// <summary>
        /// NavStatus is selected twice, once aliased StatusIcon, which gives a second column with
        /// the same value; the trailing space lets the WHERE part be appended.
        /// </summary>
        private const string select = "SELECT [Id], [SzamlaId], [Createddate], [Server], [Catalog], [Szamlaszam], [Nev], [TransactionId], [NavStatusText], [NavStatus] AS [StatusIcon], [NavStatus], " +
                                      "[ResponseLog], [TokenPesponseXml], [ManageInvoiceResponseXml], [SzamlaXml], [InvoiceXmlType] FROM [dbo].[OnlineInvoice] ";

        /// <summary>
        /// pStatus: -9 mind, -1 ami még nem DONE, egyébként az adott NavStatus; az időszak a felvétel napja szerint
        /// </summary>
        public int Fill(CheckStatusFormDataSet.OnlineInvoiceDataTable dataTable, string pVoucherNumFilter, int pStatus, DateTime pFrom, DateTime pTo)
        {
            // The voucher filter is used as a LIKE pattern as given, so the caller supplies any %
            // wildcards; "%" alone matches every invoice number.
            return FillTable(dataTable, select + "WHERE [Szamlaszam] LIKE @VoucherNum AND " + StatusFilter + " ORDER BY [Createddate] DESC",
                             StatusParameters(pStatus, pFrom, pTo).Concat(new SqlParameter[] { new SqlParameter("@VoucherNum", pVoucherNumFilter) }).ToArray());
        }

        public int FillBySzamlaId(CheckStatusFormDataSet.OnlineInvoiceDataTable dataTable, int pSzamlaId)
        {
            // Only SzamlaId restricts this load; status and period are not applied.
            return FillTable(dataTable, select + "WHERE [SzamlaId] = @SzamlaId ORDER BY [Createddate] DESC", new SqlParameter("@SzamlaId", pSzamlaId));
        }

        internal const string StatusFilter = "(@Status = -9 OR (@Status = -1 AND ([NavStatus] IS NULL OR [NavStatus] <> @Done)) OR [NavStatus] = @Status) " +
                                             "AND [Createddate] >= @From AND [Createddate] < @To";

        internal static SqlParameter[] StatusParameters(int pStatus, DateTime pFrom, DateTime pTo)
        {
            // Both dates are cut to midnight and the end is moved one day on, so the whole last
            // day is included: pFrom at 10:30 on day D and pTo at 08:00 on day E select from D
            // 00:00 up to, but not including, E+1 00:00.
            return new SqlParameter[] { new SqlParameter("@Status", pStatus),
                                        new SqlParameter("@Done", (int)NavStatus.DONE),
                                        new SqlParameter("@From", pFrom.Date),
                                        new SqlParameter("@To", pTo.Date.AddDays(1)) };
        }
    }

    public class OnlineInvoiceItemTableAdapter : TableAdapterBase
    {
        /// <summary>
        /// The select ends inside an open IN subquery on OnlineInvoice; each Fill appends its
        /// condition and the closing parenthesis.
        /// </summary>
        private const string select = "SELECT [Id], [OnlineInvoiceId], [Timestemp], [NavStatus], [NavStatusText], [FunkCode], [StatusLog], [RequestId], [ErrorCode], [PesponseXml] " +
                                      "FROM [dbo].[OnlineInvoiceItem] WHERE [OnlineInvoiceId] IN (SELECT [Id] FROM [dbo].[OnlineInvoice] WHERE ";

        /// <summary>
        /// A tételek a szűrésnek megfelelő számlákéi (ugyanaz a státusz és időszak, mint az OnlineInvoiceTableAdapter.Fill-ben)
        /// </summary>
        public int Fill(CheckStatusFormDataSet.OnlineInvoiceItemDataTable dataTable, int pStatus, DateTime pFrom, DateTime pTo)
        {
            return FillTable(dataTable, select + OnlineInvoiceTableAdapter.StatusFilter + ") ORDER BY [Id]",
                             OnlineInvoiceTableAdapter.StatusParameters(pStatus, pFrom, pTo));
        }

        public int FillBySzamlaId(CheckStatusFormDataSet.OnlineInvoiceItemDataTable dataTable, int pSzamlaId)
        {
            // SzamlaId here is the OnlineInvoice column inside the subquery, so the items of every
            // OnlineInvoice row with that SzamlaId are loaded.
            return FillTable(dataTable, select + "[SzamlaId] = @SzamlaId) ORDER BY [Id]", new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public class GetMegbizotttSzallitoTableAdapter : TableAdapterBase
    {
    }
}
