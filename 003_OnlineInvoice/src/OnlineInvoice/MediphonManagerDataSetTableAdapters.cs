/*
 * Lists the MP_ invoices that have no OnlineInvoice row yet, were issued on or after @StartDate,
 * and carry VAT of at least @VatLimit in absolute value. So a credit note with Afa -150 passes a
 * limit of 100. A missing buyer tax number comes back as an empty string, and rows are ordered by
 * issue date, then number.
 */
using System;
using System.Data.SqlClient;

namespace OnlineInvoice.MediphonManagerDataSetTableAdapters
{
    public partial class CheckUnloadedMPTableAdapter : TableAdapterBase
    {
        public int Fill(MediphonManagerDataSet.CheckUnloadedMPDataTable pTable, decimal pVatLimit, DateTime pStartDate)
        {
            return FillTable(pTable, "SELECT s.Id, s.AvatarId, s.Szamlaszam, p.Nev, p.Cim AS cim, s.Kiallitva, s.Brutto, s.Afa, COALESCE(p.Adoszam, '') AS Adoszam, s.Tipus " +
                                     "FROM MP_Szamla s JOIN MP_Partner p ON p.Id = s.VevoId " +
                                     "WHERE ABS(s.Afa) >= @VatLimit AND s.Kiallitva >= @StartDate AND NOT EXISTS (SELECT 1 FROM dbo.OnlineInvoice o WHERE o.SzamlaId = s.Id) " +
                                     "ORDER BY s.Kiallitva, s.Szamlaszam",
                             new SqlParameter("@VatLimit", pVatLimit), new SqlParameter("@StartDate", pStartDate));
        }
    }
}
