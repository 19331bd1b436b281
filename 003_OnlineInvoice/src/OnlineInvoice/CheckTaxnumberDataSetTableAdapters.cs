/*
 * Loads partners that have a tax number within a name range, from one of four partner tables
 * chosen by the adapter class. Each product adapter only names its table and passes its arguments
 * to FillPartners, which builds the query and runs it through FillTable.
 */
using System.Data;
using System.Data.SqlClient;

namespace OnlineInvoice.CheckTaxnumberDataSetTableAdapters
{
    /// <summary>
    /// Az adószámos partnerek a pFromName névtől a pToName kezdetű nevekig
    /// </summary>
    public class CheckTaxnumberTableAdapterBase : TableAdapterBase
    {
        protected int FillPartners(DataTable pTable, string pPartnerTable, string pFromName, string pToName)
        {
            // pPartnerTable goes into the SQL text unquoted, so it must be a table name. The upper
            // bound works by prefix: with "B" and "D", the names "B", "Cs" and "Dunai" are all
            // returned, since "Dunai" matches "D%" although it sorts after "D". Rows with NULL or
            // empty Adoszam are left out.
            return FillTable(pTable, "SELECT Nev AS nev, Adoszam AS adoszam FROM " + pPartnerTable + " " +
                                     "WHERE Adoszam IS NOT NULL AND Adoszam <> '' AND Nev >= @FromName AND (Nev <= @ToName OR Nev LIKE @ToNameStart) ORDER BY Nev",
                             new SqlParameter("@FromName", pFromName), new SqlParameter("@ToName", pToName), new SqlParameter("@ToNameStart", pToName + "%"));
        }
    }

    public partial class CheckTaxnumberSGTableAdapter : CheckTaxnumberTableAdapterBase
    {
        public int Fill(CheckTaxnumberDataSet.CheckTaxnumberSGDataTable pTable, string pFromName, string pToName)
        {
            return FillPartners(pTable, "sg_partner", pFromName, pToName);
        }
    }

    public partial class CheckTaxnumberMPTableAdapter : CheckTaxnumberTableAdapterBase
    {
        public int Fill(CheckTaxnumberDataSet.CheckTaxnumberMPDataTable pTable, string pFromName, string pToName)
        {
            return FillPartners(pTable, "MP_Partner", pFromName, pToName);
        }
    }

    public partial class CheckTaxnumberKHTableAdapter : CheckTaxnumberTableAdapterBase
    {
        public int Fill(CheckTaxnumberDataSet.CheckTaxnumberKHDataTable pTable, string pFromName, string pToName)
        {
            return FillPartners(pTable, "KH_Partner", pFromName, pToName);
        }
    }

    public partial class CheckTaxnumberCXTableAdapter : CheckTaxnumberTableAdapterBase
    {
        public int Fill(CheckTaxnumberDataSet.CheckTaxnumberCXDataTable pTable, string pFromName, string pToName)
        {
            return FillPartners(pTable, "CX_Partner", pFromName, pToName);
        }
    }
}
