/*
 * Reads one invoice, given by its Id, from the MP_ tables into typed tables: header, lines, buyer,
 * seller and VAT breakdown. Each adapter runs a single parameterized SELECT through the base
 * FillTable, so all of them use the connection and transaction set on the adapter.
 */
using System.Data.SqlClient;

namespace OnlineInvoice.LorratraManagerDataSetTableAdapters
{
    public partial class SzamlaFejTableAdapter : TableAdapterBase
    {
        public int Fill(LorratraManagerDataSet.SzamlaFejDataTable pTable, int pSzamlaId)
        {
            // ModificationIndex counts the invoices that share EredetiSzamlaszam and have an Id
            // not above this one. With Ids 10, 12 and 15 sharing it, Id 15 gets 3. A null
            // EredetiSzamlaszam matches nothing under SQL equality, so it gives 0. The inner join
            // drops the invoice if its buyer partner row is missing.
            return FillTable(pTable, "SELECT s.Bankszamla, v.Adoszam, s.Szamlaszam, s.Tipus, s.Kiallitva, s.Teljesitve, s.Fizhi, s.Netto, s.Afa, s.Brutto, " +
                                     "s.EredetiSzamlaszam, s.OnlineInvoiveId, s.EredetiTetelszam, (SELECT COUNT(*) FROM MP_Szamla m WHERE m.EredetiSzamlaszam = s.EredetiSzamlaszam AND m.Id <= s.Id) AS ModificationIndex FROM MP_Szamla s JOIN MP_Partner v ON v.Id = s.VevoId WHERE s.Id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaTetelTableAdapter : TableAdapterBase
    {
        public int Fill(LorratraManagerDataSet.SzamlaTetelDataTable pTable, int pSzamlaId)
        {
            // Lines come back in Id order, so they keep the order in which they were stored.
            return FillTable(pTable, "SELECT SzjSzam, SzJ, Megnevezes, Mennyiseg, Megys, Egysegar, Netto, Afakulcs, Afa, Brutto FROM MP_SzamlaTetel WHERE SzamlaId = @SzamlaId ORDER BY Id",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaVevoTableAdapter : TableAdapterBase
    {
        public int Fill(LorratraManagerDataSet.SzamlaVevoDataTable pTable, int pSzamlaId)
        {
            return FillTable(pTable, "SELECT p.Nev, p.Irszam, p.Varos, p.Kozterulet, p.KozteruletJelleg, p.Hazsam, p.Epulet, p.Lepcsohaz, p.Emelet, p.Ajto " +
                                     "FROM MP_Szamla s JOIN MP_Partner p ON p.Id = s.VevoId WHERE s.Id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaSzallitoTableAdapter : TableAdapterBase
    {
        public int Fill(LorratraManagerDataSet.SzamlaSzallitoDataTable pTable, int pSzamlaId)
        {
            // Reads the same address columns as the buyer query, but joins on SzallitoId and adds
            // the seller's Adoszam.
            return FillTable(pTable, "SELECT p.Adoszam, p.Nev, p.Irszam, p.Varos, p.Kozterulet, p.KozteruletJelleg, p.Hazsam, p.Epulet, p.Lepcsohaz, p.Emelet, p.Ajto " +
                                     "FROM MP_Szamla s JOIN MP_Partner p ON p.Id = s.SzallitoId WHERE s.Id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaAfaTableAdapter : TableAdapterBase
    {
        public int Fill(LorratraManagerDataSet.SzamlaAfaDataTable pTable, int pSzamlaId)
        {
            return FillTable(pTable, "SELECT Afakulcs, Netto, Afa FROM MP_SzamlaAfa WHERE SzamlaId = @SzamlaId ORDER BY Id",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }
}
