/*
 * Runs the same queries as for the KH_ invoices against the CX_ tables. Five adapters load one
 * invoice's header, lines, buyer, seller and VAT rows by Id, and a sixth lists invoices not yet in
 * dbo.OnlineInvoice. The header also carries CurrencyId and CurrencyRate.
 */
using System;
using System.Data.SqlClient;

namespace OnlineInvoice.LorlaliaManagerDataSetTableAdapters
{
    public partial class SzamlaFejTableAdapter : TableAdapterBase
    {
        public int Fill(LorlaliaManagerDataSet.SzamlaFejDataTable pTable, int pSzamlaId)
        {
            // VoucherNum and InvoiceDate are aliased to Szamlaszam and Kiallitva, the names the
            // KH_ header uses. ModificationIndex counts CX_Szamla rows with the same
            // EredetiSzamlaszam and an Id up to this one: 1 for the first invoice of a chain, and
            // 0 when EredetiSzamlaszam is NULL.
            return FillTable(pTable, "SELECT s.Bankszamla, v.Adoszam, s.VoucherNum AS Szamlaszam, s.InvoiceDate AS Kiallitva, s.Teljesitve, s.Fizhi, s.Netto, s.Afa, s.Brutto, s.CurrencyId, s.CurrencyRate, " +
                                     "s.EredetiSzamlaszam, s.OnlineInvoiveId, s.EredetiTetelszam, (SELECT COUNT(*) FROM CX_Szamla m WHERE m.EredetiSzamlaszam = s.EredetiSzamlaszam AND m.Id <= s.Id) AS ModificationIndex FROM CX_Szamla s JOIN CX_Partner v ON v.Id = s.VevoId WHERE s.Id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaTetelTableAdapter : TableAdapterBase
    {
        public int Fill(LorlaliaManagerDataSet.SzamlaTetelDataTable pTable, int pSzamlaId)
        {
            return FillTable(pTable, "SELECT SzjSzam, SzJ, Megnevezes, Mennyiseg, Megys, Egysegar, Netto, Afakulcs, Afa, Brutto FROM CX_SzamlaTetel WHERE SzamlaId = @SzamlaId ORDER BY Id",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaVevoTableAdapter : TableAdapterBase
    {
        public int Fill(LorlaliaManagerDataSet.SzamlaVevoDataTable pTable, int pSzamlaId)
        {
            // The inner join returns no row when the invoice's VevoId has no CX_Partner.
            return FillTable(pTable, "SELECT p.Nev, p.Irszam, p.Varos, p.Kozterulet, p.KozteruletJelleg, p.Hazszam, p.Epulet, p.Lepcsohaz, p.Emelet, p.Ajto " +
                                     "FROM CX_Szamla s JOIN CX_Partner p ON p.Id = s.VevoId WHERE s.Id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaSzallitoTableAdapter : TableAdapterBase
    {
        public int Fill(LorlaliaManagerDataSet.SzamlaSzallitoDataTable pTable, int pSzamlaId)
        {
            // This uses the buyer query's address columns plus Adoszam, joined through SzallitoId.
            return FillTable(pTable, "SELECT p.Adoszam, p.Nev, p.Irszam, p.Varos, p.Kozterulet, p.KozteruletJelleg, p.Hazszam, p.Epulet, p.Lepcsohaz, p.Emelet, p.Ajto " +
                                     "FROM CX_Szamla s JOIN CX_Partner p ON p.Id = s.SzallitoId WHERE s.Id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaAfaTableAdapter : TableAdapterBase
    {
        public int Fill(LorlaliaManagerDataSet.SzamlaAfaDataTable pTable, int pSzamlaId)
        {
            return FillTable(pTable, "SELECT Afakulcs, Netto, Afa FROM CX_SzamlaAfa WHERE SzamlaId = @SzamlaId ORDER BY Id",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class CheckUnloadedCXTableAdapter : TableAdapterBase
    {
        public int Fill(LorlaliaManagerDataSet.CheckUnloadedCXDataTable pTable, decimal pVatLimit, DateTime pStartDate)
        {
            // Unlike the KH_ list, this keeps the CX_ column names VoucherNum, InvoiceDate and
            // TypeId, and aliases Nev as Name. NOT EXISTS drops any invoice whose Id already
            // appears as an OnlineInvoice SzamlaId, whatever that row's status. With pVatLimit
            // 100, Afa -150 qualifies and 99 does not.
            return FillTable(pTable, "SELECT s.Id, s.AvatarId, s.VoucherNum, p.Nev AS Name, p.Cim, s.InvoiceDate, s.Brutto, s.Afa, COALESCE(p.Adoszam, '') AS Adoszam, s.TypeId " +
                                     "FROM CX_Szamla s JOIN CX_Partner p ON p.Id = s.VevoId " +
                                     "WHERE ABS(s.Afa) >= @VatLimit AND s.InvoiceDate >= @StartDate AND NOT EXISTS (SELECT 1 FROM dbo.OnlineInvoice o WHERE o.SzamlaId = s.Id) " +
                                     "ORDER BY s.InvoiceDate, s.VoucherNum",
                             new SqlParameter("@VatLimit", pVatLimit), new SqlParameter("@StartDate", pStartDate));
        }
    }
}
