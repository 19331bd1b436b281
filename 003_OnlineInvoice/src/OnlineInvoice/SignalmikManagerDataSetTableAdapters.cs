/*
 * Lists the sg_szamla invoices that have no OnlineInvoice row, were issued from @StartDate on, and
 * have absolute VAT at or above @VatLimit, ordered by issue date, then number. The partner name
 * comes back as nev1, and a null adoszam comes back as an empty string.
 */
using System;
using System.Data.SqlClient;

namespace OnlineInvoice.SignalmikManagerDataSetTableAdapters
{
    public partial class CheckUnloadedSGTableAdapter : TableAdapterBase
    {
        public int Fill(SignalmikManagerDataSet.CheckUnloadedSGDataTable pTable, decimal pVatLimit, DateTime pStartDate)
        {
            return FillTable(pTable, "SELECT s.id, s.AvatarId, s.szamlaszam, p.nev AS nev1, p.cim, s.kiallitva, s.brutto, s.afa, COALESCE(p.adoszam, '') AS adoszam, s.tipus " +
                                     "FROM sg_szamla s JOIN sg_partner p ON p.id = s.vevoid " +
                                     "WHERE ABS(s.afa) >= @VatLimit AND s.kiallitva >= @StartDate AND NOT EXISTS (SELECT 1 FROM dbo.OnlineInvoice o WHERE o.SzamlaId = s.id) " +
                                     "ORDER BY s.kiallitva, s.szamlaszam",
                             new SqlParameter("@VatLimit", pVatLimit), new SqlParameter("@StartDate", pStartDate));
        }
    }
}
