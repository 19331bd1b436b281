/*
 * Gives TableAdapterBase.UpdateTable an INSERT into dbo.OnlineInvoice for the
 * CreateOnlineInvoiceDataSet table, with null as its last argument; columns not listed, such as
 * NavStatus and TransactionId, are not written.
 */
namespace OnlineInvoice.CreateOnlineInvoiceDataSetTableAdapters
{
    public class OnlineInvoiceTableAdapter : TableAdapterBase
    {
        public int Update(CreateOnlineInvoiceDataSet.OnlineInvoiceDataTable dataTable)
        {
            return UpdateTable(dataTable, "INSERT INTO [dbo].[OnlineInvoice] ([SzamlaId], [SzamlaAvatarId], [Szamlaszam], [Nev], [Server], [Catalog], [Createddate], [InvoiceXmlType]) " +
                                          "VALUES (@SzamlaId, @SzamlaAvatarId, @Szamlaszam, @Nev, @Server, @Catalog, @Createddate, @InvoiceXmlType)", null);
        }
    }
}
