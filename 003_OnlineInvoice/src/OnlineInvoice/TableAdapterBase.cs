/*
 * Shared base of the table adapters. Each Fill or Update builds a fresh SqlCommand on the
 * Connection and Transaction set at that moment, so set both before calling. The derived adapters
 * supply only SQL text and parameters.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text.RegularExpressions;

namespace OnlineInvoice
{
    /// <summary>
    /// A TableAdapterek közös része: kapcsolat, tranzakció, lekérdezés és mentés paraméteres SQL-lel
    /// </summary>
    public class TableAdapterBase : System.ComponentModel.Component
    {
        private SqlConnection connection = null;
        private SqlTransaction transaction = null;
        private bool clearBeforeFill = true;

        public SqlConnection Connection
        {
            get { return connection; }
            set { connection = value; }
        }

        public SqlTransaction Transaction
        {
            get { return transaction; }
            set { transaction = value; }
        }

        public bool ClearBeforeFill
        {
            get { return clearBeforeFill; }
            set { clearBeforeFill = value; }
        }

        protected int FillTable(DataTable pTable, string pSelect, params SqlParameter[] pParameters)
        {
            // Clearing is on by default, so each Fill replaces the table's rows; with
            // ClearBeforeFill false, the new rows are added to the ones already there.
            if (clearBeforeFill) pTable.Clear();
            using (SqlDataAdapter adapter = new SqlDataAdapter(NewCommand(pSelect)))
            {
                // A SqlParameter can belong to only one collection at a time, so each call needs
                // new parameter instances, as the callers here create.
                adapter.SelectCommand.Parameters.AddRange(pParameters);
                return adapter.Fill(pTable);
            }
        }

        /// <summary>
        /// Az új sorokat a pInsert, a módosítottakat a pUpdate utasítás menti; a @Név paraméter a Név oszlop értékét kapja.
        /// </summary>
        protected int UpdateTable(DataTable pTable, string pInsert, string pUpdate)
        {
            using (SqlDataAdapter adapter = new SqlDataAdapter())
            {
                if (pInsert != null) adapter.InsertCommand = NewColumnCommand(pInsert);
                if (pUpdate != null) adapter.UpdateCommand = NewColumnCommand(pUpdate);
                // Rows whose state has no command given, such as modified rows when pUpdate is
                // null, make the adapter's Update throw. The return value is the number of rows
                // saved.
                return adapter.Update(pTable);
            }
        }

        private SqlCommand NewCommand(string pSql)
        {
            SqlCommand command = new SqlCommand(pSql, connection);
            command.Transaction = transaction;
            return command;
        }

        private SqlCommand NewColumnCommand(string pSql)
        {
            SqlCommand command = NewCommand(pSql);
            command.UpdatedRowSource = UpdateRowSource.None;
            // Each @Name in the SQL becomes a parameter bound to the column Name, so @Id takes the
            // row's Id. A name repeated in the SQL is added only once. UpdatedRowSource None stops
            // the command from reading values back into the row.
            foreach (Match m in Regex.Matches(pSql, @"@(\w+)"))
            {
                if (!command.Parameters.Contains(m.Value))
                {
                    SqlParameter parameter = new SqlParameter();
                    parameter.ParameterName = m.Value;
                    parameter.SourceColumn = m.Groups[1].Value;
                    command.Parameters.Add(parameter);
                }
            }
            return command;
        }
    }
}
