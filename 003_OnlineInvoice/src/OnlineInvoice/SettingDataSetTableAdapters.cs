/*
 * Reads plugin parameters keyed by a Guid from PluginParam and adds new ones.
 */
using System;
using System.Data.SqlClient;

namespace OnlineInvoice.SettingDataSetTableAdapters
{
    public class PluginParamTableAdapter : TableAdapterBase
    {
        public int Fill(SettingDataSet.PluginParamDataTable dataTable, Guid pId)
        {
            return FillTable(dataTable, "SELECT [Id], [Value] FROM [dbo].[PluginParam] WHERE [Id] = @Id", new SqlParameter("@Id", pId));
        }

        public int Update(SettingDataSet.PluginParamDataTable dataTable)
        {
            // Only added rows are saved, through an INSERT; no update or delete statement is
            // passed to UpdateTable.
            return UpdateTable(dataTable, "INSERT INTO [dbo].[PluginParam] ([Id], [Value]) VALUES (@Id, @Value)", null);
        }
    }
}
