/*
 * Lets the user watch and act on invoices uploaded to the online invoice service. The main grid
 * lists upload records, with each record's status-query history below it. A second tab shows
 * stored XML or logs, a third lists the current product's invoices not yet uploaded, and a fourth
 * runs bulk tax-number checks. The constructor points the table adapters at one shared connection,
 * Load sets defaults and the product id, and Shown does the first fill. Upload, status-query and
 * delete actions call into the manager classes and then refill the grids, and setting SzamlaId
 * above zero before showing limits every fill to that one invoice.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Diagnostics;

using Cobra.Base;
using Cobra.Util;
using Cobra.Db;

using System.Xml.Serialization;

namespace OnlineInvoice
{
    /// <summary>
    /// Feltöltött de még nem visszaigazolt felüáitott számlák
    /// </summary>
    public partial class CheckStatusForm : BrowserBase
    {
        /// <summary>
        /// Uses the given connection, or one from ConnectionManager when null. The status filter
        /// combo and the grid's status combo column are bound to two different OnlineStatus lists,
        /// both keyed on Id and showing Name.
        /// </summary>
        public CheckStatusForm(System.Data.SqlClient.SqlConnection pConnection)
        {
            InitializeComponent();
            if (pConnection != null)
                mConnection = pConnection;
            else
                mConnection = ConnectionManager.GetSqlConnection();
            onlineInvoiceTableAdapter.Connection = mConnection;
            onlineInvoiceItemTableAdapter.Connection = mConnection;
            getMegbizotttSzallitoTableAdapter.Connection = mConnection;
            // Field initializers run before this body, so with mIsFromProduct at its initial true,
            // the server and catalog columns are both hidden.
            serverColumn.Visible = catalogColumn.Visible = (!mIsFromProduct);
            statusCombo.DataSource = OnlineStatus.NavNames;
            statusCombo.ValueMember = "Id";
            statusCombo.DisplayMember = "Name";
            // Starting with no item selected means the chosen-status filter has no value until the
            // user picks one.
            statusCombo.SelectedIndex = -1;
            nAVStatusColumn.DataSource = OnlineStatus.Names;
            nAVStatusColumn.ValueMember = "Id";
            nAVStatusColumn.DisplayMember = "Name";
            // The tax-check adapters are field-initialized with the form, so they already exist
            // here and only their connection is assigned.
            checkTaxnumberCXTableAdapter.Connection = mConnection;
            checkTaxnumberSGTableAdapter.Connection = mConnection;
            checkTaxnumberKHTableAdapter.Connection = mConnection;
            checkTaxnumberMPTableAdapter.Connection = mConnection;
        }

        private SettingParamDataSet settingParamDataSet = new SettingParamDataSet();
        private SettingsValue settingsValue = new SettingsValue();
        private SignalmikManagerDataSet signalmikManagerDataSet = new SignalmikManagerDataSet();
        /// <summary>
        /// Each product has one dataset and adapter pair for listing not-yet-uploaded invoices.
        /// UploadedBrowserFill uses mProduct to pick which pair runs.
        /// </summary>
        private OnlineInvoice.SignalmikManagerDataSetTableAdapters.CheckUnloadedSGTableAdapter checkUnloadedSGTableAdapter = new SignalmikManagerDataSetTableAdapters.CheckUnloadedSGTableAdapter();
        private MediphonManagerDataSet mediphonManagerDataSet = new MediphonManagerDataSet();
        private MediphonManagerDataSetTableAdapters.CheckUnloadedMPTableAdapter checkUnloadedMPTableAdapter = new MediphonManagerDataSetTableAdapters.CheckUnloadedMPTableAdapter();
        private KhalasManagerDataSet khalasManagerDataSet = new KhalasManagerDataSet();
        private KhalasManagerDataSetTableAdapters.CheckUnloadedKHTableAdapter checkUnloadedKHTableAdapter = new KhalasManagerDataSetTableAdapters.CheckUnloadedKHTableAdapter();
        private LorlaliaManagerDataSet lorlaliaManagerDataSet = new LorlaliaManagerDataSet();
        private LorlaliaManagerDataSetTableAdapters.CheckUnloadedCXTableAdapter checkUnloadedCXTableAdapter = new LorlaliaManagerDataSetTableAdapters.CheckUnloadedCXTableAdapter();

        private System.Data.SqlClient.SqlConnection mConnection = null;
        /// <summary>
        /// Scratch row shared by the unloaded-invoice loaders. Each iteration creates a fresh row
        /// into it and adds it to the table, so it carries nothing from one fill to the next.
        /// </summary>
        private CheckStatusFormDataSet.UnloadedInvoiceRow chrow = null;
        private bool mIsFromProduct = true;      //A termék felõl hívták vagy a már indítottból.
        private int mProduct = -1;               //A felhívó termék (-1 ha nem termékböl hívták)
        private string productName = string.Empty;

        //Innen a termékböl hívta akkor mindig csak a adott számlaszámú jelenjen meg
        private int mSzamlaId = 0;
        /// <summary>
        /// Write-only. The caller must set it before the form is shown, because Load and Shown read
        /// it to lock the filters and choose the single-invoice fill.
        /// </summary>
        public int SzamlaId { set { mSzamlaId = value; } }

        //Tömeges adószám ellenörzés
        private OnlineInvoice.CheckTaxnumberDataSetTableAdapters.CheckTaxnumberCXTableAdapter checkTaxnumberCXTableAdapter = new CheckTaxnumberDataSetTableAdapters.CheckTaxnumberCXTableAdapter();
        private OnlineInvoice.CheckTaxnumberDataSetTableAdapters.CheckTaxnumberSGTableAdapter checkTaxnumberSGTableAdapter = new CheckTaxnumberDataSetTableAdapters.CheckTaxnumberSGTableAdapter();
        private OnlineInvoice.CheckTaxnumberDataSetTableAdapters.CheckTaxnumberKHTableAdapter checkTaxnumberKHTableAdapter = new CheckTaxnumberDataSetTableAdapters.CheckTaxnumberKHTableAdapter();
        private OnlineInvoice.CheckTaxnumberDataSetTableAdapters.CheckTaxnumberMPTableAdapter checkTaxnumberMPTableAdapter = new CheckTaxnumberDataSetTableAdapters.CheckTaxnumberMPTableAdapter();
        /// <summary>
        /// Scratch row for the tax-check loops, used the same way as chrow.
        /// </summary>
        private CheckTaxnumberDataSet.CheckTaxnumberRow crow = null;
        private OnlineInvoiceManager onlineInvoiceManager = new OnlineInvoiceManager();
        Cobra.Base.WaitBox waitBox = new WaitBox();
        /// <summary>
        /// These three receive the out values of QueryTaxPayer. Both tax-check handlers reset them
        /// first, so a previous result is never shown.
        /// </summary>
        string msg = string.Empty;
        string xdoc = string.Empty;
        string navName = string.Empty;
        /// <summary>
        /// Runs before Shown, so the defaults and mProduct set here are in place for the first
        /// fill. The period defaults to yesterday through today: opened on the 10th, it covers the
        /// 9th and the 10th.
        /// </summary>
        private void UnclosedIncoices_Load(object sender, EventArgs e)
        {
            fromDateEdit.Value = DateTime.Today.AddDays(-1);
            toDateEdit.Value = DateTime.Today;
            // mProduct decides which unloaded-invoice query runs and which extra columns apply. It
            // stays -1 until this line.
            mProduct = CreateOnlineInvoiceToNav.GetProductId();
            if (mProduct == (int)ProductType.Khalas)
            {
                // The delegated-supplier check columns are shown in both grids only for this
                // product type.
                megbizottSzallitoUploadColumn.Visible = megbizotttSzallitoColumn.Visible = true;
            }
            AboutInfo about = new AboutInfo();
            productName = about.Description; 

            // When one specific invoice is requested, the status filter does not apply, so "all"
            // is forced and the panel is disabled.
            if (mSzamlaId > 0)
            {
                allUploadRadioBtn.Checked = true;
                statusFilterPanel.Enabled = false;
            }
        }

        /// <summary>
        /// In single-invoice mode only that invoice's records are loaded and the unloaded list is
        /// skipped. Otherwise both the filtered upload list and the unloaded list are loaded.
        /// </summary>
        private void CheckStatusForm_Shown(object sender, EventArgs e) 
        {
            if (mSzamlaId > 0)
            {
                RefillBySzamlaId();
            }
            else
            {
                Refill();
                UploadedBrowserFill();
            }
        }

        /// <summary>
        /// The grid's refresh command reloads only the upload records. The unloaded-invoice tab is
        /// reloaded only by Shown and after an upload started from that tab.
        /// </summary>
        private void Browser_RecRefreshCommand(object sender, EventArgs e)
        {
            if (mSzamlaId > 0)
            {
                RefillBySzamlaId();
            }
            else
            {
                Refill();
            }
        }

        /// <summary>
        /// Deletes one upload record, but only while it has no transaction id. A string in that
        /// cell means an id exists; an empty database value arrives as DBNull, fails the is-string
        /// check and is allowed through.
        /// </summary>
        private void Browser_RecDeleteCommand(object sender, EventArgs e)
        {
            if (Browser.CurrentRow == null) return;
            if (Browser.CurrentRow.Cells[transactionIdxColumn.Index].Value is string)
            {
                CMessageBox.Warning(this, "Csak még online nem feladott számla (nincs Trakzakció ID) törölhető.");
                return;
            }
            string closingInfo = Browser.GetCurrentRecInfo();
            // The id is read before the confirmation dialog, so the row to delete is fixed at this
            // point.
            int closing = (int)Browser.CurrentRow.Cells[idColumn.Index].Value;
            RecResults recResult = RecResults.Ok;

            if (ConfirmRecDelete(closingInfo))
            {
                // Records whether this method opened the inherited connection. The finally block
                // closes it only in that case and leaves an already open connection open.
                bool connectionState = false;
                if (Connection.State == ConnectionState.Closed)
                {
                    Connection.Open();
                    connectionState = true;
                }
                // The delete runs inside a transaction so a failure can be rolled back. The grid
                // is refilled only after the commit.
                SqlTransaction trans = Connection.BeginTransaction();
                try
                {
                    using (SqlCommand com = new SqlCommand())
                    {
                        com.Connection = Connection;
                        com.Transaction = trans;
                        com.Parameters.Clear();
                        com.CommandText = @"DELETE FROM [dbo].[OnlineInvoice] WHERE ([id] = @Id)";
                        com.Parameters.Add(new SqlParameter("@Id", closing));
                        com.ExecuteNonQuery();
                        recResult = RecResults.Deleted;  
                    }
                    trans.Commit();
                    Browser.SuspendLayout();
                    Refill();
                    Browser.ResumeLayout(false);
                }
                catch (Exception ex)
                {
                    trans.Rollback();
                    // Reset to Ok so ShowRecDeleteResult reports that nothing was deleted after a
                    // rollback.
                    recResult = RecResults.Ok;
                    CMessageBox.Warning(this, "Számla feltöltési adat törlése sikertelen!", ex.Message);
                }
                finally
                {
                    if (connectionState) Connection.Close();
                }
            }
            ShowRecDeleteResult(recResult, closingInfo);
        }


        /// <summary>
        /// Loads upload records and their item history for the filter panel. The status code sent
        /// to the query is built in steps: -9 by default, the combo's Id when the chosen-status
        /// radio is on, and -1 when the unprocessed radio is on. The -1 wins because it is applied
        /// last.
        /// </summary>
        private void Refill()
        {
            // These warnings only inform the user. Execution continues and the fill runs with
            // whatever values are present.
            if (statusRadioBtn.Checked && statusCombo.SelectedValue == null)
            {
                CMessageBox.Warning(this, "Státusz nincs kiválasztva");
            }

            if (fromDateEdit.DataField.IsNull || toDateEdit.DataField.IsNull)
            {
                CMessageBox.Warning(this, "Időszak nincs megadva");
            }

            int status = -9;
            // With no selection, SelectedValue is null and the cast throws. The empty catch leaves
            // status at -9, so the query runs as if no status had been chosen.
            try
            {
                if (statusRadioBtn.Checked)
                    status = (int)statusCombo.SelectedValue;
            }
            catch { }

            if (withoutDONECheckBox.Checked) status = -1;    //Minden olyan amit nem DONE-val restünek (még feldolgozásra vár)

            // Combines the match type from the combo and the typed invoice number into the filter
            // string passed to Fill.
            string voucherNumFilter = Cobra.Util.SqlFilter.BuildFilter(voucherNumFilterTypeCombo.FilterType, voucherNumTextEdit.Text);
            // Items are cleared before the invoices they relate to, so no item is left pointing at
            // a removed parent row.
            checkStatusFormDataSet.OnlineInvoiceItem.Clear();
            checkStatusFormDataSet.OnlineInvoice.Clear();
            try
            {
                onlineInvoiceTableAdapter.Fill(checkStatusFormDataSet.OnlineInvoice, voucherNumFilter, status, (DateTime)fromDateEdit.Value, (DateTime)toDateEdit.Value);
                // For this product, the delegated-supplier flag on every loaded row is set to
                // false before display.
                if (mProduct == (int)ProductType.Khalas)
                {
                    //A meghatalmazott miatt
                    getMegbizotttSzallitoTableAdapter.Connection = mConnection;
                    foreach (CheckStatusFormDataSet.OnlineInvoiceRow row in checkStatusFormDataSet.OnlineInvoice.Rows)
                    {
                        row.MegbizotttSzallito = false;
                    }
                }
                // Items are filled by the same status and period, not by the loaded invoice ids.
                // The item binding source follows the relation, so under each invoice it shows
                // only that invoice's items.
                onlineInvoiceItemTableAdapter.Fill(checkStatusFormDataSet.OnlineInvoiceItem, status, (DateTime)fromDateEdit.Value, (DateTime)toDateEdit.Value);
            }
            catch (Exception ex)
            {
                // Any fill error, such as a failed cast on an empty date, is shown as a warning
                // and leaves the tables cleared or partly filled.
                CMessageBox.Warning(this, ex.Message);
            }
        }

        //Elküldött számlákból csak az adott számlaszámút hozza 
        private void RefillBySzamlaId()
        {
            // Uses the same clear order as Refill. The "all" radio is checked so the filter
            // display matches the unfiltered single-invoice view.
            checkStatusFormDataSet.OnlineInvoiceItem.Clear();
            checkStatusFormDataSet.OnlineInvoice.Clear();
            allUploadRadioBtn.Checked = true;
            onlineInvoiceTableAdapter.FillBySzamlaId(checkStatusFormDataSet.OnlineInvoice, mSzamlaId);
            if (mProduct == (int)ProductType.Khalas)
            {
                //A meghatalmazott miatt
                foreach (CheckStatusFormDataSet.OnlineInvoiceRow row in checkStatusFormDataSet.OnlineInvoice.Rows)
                {
                    row.MegbizotttSzallito = false;
                }
            }
            onlineInvoiceItemTableAdapter.FillBySzamlaId(checkStatusFormDataSet.OnlineInvoiceItem, mSzamlaId);
        }


        /// <summary>
        /// Runs on both checking and unchecking of the "all" radio. The radios share one panel, so
        /// selecting another radio unchecks this one and runs the else branch.
        /// </summary>
        private void allUndoeRadioBtn_CheckedChanged(object sender, EventArgs e)
        {
            if (allUploadRadioBtn.Checked)
            {
                statusCombo.Enabled = false;
                // Clearing the selection makes SelectedValue null, so a later Refill cannot pick
                // up a stale status.
                statusCombo.SelectedIndex = -1;
            }
            else statusCombo.Enabled = true;
        }

        private void statusRadioBtn_CheckedChanged(object sender, EventArgs e)
        {
            if (statusRadioBtn.Checked)
            {
                statusCombo.Enabled = true;
            }
            else
            {
                statusCombo.Enabled = false;
                statusCombo.SelectedIndex = -1;
            }
        }

        /// <summary>
        /// Builds a new, unopened connection to the given server and catalog, with the application
        /// name set to the running process name. The caller is responsible for opening and
        /// disposing it.
        /// </summary>
        private System.Data.SqlClient.SqlConnection GetConnection(string pServer, string pCatalog)
        {
            System.Data.SqlClient.SqlConnection newConnection = new System.Data.SqlClient.SqlConnection();
            System.Data.SqlClient.SqlConnectionStringBuilder connString = new System.Data.SqlClient.SqlConnectionStringBuilder();
            connString.Clear();
            connString.ApplicationName = System.Diagnostics.Process.GetCurrentProcess().ProcessName;
            connString.DataSource = pServer;
            connString.InitialCatalog = pCatalog;
            connString.UserID = "<db-user>";
            connString.Password = "<db-password>";
            newConnection.ConnectionString = connString.ConnectionString;
            return newConnection;
        }

        /// <summary>
        /// Shows the raw response XML of the selected status-query item on the XML tab. A DBNull
        /// cell is not a string, so it produces the warning instead.
        /// </summary>
        private void queryInvoiceStatusBtn_Click(object sender, EventArgs e)
        {
            if (itemBrowser.CurrentRow == null) return;
            if (itemBrowser.CurrentRow.Cells[pesponseXmlColumn.Index].Value is string)
            {
                xmlTextBox.Text = itemBrowser.CurrentRow.Cells[pesponseXmlColumn.Index].Value.ToString();
                // Index 1 is the XML page, the second page added to the tab control.
                tabControl.SelectedIndex = 1;
            }
            else CMessageBox.Warning(this, "A státusz lekérdezéshez nem tartozik válasz");
        }

        /// <summary>
        /// Shows the sent invoice XML of the selected upload record. When the cell is empty,
        /// nothing happens and no message appears.
        /// </summary>
        private void showSzamlaXmlBtn_Click(object sender, EventArgs e)
        {
            if (Browser.CurrentRow == null) return;
            if (Browser.CurrentRow.Cells[szamlaXmlColumn.Index].Value is string)
            {
                xmlTextBox.Text = Browser.CurrentRow.Cells[szamlaXmlColumn.Index].Value.ToString();
                tabControl.SelectedIndex = 1;
            }
        }

        /// <summary>
        /// Writes the response log of the selected record into the same XML text box, replacing any
        /// invoice XML shown there.
        /// </summary>
        private void showResponseLog_Click(object sender, EventArgs e)
        {
            if (Browser.CurrentRow == null) return;
            if (Browser.CurrentRow.Cells[szamlaXmlColumn.Index].Value is string)
            {
                xmlTextBox.Text = Browser.CurrentRow.Cells[responseLogColumn.Index].Value.ToString();
                tabControl.SelectedIndex = 1;
            }
        }


        /// <summary>
        /// Ha van transactionId az nem jelenik meg de ennek ellenörzésével van egy újabb elementáris ellenörzés!!
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void uploadBtn_Click(object sender, EventArgs e) 
        {
            // Resends an upload record. Rows that have a transaction id are refused, so only
            // records without one can be sent from here.
            if (Browser.CurrentRow == null) return;
            if (Browser.CurrentRow.Cells[transactionIdxColumn.Index].Value is string) 
            {
                CMessageBox.Warning(this, "Csak még online nem feladott számla (nincs Trakzakció ID) tölthető fel.");
                return;
            }

            DialogResult hasChoice = CMessageBox.Show("Számla feltöltés művelet indulhat?", "Számla feltöltés", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1);
            if (hasChoice == System.Windows.Forms.DialogResult.No)
                return;

            // Opens the connection if needed and leaves it open, because both the token creation
            // and the manager below use it.
            if (mConnection.State == ConnectionState.Closed)
                mConnection.Open();

            // Secondary tokens for the invoice are created before sending, on the same connection
            // the manager then receives.
            CreateOnlineInvoiceToNav.CreateSecondaryTokens((int)Browser.CurrentRow.Cells[szamlaIdColumn.Index].Value, mConnection);

            MainManager manager = new MainManager(mConnection);
            try
            {
                // The stored XML type picks the operation. MODIFY and STORNO map to their own
                // operations, and every other value is sent as CREATE.
                switch ((int)Browser.CurrentRow.Cells[invoiceXmlTypeColumn.Index].Value)
                {
                    case (int)NavInvoiceOperationType.MODIFY:
                        manager.SendOnlineInvoice((int)Browser.CurrentRow.Cells[szamlaIdColumn.Index].Value,
                                                      CreateOnlineInvoiceToNav.GetProductId(),
                                                      OperationType.MODIFY);
                        break;
                    case (int)NavInvoiceOperationType.STORNO:
                        manager.SendOnlineInvoice((int)Browser.CurrentRow.Cells[szamlaIdColumn.Index].Value,
                                                      CreateOnlineInvoiceToNav.GetProductId(),
                                                      OperationType.STORNO);
                        break;
                    default:
                        manager.SendOnlineInvoice((int)Browser.CurrentRow.Cells[szamlaIdColumn.Index].Value,
                                                      CreateOnlineInvoiceToNav.GetProductId(),
                                                      OperationType.CREATE);
                        break;
                }

                // The grid is refilled and success is shown only when SendOnlineInvoice returns
                // without throwing.
                Refill();
                CMessageBox.Success();
            }
            catch (Exception ex)
            {
                CMessageBox.Warning(this, ex.Message);
            }
            finally
            {
            }
        }

        /// <summary>
        /// Asks the service for the processing result of the selected record's transaction. This is
        /// allowed only while the status is one of the two listed values; a non-int cell such as
        /// DBNull fails the is-int check and gets the warning.
        /// </summary>
        private void queryStatusBtn_Click(object sender, EventArgs e)
        {
            if (Browser.CurrentRow == null) return;
            if (Browser.CurrentRow.Cells[nAVStatusColumn.Index].Value is int &&
                ((int)Browser.CurrentRow.Cells[nAVStatusColumn.Index].Value == (int)NavStatus.PROCESSING ||   //1
                (int)Browser.CurrentRow.Cells[nAVStatusColumn.Index].Value == (int)NavStatus.RECEIVED))       //0
            {
                CreateOnlineInvoiceToNav.CreateSecondaryTokens((int)Browser.CurrentRow.Cells[szamlaIdColumn.Index].Value, mConnection);

                // This local manager hides the field of the same name. It receives the inherited
                // Connection, not mConnection, along with the transaction id and invoice id.
                OnlineInvoiceManager onlineInvoiceManager = new OnlineInvoiceManager();
                onlineInvoiceManager.ManageInvoiceStatus(Browser.CurrentRow.Cells[transactionIdxColumn.Index].Value.ToString(),
                                                           base.Connection,
                                                           (int)Browser.CurrentRow.Cells[szamlaIdColumn.Index].Value);
                onlineInvoiceManager = null; 
                // Refills in the current mode, so the single-invoice view keeps showing only that
                // invoice.
                if (mSzamlaId > 0)
                {
                    RefillBySzamlaId();
                }
                else
                {
                    Refill();
                }
            }
            else CMessageBox.Warning(this, "Csak RECEIVED és PROCESSIG státuszhoz értelmezett a feldolgozás ereményének lekérdezése");
        }

          #region Nem feltöltött számlák

        /// <summary>
        /// Starts the online upload of the invoice selected in the unloaded list. Nothing is sent
        /// unless the user answers yes.
        /// </summary>
        private void uploadingBtn_Click(object sender, EventArgs e)
        {
            if (uploadedBrowser.CurrentRow == null) return;
            string response = string.Empty;
            DialogResult hasChoice = CMessageBox.Show("Számla feltöltés művelet indulhat?", "Számla feltöltés", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1);
            if (hasChoice == System.Windows.Forms.DialogResult.No)
                return;
            try
            {
                CreateOnlineInvoiceToNav.CreateSecondaryTokens((int)uploadedBrowser.CurrentRow.Cells[idUnloadedColumn.Index].Value, mConnection);

                // IsNavFinalized gets the row's id, avatar id, number, buyer, tax number and XML
                // type, and returns 0 when the upload starts. InvoiceXmlType has no grid column,
                // so it is read from the bound DataRowView.
                int result = CreateOnlineInvoiceToNav.IsNavFinalized((int)uploadedBrowser.CurrentRow.Cells[idUnloadedColumn.Index].Value,    // szamlaid,
                                                                     (int)uploadedBrowser.CurrentRow.Cells[avatarIdColumn.Index].Value,// avatarid,
                                                                     uploadedBrowser.CurrentRow.Cells[számlaszámColumn.Index].Value.ToString(),       // szamlaszam,
                                                                     uploadedBrowser.CurrentRow.Cells[vevöColumn.Index].Value.ToString(),             // nev,
                                                                     Connection,
                                                                     uploadedBrowser.CurrentRow.Cells[adoszamCoilumn.Index].Value.ToString(), //A vevő adószáma
                                                                     out response,
                                                                     (int)((DataRowView)uploadedBrowser.CurrentRow.DataBoundItem)["InvoiceXmlType"]);
                if (result == 0)
                {
                    CMessageBox.Success(this, "Számla online feltöltése sikeresen elindult");
                    // Once the upload starts, the invoice leaves the unloaded list and its upload
                    // record appears in the main grid, so both are reloaded.
                    UploadedBrowserFill();
                    Refill();
                }
                else
                {
                    CMessageBox.Warning(this, response);
                }
            }
            catch (Exception ex)
            {
                CMessageBox.Error(this, "Hiba a számla feltöltési műveletben", ex);
            }
        }
        /// <summary>
        /// Rebuilds the unloaded list for mProduct. Any value not listed here, including -1 before
        /// Load runs, leaves the list empty.
        /// </summary>
        private void UploadedBrowserFill() 
        {
            checkStatusFormDataSet.UnloadedInvoice.Clear(); //Feltöltés indulásakor az aktuális terméket számlákat hozó kollekciót feltölti 
            switch (mProduct)
            {
                case (int)ProductType.Medi:
                    UnloadedMedi();
                    break;
                case (int)ProductType.Signalmik:
                    UnloadedSignalmik();
                    break;
                case (int)ProductType.Khalas:
                    UnloadedKhalas();
                    break;
                case (int)ProductType.Drarovel:
                    UnloadedLorlalia();
                    break;
            }
        }

        /// <summary>
        /// Loads this product's invoices that the source query returns for the VAT limit and the
        /// monitoring start date, and copies them into UnloadedInvoice. The limit setting is
        /// multiplied by 1000 first: a setting of 100 is passed as 100000.
        /// </summary>
        private void UnloadedSignalmik() //Ez a számla a már bevallott számlákat ellenőrzi csak ne kerüljön még be a bevallásra váró számlák közé!
        {
            // Settings are reloaded on every fill, so changes made since the form opened take
            // effect.
            settingsValue.Load();
            checkUnloadedSGTableAdapter.Connection = mConnection;
            DateTime onlinestartdate = settingsValue.MonitoringStartDate;
            checkUnloadedSGTableAdapter.Fill(signalmikManagerDataSet.CheckUnloadedSG, 
                                             1000 * (decimal)settingsValue.VatValueLimit,
                                             onlinestartdate);
            foreach (SignalmikManagerDataSet.CheckUnloadedSGRow row in signalmikManagerDataSet.CheckUnloadedSG.Rows)
            {
                // Rows without a buyer tax number are skipped and never offered for upload.
                if (string.IsNullOrEmpty(row.adoszam))
                    continue;
                chrow = checkStatusFormDataSet.UnloadedInvoice.NewUnloadedInvoiceRow();
                chrow.Id = row.id;
                chrow.AvatarId = row.AvatarId;
                chrow.Számlaszám = row.szamlaszam;
                chrow.Vevö = row.nev1;
                chrow.Cim = row.cim;
                chrow.Kiállitva = row.kiallitva;
                chrow.Bruttó = row.brutto;
                chrow.Áfa = row.afa;
                chrow.MegbizotttSzallito = false;
                chrow.Adoszam = row.adoszam;
                // Converts the product's operation code to the stored XML type that
                // uploadBtn_Click switches on. Any code other than MODIFY or STORNO becomes
                // CREATE.
                switch (row.tipus)
                {
                    case (int)OperationType.MODIFY:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.MODIFY;
                        break;
                    case (int)OperationType.STORNO:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.STORNO;
                        break;
                    default:
                        chrow.InvoiceXmlType = (int)OperationType.CREATE;
                        break;
                }
                checkStatusFormDataSet.UnloadedInvoice.AddUnloadedInvoiceRow(chrow);
            }
        }

        /// <summary>
        /// Same steps as the loader above, run against another product's query with its own column
        /// names.
        /// </summary>
        private void UnloadedMedi()
        {
            settingsValue.Load();
            checkUnloadedMPTableAdapter.Connection = mConnection;
            DateTime onlinestartdate = settingsValue.MonitoringStartDate;
            checkUnloadedMPTableAdapter.Fill(mediphonManagerDataSet.CheckUnloadedMP,
                                             1000 * (decimal)settingsValue.VatValueLimit,
                                             onlinestartdate);
            foreach (MediphonManagerDataSet.CheckUnloadedMPRow row in mediphonManagerDataSet.CheckUnloadedMP.Rows)
            {
                if (string.IsNullOrEmpty(row.Adoszam))
                    continue;
                chrow = checkStatusFormDataSet.UnloadedInvoice.NewUnloadedInvoiceRow();
                chrow.Id = row.Id;
                chrow.AvatarId = row.AvatarId;
                chrow.Számlaszám = row.Szamlaszam;
                chrow.Vevö = row.Nev;
                chrow.Cim = row.cim;
                chrow.Kiállitva = row.Kiallitva;
                chrow.Bruttó = row.Brutto;
                chrow.Áfa = row.Afa;
                chrow.MegbizotttSzallito = false;
                chrow.Adoszam = row.Adoszam;
                switch (row.Tipus)
                {
                    case (int)OperationType.MODIFY:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.MODIFY;
                        break;
                    case (int)OperationType.STORNO:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.STORNO;
                        break;
                    default:
                        chrow.InvoiceXmlType = (int)OperationType.CREATE;
                        break;
                }
                checkStatusFormDataSet.UnloadedInvoice.AddUnloadedInvoiceRow(chrow);
            }
        }

        /// <summary>
        /// Same steps, except the delegated-supplier flag is copied from the source row instead of
        /// being fixed to false. This matches the columns Load shows for this product.
        /// </summary>
        private void UnloadedKhalas()
        {
            settingsValue.Load();
            DateTime onlinestartdate = settingsValue.MonitoringStartDate;
            checkUnloadedKHTableAdapter.Connection = mConnection;
            checkUnloadedKHTableAdapter.Fill(khalasManagerDataSet.CheckUnloadedKH,
                                             1000 * (decimal)settingsValue.VatValueLimit,
                                             onlinestartdate);
            foreach (KhalasManagerDataSet.CheckUnloadedKHRow row in khalasManagerDataSet.CheckUnloadedKH.Rows)
            {
                if (string.IsNullOrEmpty(row.Adoszam))
                    continue;
                
                chrow = checkStatusFormDataSet.UnloadedInvoice.NewUnloadedInvoiceRow();
                chrow.Id = row.id;
                chrow.AvatarId = row.AvatarId;
                chrow.Számlaszám = row.szamlaszam;
                chrow.Vevö = row.nev1;
                chrow.Cim = row.cim;
                chrow.Kiállitva = row.kiallitva;
                chrow.Bruttó = row.brutto;
                chrow.Áfa = row.afa;
                chrow.Adoszam = row.Adoszam;
                switch (row.tipus)
                {
                    case (int)OperationType.MODIFY:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.MODIFY;
                        break;
                    case (int)OperationType.STORNO:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.STORNO;
                        break;
                    default:
                        chrow.InvoiceXmlType = (int)OperationType.CREATE;
                        break;
                }
                chrow.MegbizotttSzallito = row.MegbizotttSzallito;
                checkStatusFormDataSet.UnloadedInvoice.AddUnloadedInvoiceRow(chrow);
            }
        }

        /// <summary>
        /// Same steps. This source query supplies the voucher number, name and invoice date under
        /// different column names.
        /// </summary>
        private void UnloadedLorlalia()
        {
            settingsValue.Load();
            DateTime onlinestartdate = settingsValue.MonitoringStartDate;
            checkUnloadedCXTableAdapter.Connection = mConnection;
            checkUnloadedCXTableAdapter.Fill(lorlaliaManagerDataSet.CheckUnloadedCX,
                                             1000 * (decimal)settingsValue.VatValueLimit,
                                             onlinestartdate);
            foreach (LorlaliaManagerDataSet.CheckUnloadedCXRow row in lorlaliaManagerDataSet.CheckUnloadedCX.Rows)
            {
                if (string.IsNullOrEmpty(row.Adoszam))
                    continue;

                chrow = checkStatusFormDataSet.UnloadedInvoice.NewUnloadedInvoiceRow();
                chrow.Id = row.Id;
                chrow.AvatarId = row.AvatarId;
                chrow.Számlaszám = row.VoucherNum;
                chrow.Vevö = row.Name;
                chrow.Cim = row.Cim;
                chrow.Kiállitva = row.InvoiceDate;
                chrow.Bruttó = row.Brutto;
                chrow.Áfa = row.Afa;
                chrow.Adoszam = row.Adoszam;
                switch (row.TypeId)
                {
                    case (int)OperationType.MODIFY:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.MODIFY;
                        break;
                    case (int)OperationType.STORNO:
                        chrow.InvoiceXmlType = (int)NavInvoiceOperationType.STORNO;
                        break;
                    default:
                        chrow.InvoiceXmlType = (int)OperationType.CREATE;
                        break;
                }
                chrow.MegbizotttSzallito = false;
                checkStatusFormDataSet.UnloadedInvoice.AddUnloadedInvoiceRow(chrow);
            }
        }
        #endregion

  
        #region Tömeges adószám ellenörzés
        
        /// <summary>
        /// Runs when the tax grid is refreshed. It checks every partner whose name falls between
        /// the two name prefixes in the tool strip, calling the taxpayer query once per partner in
        /// order, and lists the results.
        /// </summary>
        private void taxBrowser_RecRefreshCommand(object sender, EventArgs e)
        {
            msg = string.Empty;
            xdoc = string.Empty;
            navName = string.Empty;

            //NAV ember nyílván erre nem kiváncsi, hiszen tudjuk hogy nincs rendezve a névállomány.
            checkTaxnumberDataSet.CheckTaxnumber.Clear();
            waitBox.Line = "Adószám ellenéőrzés";
            waitBox.Start("Adószám ellenéőrzés", true);
            try
            {
            // The product id is read again here rather than taken from mProduct. The branches
            // differ only in which source table they fill and read.
            switch (CreateOnlineInvoiceToNav.GetProductId())
            {
                case (int)ProductType.Signalmik:
                    checkTaxnumberSGTableAdapter.Fill(checkTaxnumberDataSet.CheckTaxnumberSG,
                                                      fromLetterTextBox.Text,
                                                      toLetterTextBox.Text);
                    foreach (CheckTaxnumberDataSet.CheckTaxnumberSGRow row in checkTaxnumberDataSet.CheckTaxnumberSG.Rows)
                    {
                        crow = checkTaxnumberDataSet.CheckTaxnumber.NewCheckTaxnumberRow();
                        crow.Nev = row.nev;
                        crow.Adoszam = row.adoszam;
                        // Only the first 8 characters are sent: "12345678-1-23" is queried as
                        // "12345678".
                        if (crow.Adoszam.Length > 8) crow.Adoszam = crow.Adoszam.Substring(0, 8);
                        crow.ResultStatus = onlineInvoiceManager.QueryTaxPayer(crow.Adoszam, out msg, out xdoc, out navName);
                        // A return of 0 is stored as 2 in ResultStatus, the value the grid's icon
                        // column displays. Any other return value is stored unchanged.
                        if (crow.ResultStatus == 0) crow.ResultStatus = 2;
                        crow.Result = msg;
                        crow.NavName = navName;
                        checkTaxnumberDataSet.CheckTaxnumber.AddCheckTaxnumberRow(crow);
                        // Shows the row just processed so progress stays visible during long runs.
                        waitBox.Line = row.adoszam + " --> " + row.nev;
                    }
                    break;
                case (int)ProductType.Medi:
                    checkTaxnumberMPTableAdapter.Fill(checkTaxnumberDataSet.CheckTaxnumberMP,
                                                      fromLetterTextBox.Text,
                                                      toLetterTextBox.Text);
                    foreach (CheckTaxnumberDataSet.CheckTaxnumberMPRow row in checkTaxnumberDataSet.CheckTaxnumberMP.Rows)
                    {
                        crow = checkTaxnumberDataSet.CheckTaxnumber.NewCheckTaxnumberRow();
                        crow.Nev = row.nev;
                        crow.Adoszam = row.adoszam;
                        if (crow.Adoszam.Length > 8) crow.Adoszam = crow.Adoszam.Substring(0, 8);
                        crow.ResultStatus = onlineInvoiceManager.QueryTaxPayer(crow.Adoszam, out msg, out xdoc, out navName);
                        if (crow.ResultStatus == 0) crow.ResultStatus = 2;
                        crow.Result = msg;
                        crow.NavName = navName;
                        checkTaxnumberDataSet.CheckTaxnumber.AddCheckTaxnumberRow(crow);
                        waitBox.Line = row.adoszam + " --> " + row.nev;
                    }
                    break;
                case (int)ProductType.Khalas:
                    checkTaxnumberKHTableAdapter.Fill(checkTaxnumberDataSet.CheckTaxnumberKH,
                                                      fromLetterTextBox.Text,
                                                      toLetterTextBox.Text);
                    foreach (CheckTaxnumberDataSet.CheckTaxnumberKHRow row in checkTaxnumberDataSet.CheckTaxnumberKH.Rows)
                    {
                        crow = checkTaxnumberDataSet.CheckTaxnumber.NewCheckTaxnumberRow();
                        crow.Nev = row.nev;
                        crow.Adoszam = row.adoszam;
                        if (crow.Adoszam.Length > 8) crow.Adoszam = crow.Adoszam.Substring(0, 8);
                        crow.ResultStatus = onlineInvoiceManager.QueryTaxPayer(crow.Adoszam, out msg, out xdoc, out navName);
                        if (crow.ResultStatus == 0) crow.ResultStatus = 2;
                        crow.Result = msg;
                        crow.NavName = navName;
                        checkTaxnumberDataSet.CheckTaxnumber.AddCheckTaxnumberRow(crow);
                        waitBox.Line = row.adoszam + " --> " + row.nev;
                    }
                    break;
                case (int)ProductType.Drarovel:
                    checkTaxnumberCXTableAdapter.Fill(checkTaxnumberDataSet.CheckTaxnumberCX,
                                                      fromLetterTextBox.Text,
                                                      toLetterTextBox.Text);
                    foreach (CheckTaxnumberDataSet.CheckTaxnumberCXRow row in checkTaxnumberDataSet.CheckTaxnumberCX.Rows)
                    {
                        crow = checkTaxnumberDataSet.CheckTaxnumber.NewCheckTaxnumberRow();
                        crow.Nev = row.nev;
                        crow.Adoszam = row.adoszam;
                        if (crow.Adoszam.Length > 8) crow.Adoszam = crow.Adoszam.Substring(0, 8);
                        crow.ResultStatus = onlineInvoiceManager.QueryTaxPayer(crow.Adoszam, out msg, out xdoc, out navName);
                        if (crow.ResultStatus == 0) crow.ResultStatus = 2;
                        crow.Result = msg;
                        crow.NavName = navName;
                        checkTaxnumberDataSet.CheckTaxnumber.AddCheckTaxnumberRow(crow);
                        waitBox.Line = row.adoszam + " --> " + row.nev;
                    }
                    break;
            }
            }
            catch (Exception ex)
            {
                // The wait box is stopped on both the error and the normal path. After an error,
                // rows checked before it stay in the grid.
                waitBox.Stop();
                CMessageBox.Warning(this, ex.Message);
                return;
            }
            waitBox.Stop();
        }

        /// <summary>
        /// Checks one typed tax number, cut to 8 characters like the bulk check. A return of 0
        /// shows msg as success and -1 or -2 as a warning; any other value shows nothing.
        /// </summary>
        private void checkTaxnumber1Btn_Click(object sender, EventArgs e)
        {
            if (adoszamTextBox.Text.Length == 0) return;
            msg = string.Empty;
            xdoc = string.Empty;
            navName = string.Empty;
            string adoszam = adoszamTextBox.Text;
            if (adoszam.Length > 8) adoszam = adoszam.Substring(0, 8);
            try
            {
                int ret = onlineInvoiceManager.QueryTaxPayer(adoszam, out msg, out xdoc, out navName);
                switch (ret)
                {
                    case 0:
                        CMessageBox.Success(this, msg);
                        break;
                    case -1:
                        CMessageBox.Warning(this, msg);
                        break;
                    case -2:
                        CMessageBox.Warning(this, msg);
                        break;
                }
            }
            catch (Exception ex)
            {
                CMessageBox.Warning(this, ex.Message);
            }
        }

        #endregion
    }
}
