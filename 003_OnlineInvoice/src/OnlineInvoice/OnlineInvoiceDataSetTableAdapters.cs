/*
 * Adapters over the upload log: the OnlineInvoice rows of an invoice, their OnlineInvoiceItem
 * status entries, and per-product checks of an invoice's VAT and upload state. All of them run
 * through the base FillTable and UpdateTable. The check adapters share one query, and each
 * subclass's constructor fixes the invoice table it reads.
 */
using System.Data.SqlClient;

namespace OnlineInvoice.OnlineInvoiceDataSetTableAdapters
{
    public class OnlineInvoiceTableAdapter : TableAdapterBase
    {
        /// <summary>
        /// A számla feltöltési sorai, a legutóbbi elöl
        /// </summary>
        public int Fill(OnlineInvoiceDataSet.OnlineInvoiceDataTable dataTable, int pSzamlaId)
        {
            // Sorted newest first by Createddate, with Id breaking ties, so row 0 is the latest
            // upload of the invoice; an invoice that was never queued gives an empty table.
            return FillTable(dataTable, "SELECT [Id], [SzamlaId], [SzamlaAvatarId], [Szamlaszam], [Nev], [Server], [Catalog], [Createddate], [InvoiceXmlType], [TransactionId], [NavStatus], [NavStatusText], " +
                                        "[ResponseLog], [TokenPesponseXml], [ManageInvoiceResponseXml], [SzamlaXml] FROM [dbo].[OnlineInvoice] WHERE [SzamlaId] = @SzamlaId ORDER BY [Createddate] DESC, [Id] DESC",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }

        public int Update(OnlineInvoiceDataSet.OnlineInvoiceDataTable dataTable)
        {
            // Only the response columns are written back, matched on Id. No INSERT is given, so
            // rows added to the table can't be saved through this method.
            return UpdateTable(dataTable, null, "UPDATE [dbo].[OnlineInvoice] SET [TransactionId] = @TransactionId, [NavStatus] = @NavStatus, [NavStatusText] = @NavStatusText, [ResponseLog] = @ResponseLog, " +
                                                "[TokenPesponseXml] = @TokenPesponseXml, [ManageInvoiceResponseXml] = @ManageInvoiceResponseXml, [SzamlaXml] = @SzamlaXml WHERE [Id] = @Id");
        }
    }

    public class OnlineInvoiceItemTableAdapter : TableAdapterBase
    {
        public int Update(OnlineInvoiceDataSet.OnlineInvoiceItemDataTable dataTable)
        {
            // Insert only: each new item row is appended as a status entry, and changed rows have
            // no command.
            return UpdateTable(dataTable, "INSERT INTO [dbo].[OnlineInvoiceItem] ([OnlineInvoiceId], [Timestemp], [NavStatus], [NavStatusText], [FunkCode], [StatusLog], [RequestId], [ErrorCode], [PesponseXml]) " +
                                          "VALUES (@OnlineInvoiceId, @Timestemp, @NavStatus, @NavStatusText, @FunkCode, @StatusLog, @RequestId, @ErrorCode, @PesponseXml)", null);
        }
    }

    public class CheckLastStatusTableAdapter : TableAdapterBase
    {
        /// <summary>
        /// Az utolsó tétel státusza az első sorban
        /// </summary>
        public int Fill(OnlineInvoiceDataSet.CheckLastStatusDataTable dataTable, int pOnlineInvoiceId)
        {
            // Every item of the upload comes back with the highest Id first, so the latest status
            // is row 0; an upload with no items gives an empty table.
            return FillTable(dataTable, "SELECT [NavStatus] FROM [dbo].[OnlineInvoiceItem] WHERE [OnlineInvoiceId] = @OnlineInvoiceId ORDER BY [Id] DESC",
                             new SqlParameter("@OnlineInvoiceId", pOnlineInvoiceId));
        }
    }

    /// <summary>
    /// A termék számlájának ÁFA-ja, és hogy felvették-e már feltöltésre (UpLoaded: a sorok száma), milyen státusszal
    /// </summary>
    public class CheckInvoiceTableAdapter : TableAdapterBase
    {
        private readonly string select;

        protected CheckInvoiceTableAdapter(string pInvoiceTable)
        {
            // UpLoaded counts the invoice's OnlineInvoice rows. NavStatus is taken from the row
            // with the highest Id and is -1 when there is none, so an invoice never queued reads
            // UpLoaded 0 and NavStatus -1. StornoDoneId is always 0. An unknown Id yields no row.
            select = "SELECT sz.[Afa], (SELECT COUNT(*) FROM [dbo].[OnlineInvoice] o WHERE o.[SzamlaId] = sz.[Id]) AS [UpLoaded], " +
                     "COALESCE((SELECT o.[NavStatus] FROM [dbo].[OnlineInvoice] o WHERE o.[Id] = (SELECT MAX(l.[Id]) FROM [dbo].[OnlineInvoice] l WHERE l.[SzamlaId] = sz.[Id])), -1) AS [NavStatus], " +
                     "0 AS [StornoDoneId] FROM [dbo].[" + pInvoiceTable + "] sz WHERE sz.[Id] = @SzamlaId";
        }

        protected int FillInvoice(System.Data.DataTable dataTable, int pSzamlaId)
        {
            return FillTable(dataTable, select, new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public class CheckSignalInvoiceTableAdapter : CheckInvoiceTableAdapter
    {
        /// <summary>
        /// Each subclass fixes its invoice table and exposes a Fill typed to its own DataTable.
        /// </summary>
        public CheckSignalInvoiceTableAdapter() : base("sg_szamla") { }

        public int Fill(OnlineInvoiceDataSet.CheckSignalInvoiceDataTable dataTable, int pSzamlaId)
        {
            return FillInvoice(dataTable, pSzamlaId);
        }
    }

    public class CheckMediInvoiceTableAdapter : CheckInvoiceTableAdapter
    {
        public CheckMediInvoiceTableAdapter() : base("MP_Szamla") { }

        public int Fill(OnlineInvoiceDataSet.CheckMediInvoiceDataTable dataTable, int pSzamlaId)
        {
            return FillInvoice(dataTable, pSzamlaId);
        }
    }

    public class CheckKhalasInvoiceTableAdapter : CheckInvoiceTableAdapter
    {
        public CheckKhalasInvoiceTableAdapter() : base("KH_Szamla") { }

        public int Fill(OnlineInvoiceDataSet.CheckKhalasInvoiceDataTable dataTable, int pSzamlaId)
        {
            return FillInvoice(dataTable, pSzamlaId);
        }
    }

    public class CheckLorlaliaInvoiceTableAdapter : CheckInvoiceTableAdapter
    {
        public CheckLorlaliaInvoiceTableAdapter() : base("CX_Szamla") { }

        public int Fill(OnlineInvoiceDataSet.CheckLorlaliaInvoiceDataTable dataTable, int pSzamlaId)
        {
            return FillInvoice(dataTable, pSzamlaId);
        }
    }
}
