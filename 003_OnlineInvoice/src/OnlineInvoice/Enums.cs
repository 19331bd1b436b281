namespace OnlineInvoice
{
    /// <summary>
    /// A NAV felé küldött művelet (az OnlineSzamla.ManageInvoiceOperationType sorrendjében)
    /// </summary>
    public enum OperationType
    {
        CREATE = 0,
        MODIFY = 1,
        STORNO = 2
    }

    /// <summary>
    /// A számla InvoiceXmlType értéke helyesbítő és sztornó számlánál
    /// </summary>
    public enum NavInvoiceOperationType
    {
        MODIFY = 3,
        STORNO = 4
    }

    /// <summary>
    /// SG=0, MP=1, KH=2, CX=3 (CreateOnlineInvoiceToNav.GetProductId)
    /// </summary>
    public enum ProductType
    {
        Signalmik = 0,
        Medi = 1,
        Khalas = 2,
        Drarovel = 3
    }

    public enum Products
    {
        GSzamla = 0,
        Fvas = 1,
        KUF = 2,
        Cobra = 3
    }

    /// <summary>
    /// A NAV feldolgozási státusz (invoiceStatus), az OnlineInvoice.NavStatus oszlop értéke
    /// </summary>
    public enum NavStatus
    {
        RECEIVED = 0,
        PROCESSING = 1,
        DONE = 2,
        ABORTED = 3,
        ERROR = 4
    }

    /// <summary>
    /// Ugyanaz a számozás, mint a NavStatus
    /// </summary>
    public enum OnlineSzamlaStatusa
    {
        SendedSuccessfully = NavStatus.RECEIVED,
        InProcessing = NavStatus.PROCESSING,
        Ready = NavStatus.DONE,
        Cancelled = NavStatus.ABORTED,
        SendingError = NavStatus.ERROR
    }
}
