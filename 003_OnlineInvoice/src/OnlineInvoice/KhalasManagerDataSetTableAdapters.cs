/*
 * Lists KH_ invoices that have no dbo.OnlineInvoice row yet, whose VAT in absolute value reaches
 * pVatLimit and which were issued on or after pStartDate, ordered by issue date and number.
 */
using System;
using System.Data.SqlClient;

namespace OnlineInvoice.KhalasManagerDataSetTableAdapters
{
    public partial class CheckUnloadedKHTableAdapter : TableAdapterBase
    {
        public int Fill(KhalasManagerDataSet.CheckUnloadedKHDataTable pTable, decimal pVatLimit, DateTime pStartDate)
        {
            // With pVatLimit 100, Afa -150 qualifies and 99 does not; a NULL Afa or Kiallitva
            // excludes the invoice, and a buyer without a tax number gets an empty Adoszam.
            return FillTable(pTable, "SELECT s.Id AS id, s.AvatarId, s.Szamlaszam AS szamlaszam, p.Nev AS nev1, p.Cim AS cim, s.Kiallitva AS kiallitva, s.Brutto AS brutto, s.Afa AS afa, " +
                                     "COALESCE(p.Adoszam, '') AS Adoszam, s.Tipus AS tipus, s.MegbizotttSzallito FROM KH_Szamla s JOIN KH_Partner p ON p.Id = s.VevoId " +
                                     "WHERE ABS(s.Afa) >= @VatLimit AND s.Kiallitva >= @StartDate AND NOT EXISTS (SELECT 1 FROM dbo.OnlineInvoice o WHERE o.SzamlaId = s.Id) " +
                                     "ORDER BY s.Kiallitva, s.Szamlaszam",
                             new SqlParameter("@VatLimit", pVatLimit), new SqlParameter("@StartDate", pStartDate));
        }
    }
}
