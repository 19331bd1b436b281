/*
 * Does the same five reads of one invoice as the MP_ version, over the sg_ tables. Their
 * lower-case columns are aliased to the column names the typed tables use. Each read runs through
 * the base FillTable with a single @SzamlaId parameter.
 */
using System.Data.SqlClient;

namespace OnlineInvoice.LorsavikManagerDataSetTableAdapters
{
    public partial class SzamlaFejTableAdapter : TableAdapterBase
    {
        public int Fill(LorsavikManagerDataSet.SzamlaFejDataTable pTable, int pSzamlaId)
        {
            // s.bankszla and s.OnlineInvoiveId are not aliased and keep their own names, and no
            // Tipus column is read here. ModificationIndex counts the sg_szamla rows with the same
            // eredetiszamlaszam and an id not above this one, so the first invoice of a chain gets
            // 1 and a null eredetiszamlaszam gets 0.
            return FillTable(pTable, "SELECT s.bankszla, v.adoszam AS Adoszam, s.szamlaszam AS Szamlaszam, s.kiallitva AS Kiallitva, s.teljesitve AS Teljesitve, s.fizhi AS Fizhi, " +
                                     "s.netto AS Netto, s.afa AS Afa, s.brutto AS Brutto, s.eredetiszamlaszam AS EredetiSzamlaszam, s.OnlineInvoiveId, s.eredetitetelszam AS EredetiTetelszam, " +
                                     "(SELECT COUNT(*) FROM sg_szamla m WHERE m.eredetiszamlaszam = s.eredetiszamlaszam AND m.id <= s.id) AS ModificationIndex " +
                                     "FROM sg_szamla s JOIN sg_partner v ON v.id = s.vevoid WHERE s.id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaTetelTableAdapter : TableAdapterBase
    {
        public int Fill(LorsavikManagerDataSet.SzamlaTetelDataTable pTable, int pSzamlaId)
        {
            // Lines come back in id order; szj is aliased to SzJ to match the typed column.
            return FillTable(pTable, "SELECT szjszam AS SzjSzam, szj AS SzJ, megnevezes AS Megnevezes, mennyiseg AS Mennyiseg, megys AS Megys, egysegar AS Egysegar, " +
                                     "netto AS Netto, afakulcs AS Afakulcs, afa AS Afa, brutto AS Brutto FROM sg_szamlatetel WHERE szamlaid = @SzamlaId ORDER BY id",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaVevoTableAdapter : TableAdapterBase
    {
        public int Fill(LorsavikManagerDataSet.SzamlaVevoDataTable pTable, int pSzamlaId)
        {
            // Buyer address through vevoid. If the partner row is missing, the inner join returns
            // no row.
            return FillTable(pTable, "SELECT p.nev AS Nev, p.irszam AS Irszam, p.varos AS Varos, p.kozterulet AS Kozterulet, p.kozteruletjelleg AS KozteruletJelleg, p.hazsam AS Hazsam, " +
                                     "p.epulet AS Epulet, p.lepcsohaz AS Lepcsohaz, p.emelet AS Emelet, p.ajto AS Ajto FROM sg_szamla s JOIN sg_partner p ON p.id = s.vevoid WHERE s.id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaSzallitoTableAdapter : TableAdapterBase
    {
        public int Fill(LorsavikManagerDataSet.SzamlaSzallitoDataTable pTable, int pSzamlaId)
        {
            // Seller address through szallitoid, with the seller's tax number as the first column.
            return FillTable(pTable, "SELECT p.adoszam AS Adoszam, p.nev AS Nev, p.irszam AS Irszam, p.varos AS Varos, p.kozterulet AS Kozterulet, p.kozteruletjelleg AS KozteruletJelleg, p.hazsam AS Hazsam, " +
                                     "p.epulet AS Epulet, p.lepcsohaz AS Lepcsohaz, p.emelet AS Emelet, p.ajto AS Ajto FROM sg_szamla s JOIN sg_partner p ON p.id = s.szallitoid WHERE s.id = @SzamlaId",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }

    public partial class SzamlaAfaTableAdapter : TableAdapterBase
    {
        public int Fill(LorsavikManagerDataSet.SzamlaAfaDataTable pTable, int pSzamlaId)
        {
            // szlanev is read beside each VAT-rate row and keeps its own name; rows come back in
            // id order.
            return FillTable(pTable, "SELECT szlanev, afakulcs AS Afakulcs, netto AS Netto, afa AS Afa FROM sg_szamlaafa WHERE szamlaid = @SzamlaId ORDER BY id",
                             new SqlParameter("@SzamlaId", pSzamlaId));
        }
    }
}
