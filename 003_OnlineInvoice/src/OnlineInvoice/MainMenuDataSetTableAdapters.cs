/*
 * Adapter with no queries; it has only the inherited connection, transaction and clearing
 * settings.
 */
namespace OnlineInvoice.MainMenuDataSetTableAdapters
{
    public class OnlineInvoiceTableAdapter : TableAdapterBase
    {
    }
}
