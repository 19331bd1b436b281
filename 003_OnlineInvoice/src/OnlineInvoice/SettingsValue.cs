/*
 * Exposes plugin settings stored as XML in a database parameter row, with a fixed default for any
 * value that is absent. Load opens a connection and transaction, fills the PluginParam table for
 * the fixed guid, and parses the row's Value into SettingParamDataSet, keeping the first setting
 * row in srow. If no parameter row exists, Load inserts one with an empty Value and builds an
 * in-memory row of defaults. Every property reads srow and returns its default while srow is null
 * or its column is null, so values come from storage only after Load succeeds.
 */
using System;

namespace OnlineInvoice
{
    public class SettingsValue
    {
        /// <summary>
        /// Technikai felhasználónév
        /// </summary>
        public string TechnikaiFelhasznalo
        {
            get { if (srow == null || srow.IsTechnikaiFelhasznaloNull()) return string.Empty; return srow.TechnikaiFelhasznalo; }
        }
        /// <summary>
        /// Jelszó
        /// </summary>
        public string Jelszo
        {
            get { if (srow == null || srow.IsJelszoNull()) return string.Empty; return srow.Jelszo; }
        }
        /// <summary>
        /// Aláíró kulcs
        /// </summary>
        public string AlairoKulcs
        {
            get { if (srow == null || srow.IsAlairoKulcsNull()) return string.Empty; return srow.AlairoKulcs; }
        }
        /// <summary>
        /// Cserekulcs
        /// </summary>
        public string CsereKulcs
        {
            // Unlike the credential properties, a missing exchange key falls back to a fixed
            // non-empty text, as do ElesCsereKulcs and TaxNumber.
            get { if (srow == null || srow.IsCsereKulcsNull()) return "Ugyfel"; return srow.CsereKulcs; }
        }
        /// <summary>
        /// Technikai felhasználónév (élesben használatos)
        /// </summary>
        public string ElesTechnFelhasznalo
        {
            get { if (srow == null || srow.IsElesTechnFelhasznaloNull()) return string.Empty; return srow.ElesTechnFelhasznalo; }
        }
        /// <summary>
        /// Jelszó (élesben használatos)
        /// </summary>
        public string ElesJelszo
        {
            get { if (srow == null || srow.IsElesJelszoNull()) return string.Empty; return srow.ElesJelszo; }
        }
        /// <summary>
        /// Aláíró kulcs (élesben használatos)
        /// </summary>
        public string ElesAlairoKulcs
        {
            get { if (srow == null || srow.IsElesAlairoKulcsNull()) return string.Empty; return srow.ElesAlairoKulcs; }
        }
        /// <summary>
        /// Cserekulcs (élesben használatos)
        /// </summary>
        public string ElesCsereKulcs
        {
            get { if (srow == null || srow.IsElesCsereKulcsNull()) return "Ugyfel"; return srow.ElesCsereKulcs; }
        }     
        /// <summary>
        /// Számlák ellenőrzésének időzítési gyakorisága
        /// </summary>
        public int TimerInterval
        {
            // The default of 15 matches the value Load writes into newly created rows, so a null
            // column and a fresh row report the same interval.
            get { if (srow == null || srow.IsTimerIntervalNull()) return 15; return srow.TimerInterval; }
        }
        /// <summary>
        /// Monitorozás ÁFA értékhatára
        /// </summary>
        public decimal VatValueLimit
        {
            get { if (srow == null || srow.IsVatValueLimitNull()) return 100; return srow.VatValueLimit; }
        }
        /// <summary>
        /// Monitorozás induló dátuma
        /// </summary>
        public DateTime MonitoringStartDate
        {
            // Like the other properties, a missing row or a null start date yields the default date.
            get { if (srow == null || srow.IsMonitoringStartDateNull()) return Convert.ToDateTime("2018.07.01"); return srow.MonitoringStartDate; }
        }
        /// <summary>
        /// Adószám
        /// </summary>
        public string TaxNumber
        {
            get { if (srow == null || srow.IsTaxNumberNull()) return "Ugyfel"; return srow.TaxNumber; }
        }
        /// <summary>
        /// Online számlázása aktiválva van-e
        /// </summary>
        public bool IsOnlineInvoice
        {
            get
            {
                // Only the test-environment columns are checked, never the Eles ones. A column
                // holding an empty string is non-null, so it still counts as set.
                if (srow == null || srow.IsTechnikaiFelhasznaloNull() || srow.IsJelszoNull() || srow.IsAlairoKulcsNull() || srow.IsCsereKulcsNull())
                {
                    return false;
                }
                return true;
            }
        }
        /// <summary>
        /// 0-élesben, 1-tesztben
        /// </summary>
        public bool TestUsed
        {
            // With no row or a null column this reports test mode, consistent with the true
            // meaning test in the summary above.
            get { if (srow == null || srow.IsTestUsedNull()) return true; return srow.TestUsed; }
        }
        /// <summary>
        /// Adatok beolvasása
        /// </summary>
        /// <returns></returns>
        public bool Load()
        {
            System.Data.SqlClient.SqlConnection connection = Cobra.Db.ConnectionManager.GetSqlConnection();
            connection.Open();
            System.Data.SqlClient.SqlTransaction transaction = connection.BeginTransaction();
            try
            {
                pluginParamTableAdapter.Connection = connection;
                pluginParamTableAdapter.Transaction = transaction;
                // Fill loads only the row whose key equals the fixed guid, so at most that one
                // parameter record is seen.
                pluginParamTableAdapter.Fill(settingDataSet.PluginParam, guid);
                // First run: a parameter row with an empty Value is inserted and saved inside the
                // transaction. The defaults row built afterwards lives only in memory and is not
                // written into Value here.
                if (settingDataSet.PluginParam.Rows.Count == 0)
                {
                    SettingDataSet.PluginParamRow newPluginRow = (SettingDataSet.PluginParamRow)settingDataSet.PluginParam.NewRow();
                    newPluginRow.Id = guid;
                    newPluginRow.Value = string.Empty;
                    settingDataSet.PluginParam.Rows.Add(newPluginRow);
                    pluginParamTableAdapter.Update(settingDataSet.PluginParam);
                    srow = settingParamDataSet.SettingTable.NewSettingTableRow();
                    srow.TimerInterval = 15;
                    srow.VatValueLimit = 100;
                    srow.MonitoringStartDate = Convert.ToDateTime("2018.07.01");
                    settingParamDataSet.SettingTable.AddSettingTableRow(srow);
                }
                else
                {
                    // An empty Value skips all parsing and leaves srow null, so every property
                    // returns its default.
                    if ((string)settingDataSet.PluginParam.Rows[0][settingDataSet.PluginParam.ValueColumn] != string.Empty)   //van adat
                    {
                        // Parse errors are swallowed. The setting table may then stay empty, which
                        // the following check handles by creating a defaults row.
                        try
                        {
                            Cobra.Util.PluginParam.ReadXml(settingParamDataSet, (string)settingDataSet.PluginParam.Rows[0]["Value"]);
                        }
                        catch { }
                        if (settingParamDataSet.SettingTable.Rows.Count == 0)
                        {
                            // This default row sets no start date, so MonitoringStartDate returns
                            // its default on this path.
                            srow = settingParamDataSet.SettingTable.NewSettingTableRow();
                            srow.TimerInterval = 15;
                            srow.VatValueLimit = 100;
                            settingParamDataSet.SettingTable.AddSettingTableRow(srow);
                        }
                        else
                        {
                            // Only the first setting row is used. Any further rows produced by the
                            // XML are ignored.
                            srow = (SettingParamDataSet.SettingTableRow)settingParamDataSet.SettingTable.Rows[0];
                            // Filling a null TestUsed with true makes the stored row agree with
                            // the property's own default.
                            if (srow.IsTestUsedNull()) srow.TestUsed = true;
                        }
                    }
                }
                // The insert made in the first-run branch becomes permanent only at this commit.
                transaction.Commit();
                connection.Close();
            }
            catch 
            { 
                // Rolling back undoes a first-run insert if a later step threw. Changes already
                // made to srow in memory are kept.
                transaction.Rollback();
            }
            return true;
        }

        /// <summary>
        /// Holds the raw parameter rows, whose Value column carries the settings XML.
        /// </summary>
        private SettingDataSet settingDataSet = new SettingDataSet();
        private OnlineInvoice.SettingDataSetTableAdapters.PluginParamTableAdapter pluginParamTableAdapter = new OnlineInvoice.SettingDataSetTableAdapters.PluginParamTableAdapter();
        private SettingParamDataSet settingParamDataSet = new SettingParamDataSet();
        /// <summary>
        /// Stays null until Load selects or creates a setting row, and every property checks it
        /// before reading.
        /// </summary>
        private SettingParamDataSet.SettingTableRow srow = null;
        //a paraméterek guid azonosítója
        private System.Guid guid = new Guid("b9e3f42b-029a-4b8e-933a-4732b4eb153e");
    }
}
