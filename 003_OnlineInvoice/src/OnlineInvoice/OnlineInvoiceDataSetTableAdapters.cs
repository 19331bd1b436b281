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
            return FillTable(dataTable, "SELECT [Id], [SzamlaId], [SzamlaAvatarId], [Szamlaszam], [Nev], [Server], [Catalog], [Createddate], [InvoiceXmlType], [TransactionId], [NavStatus], [NavStatusText], " +
                                        "[ResponseLog], [TokenPesponseXml], [ManageInvoiceResponseXml], [SzamlaXml] FROM [dbo].[OnlineInvoice] WHERE [SzamlaId] = @SzamlaId ORDER BY [Createddate] DESC, [Id] DESC",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }

        public int Update(OnlineInvoiceDataSet.OnlineInvoiceDataTable dataTable)
        {
            return UpdateTable(dataTable, null, "UPDATE [dbo].[OnlineInvoice] SET [TransactionId] = @TransactionId, [NavStatus] = @NavStatus, [NavStatusText] = @NavStatusText, [ResponseLog] = @ResponseLog, " +
                                                "[TokenPesponseXml] = @TokenPesponseXml, [ManageInvoiceResponseXml] = @ManageInvoiceResponseXml, [SzamlaXml] = @SzamlaXml WHERE [Id] = @Id");
        }
    }

    public class OnlineInvoiceItemTableAdapter : TableAdapterBase
    {
        public int Update(OnlineInvoiceDataSet.OnlineInvoiceItemDataTable dataTable)
        {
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
            return FillTable(dataTable, "SELECT [NavStatus] FROM [dbo].[OnlineInvoiceItem] WHERE [OnlineInvoiceId] = @OnlineInvoiceId ORDER BY [Id] DESC",
                             new SqlParameter("@OnlineInvoiceId", pOnlineInvoiceId));
        }
    }
}
