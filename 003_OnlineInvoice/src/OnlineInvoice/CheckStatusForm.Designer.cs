namespace OnlineInvoice
{
    partial class CheckStatusForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle8 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle9 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle10 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle11 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle12 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle13 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle14 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle15 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle16 = new System.Windows.Forms.DataGridViewCellStyle();
            this.browserToolStrip = new Cobra.Custom.BrowserToolStrip();
            this.Browser = new Cobra.Custom.CBrowserGrid();
            this.createddateColumn = new Cobra.Custom.DateColumn();
            this.serverColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.catalogColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.szamlaszamColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.nevColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.transactionIdxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.navStatusTextColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.statusIconColumn = new OnlineInvoice.NavStatusColumnColumn();
            this.nAVStatusColumn = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.responseLogColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.idColumn = new Cobra.Custom.IdentityColumn();
            this.tokenPesponseXmlColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.manageInvoiceResponseXmlColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.szamlaXmlColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.szamlaIdColumn = new Cobra.Custom.IdentityColumn();
            this.invoiceXmlTypeColumn = new OnlineInvoice.OperationTypeColumnColumn();
            this.megbizotttSzallitoColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.onlineInvoiceBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.checkStatusFormDataSet = new OnlineInvoice.CheckStatusFormDataSet();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButton1 = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.queryStatusBtn = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.showSzamlaXmlBtn = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.showResponseLog = new System.Windows.Forms.ToolStripButton();
            this.allUploadRadioBtn = new System.Windows.Forms.RadioButton();
            this.statusRadioBtn = new System.Windows.Forms.RadioButton();
            this.statusCombo = new Cobra.Custom.CComboBox();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.onlineInvoiceItemBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.panel5 = new System.Windows.Forms.Panel();
            this.errorLogLabel = new System.Windows.Forms.Label();
            this.errorCodeTextBox = new System.Windows.Forms.TextBox();
            this.panel4 = new System.Windows.Forms.Panel();
            this.itemBrowser = new Cobra.Custom.CBrowserGrid();
            this.timestempColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.navStatusColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.funkCodeColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.statusLogColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.requestIdColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.errorCodeColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.idItemColumn = new Cobra.Custom.IdentityColumn();
            this.onlineInvoiceIdColumn = new Cobra.Custom.IdentityColumn();
            this.navStatusDataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pesponseXmlColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.itemBrowserPanel = new System.Windows.Forms.Panel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.browserToolStrip1 = new Cobra.Custom.BrowserToolStrip();
            this.queryInvoiceStatusBtn = new System.Windows.Forms.ToolStripButton();
            this.browserPanel = new System.Windows.Forms.Panel();
            this.sepPanel = new System.Windows.Forms.Panel();
            this.tabControl = new System.Windows.Forms.TabControl();
            this.browserPage = new System.Windows.Forms.TabPage();
            this.invoiceResponsePanel = new System.Windows.Forms.Panel();
            this.manageInvoiceResponseTextBox = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.xmlPage = new System.Windows.Forms.TabPage();
            this.xmlTextBox = new System.Windows.Forms.TextBox();
            this.unloadedInvoicePage = new System.Windows.Forms.TabPage();
            this.panel7 = new System.Windows.Forms.Panel();
            this.browserToolStrip2 = new Cobra.Custom.BrowserToolStrip();
            this.uploadedBrowser = new Cobra.Custom.CBrowserGrid();
            this.számlaszámColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.vevöColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.cimColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.kiállitvaColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.áfaColumn = new Cobra.Custom.DecimalColumn();
            this.bruttőColumn = new Cobra.Custom.DecimalColumn();
            this.idUnloadedColumn = new Cobra.Custom.IdentityColumn();
            this.avatarIdColumn = new Cobra.Custom.IdentityColumn();
            this.megbizottSzallitoUploadColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.adoszamCoilumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.unloadedInvoiceBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.uploadingBtn = new System.Windows.Forms.ToolStripButton();
            this.checkTaxnymberPage = new System.Windows.Forms.TabPage();
            this.taxBrowser = new Cobra.Custom.CBrowserGrid();
            this.nevPartnerColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.adoszamColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.resultStatusColumn = new OnlineInvoice.NavStatusColumnColumn();
            this.resultColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.navNameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.checkTaxnumberBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.checkTaxnumberDataSet = new OnlineInvoice.CheckTaxnumberDataSet();
            this.panel2 = new System.Windows.Forms.Panel();
            this.browserToolStrip3 = new Cobra.Custom.BrowserToolStrip();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.fromLetterTextBox = new System.Windows.Forms.ToolStripTextBox();
            this.fromLetterLabel = new System.Windows.Forms.ToolStripLabel();
            this.toLetterTextBox = new System.Windows.Forms.ToolStripTextBox();
            this.toolStripLabel1 = new System.Windows.Forms.ToolStripLabel();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.voucherNumFilterTypeCombo = new Cobra.Custom.FComboBox();
            this.szlaszamLabel = new System.Windows.Forms.Label();
            this.voucherNumTextEdit = new System.Windows.Forms.TextBox();
            this.statusFilterPanel = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.withoutDONECheckBox = new System.Windows.Forms.RadioButton();
            this.periodLabel = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.fromDateEdit = new Cobra.Custom.DateEdit();
            this.toDateEdit = new Cobra.Custom.DateEdit();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.groupBox2 = new System.Windows.Forms.GroupBox();
            this.checkTaxnumber1Btn = new System.Windows.Forms.Button();
            this.adoszamTextBox = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.onlineInvoiceTableAdapter = new OnlineInvoice.CheckStatusFormDataSetTableAdapters.OnlineInvoiceTableAdapter();
            this.onlineInvoiceItemTableAdapter = new OnlineInvoice.CheckStatusFormDataSetTableAdapters.OnlineInvoiceItemTableAdapter();
            this.navStatusColumnColumn1 = new OnlineInvoice.NavStatusColumnColumn();
            this.getMegbizotttSzallitoBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.getMegbizotttSzallitoTableAdapter = new OnlineInvoice.CheckStatusFormDataSetTableAdapters.GetMegbizotttSzallitoTableAdapter();
            this.FunctionPanel.SuspendLayout();
            this.DataPanel.SuspendLayout();
            this.ButtonsPanel.SuspendLayout();
            this.MainPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip)).BeginInit();
            this.browserToolStrip.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Browser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.onlineInvoiceBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.checkStatusFormDataSet)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.onlineInvoiceItemBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemBrowser)).BeginInit();
            this.itemBrowserPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip1)).BeginInit();
            this.browserToolStrip1.SuspendLayout();
            this.browserPanel.SuspendLayout();
            this.tabControl.SuspendLayout();
            this.browserPage.SuspendLayout();
            this.invoiceResponsePanel.SuspendLayout();
            this.xmlPage.SuspendLayout();
            this.unloadedInvoicePage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip2)).BeginInit();
            this.browserToolStrip2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.uploadedBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.unloadedInvoiceBindingSource)).BeginInit();
            this.checkTaxnymberPage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.taxBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.checkTaxnumberBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.checkTaxnumberDataSet)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip3)).BeginInit();
            this.browserToolStrip3.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.statusFilterPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.getMegbizotttSzallitoBindingSource)).BeginInit();
            this.SuspendLayout();
            // 
            // FunctionPanel
            // 
            this.FunctionPanel.Location = new System.Drawing.Point(0, 566);
            this.FunctionPanel.Size = new System.Drawing.Size(984, 39);
            // 
            // DataPanel
            // 
            this.DataPanel.Controls.Add(this.splitContainer1);
            this.DataPanel.Location = new System.Drawing.Point(0, 1);
            this.DataPanel.Padding = new System.Windows.Forms.Padding(0, 3, 0, 0);
            this.DataPanel.Size = new System.Drawing.Size(984, 564);
            // 
            // ButtonsPanel
            // 
            this.ButtonsPanel.Location = new System.Drawing.Point(797, 1);
            // 
            // FilterPanel
            // 
            this.FilterPanel.Location = new System.Drawing.Point(0, 565);
            this.FilterPanel.Size = new System.Drawing.Size(984, 1);
            // 
            // SelectPanel
            // 
            this.SelectPanel.Size = new System.Drawing.Size(984, 1);
            // 
            // MainPanel
            // 
            this.MainPanel.Location = new System.Drawing.Point(0, 56);
            this.MainPanel.Size = new System.Drawing.Size(984, 605);
            // 
            // browserToolStrip
            // 
            this.browserToolStrip.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip.BrowserGrid = this.Browser;
            this.browserToolStrip.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.browserToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripSeparator2,
            this.toolStripButton1,
            this.toolStripSeparator4,
            this.queryStatusBtn,
            this.toolStripSeparator1,
            this.showSzamlaXmlBtn,
            this.toolStripSeparator3,
            this.showResponseLog});
            this.browserToolStrip.Location = new System.Drawing.Point(0, 287);
            this.browserToolStrip.Name = "browserToolStrip";
            this.browserToolStrip.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip.Size = new System.Drawing.Size(758, 25);
            this.browserToolStrip.TabIndex = 3;
            this.browserToolStrip.Text = "browserToolStrip1";
            // 
            // Browser
            // 
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.Browser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.Browser.AutoGenerateColumns = false;
            this.Browser.BackgroundColor = System.Drawing.Color.White;
            this.Browser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.Browser.ClipboardCopy = false;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.Browser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.Browser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.Browser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.createddateColumn,
            this.serverColumn,
            this.catalogColumn,
            this.szamlaszamColumn,
            this.nevColumn,
            this.transactionIdxColumn,
            this.navStatusTextColumn,
            this.statusIconColumn,
            this.nAVStatusColumn,
            this.responseLogColumn,
            this.idColumn,
            this.tokenPesponseXmlColumn,
            this.manageInvoiceResponseXmlColumn,
            this.szamlaXmlColumn,
            this.szamlaIdColumn,
            this.invoiceXmlTypeColumn,
            this.megbizotttSzallitoColumn});
            this.Browser.DataExport = false;
            this.Browser.DataSource = this.onlineInvoiceBindingSource;
            this.Browser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Browser.Location = new System.Drawing.Point(0, 0);
            this.Browser.MultiSelect = false;
            this.Browser.Name = "Browser";
            this.Browser.ShowInsert = false;
            this.Browser.ShowOpen = false;
            this.Browser.Size = new System.Drawing.Size(758, 286);
            this.Browser.TabIndex = 12;
            this.Browser.TopCount = 100;
            this.Browser.RecDeleteCommand += new System.EventHandler(this.Browser_RecDeleteCommand);
            this.Browser.RecRefreshCommand += new System.EventHandler(this.Browser_RecRefreshCommand);
            // 
            // createddateColumn
            // 
            this.createddateColumn.DataPropertyName = "Createddate";
            this.createddateColumn.HeaderText = "Elindítva";
            this.createddateColumn.Name = "createddateColumn";
            this.createddateColumn.Width = 80;
            // 
            // serverColumn
            // 
            this.serverColumn.DataPropertyName = "Server";
            this.serverColumn.HeaderText = "SQL szerver";
            this.serverColumn.Name = "serverColumn";
            this.serverColumn.Visible = false;
            this.serverColumn.Width = 90;
            // 
            // catalogColumn
            // 
            this.catalogColumn.DataPropertyName = "Catalog";
            this.catalogColumn.HeaderText = "Adatbázis";
            this.catalogColumn.Name = "catalogColumn";
            this.catalogColumn.Visible = false;
            this.catalogColumn.Width = 80;
            // 
            // szamlaszamColumn
            // 
            this.szamlaszamColumn.DataPropertyName = "Szamlaszam";
            this.szamlaszamColumn.HeaderText = "Számlaszám";
            this.szamlaszamColumn.Name = "szamlaszamColumn";
            this.szamlaszamColumn.Width = 115;
            // 
            // nevColumn
            // 
            this.nevColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.nevColumn.DataPropertyName = "Nev";
            this.nevColumn.HeaderText = "Vevő";
            this.nevColumn.Name = "nevColumn";
            // 
            // transactionIdxColumn
            // 
            this.transactionIdxColumn.DataPropertyName = "TransactionId";
            this.transactionIdxColumn.HeaderText = "Tranzakció ID";
            this.transactionIdxColumn.Name = "transactionIdxColumn";
            // 
            // navStatusTextColumn
            // 
            this.navStatusTextColumn.DataPropertyName = "NavStatusText";
            this.navStatusTextColumn.HeaderText = "Státusz";
            this.navStatusTextColumn.Name = "navStatusTextColumn";
            this.navStatusTextColumn.Width = 80;
            // 
            // statusIconColumn
            // 
            this.statusIconColumn.DataPropertyName = "StatusIcon";
            this.statusIconColumn.HeaderText = "";
            this.statusIconColumn.Name = "statusIconColumn";
            this.statusIconColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.statusIconColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.statusIconColumn.Width = 30;
            // 
            // nAVStatusColumn
            // 
            this.nAVStatusColumn.DataPropertyName = "NavStatus";
            this.nAVStatusColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing;
            this.nAVStatusColumn.DisplayStyleForCurrentCellOnly = true;
            this.nAVStatusColumn.HeaderText = "";
            this.nAVStatusColumn.Name = "nAVStatusColumn";
            this.nAVStatusColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.nAVStatusColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            // 
            // responseLogColumn
            // 
            this.responseLogColumn.DataPropertyName = "ResponseLog";
            this.responseLogColumn.HeaderText = "ResponseLog";
            this.responseLogColumn.Name = "responseLogColumn";
            this.responseLogColumn.Visible = false;
            // 
            // idColumn
            // 
            this.idColumn.DataPropertyName = "Id";
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idColumn.DefaultCellStyle = dataGridViewCellStyle3;
            this.idColumn.HeaderText = "Id";
            this.idColumn.Name = "idColumn";
            this.idColumn.ReadOnly = true;
            this.idColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idColumn.Visible = false;
            this.idColumn.Width = 35;
            // 
            // tokenPesponseXmlColumn
            // 
            this.tokenPesponseXmlColumn.DataPropertyName = "TokenPesponseXml";
            this.tokenPesponseXmlColumn.HeaderText = "TokenPesponseXml";
            this.tokenPesponseXmlColumn.Name = "tokenPesponseXmlColumn";
            this.tokenPesponseXmlColumn.Visible = false;
            // 
            // manageInvoiceResponseXmlColumn
            // 
            this.manageInvoiceResponseXmlColumn.DataPropertyName = "ManageInvoiceResponseXml";
            this.manageInvoiceResponseXmlColumn.HeaderText = "ManageInvoiceResponseXml";
            this.manageInvoiceResponseXmlColumn.Name = "manageInvoiceResponseXmlColumn";
            this.manageInvoiceResponseXmlColumn.Visible = false;
            // 
            // szamlaXmlColumn
            // 
            this.szamlaXmlColumn.DataPropertyName = "SzamlaXml";
            this.szamlaXmlColumn.HeaderText = "SzamlaXml";
            this.szamlaXmlColumn.Name = "szamlaXmlColumn";
            this.szamlaXmlColumn.Visible = false;
            // 
            // szamlaIdColumn
            // 
            this.szamlaIdColumn.DataPropertyName = "SzamlaId";
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.szamlaIdColumn.DefaultCellStyle = dataGridViewCellStyle4;
            this.szamlaIdColumn.HeaderText = "SzamlaId";
            this.szamlaIdColumn.Name = "szamlaIdColumn";
            this.szamlaIdColumn.Visible = false;
            this.szamlaIdColumn.Width = 35;
            // 
            // invoiceXmlTypeColumn
            // 
            this.invoiceXmlTypeColumn.DataPropertyName = "InvoiceXmlType";
            this.invoiceXmlTypeColumn.HeaderText = "Sz";
            this.invoiceXmlTypeColumn.Name = "invoiceXmlTypeColumn";
            this.invoiceXmlTypeColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.invoiceXmlTypeColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.invoiceXmlTypeColumn.ToolTipText = "Számla/Helyesbítő/Sztornó";
            this.invoiceXmlTypeColumn.Width = 30;
            // 
            // megbizotttSzallitoColumn
            // 
            this.megbizotttSzallitoColumn.DataPropertyName = "MegbizotttSzallito";
            this.megbizotttSzallitoColumn.HeaderText = "Ö";
            this.megbizotttSzallitoColumn.Name = "megbizotttSzallitoColumn";
            this.megbizotttSzallitoColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.megbizotttSzallitoColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.megbizotttSzallitoColumn.ToolTipText = "Önkörmányzati számla";
            this.megbizotttSzallitoColumn.Visible = false;
            this.megbizotttSzallitoColumn.Width = 30;
            // 
            // onlineInvoiceBindingSource
            // 
            this.onlineInvoiceBindingSource.DataMember = "OnlineInvoice";
            this.onlineInvoiceBindingSource.DataSource = this.checkStatusFormDataSet;
            // 
            // checkStatusFormDataSet
            // 
            this.checkStatusFormDataSet.DataSetName = "CheckStatusFormDataSet";
            this.checkStatusFormDataSet.EnforceConstraints = false;
            this.checkStatusFormDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 25);
            // 
            // toolStripButton1
            // 
            this.toolStripButton1.Image = global::OnlineInvoice.Properties.Resources.send_nav;
            this.toolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton1.Name = "toolStripButton1";
            this.toolStripButton1.Size = new System.Drawing.Size(71, 22);
            this.toolStripButton1.Text = "Feltöltés";
            this.toolStripButton1.Click += new System.EventHandler(this.uploadBtn_Click);
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new System.Drawing.Size(6, 25);
            // 
            // queryStatusBtn
            // 
            this.queryStatusBtn.Image = global::OnlineInvoice.Properties.Resources.send_nav;
            this.queryStatusBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.queryStatusBtn.Name = "queryStatusBtn";
            this.queryStatusBtn.Size = new System.Drawing.Size(121, 22);
            this.queryStatusBtn.Text = "Státusz lekérdezés";
            this.queryStatusBtn.Click += new System.EventHandler(this.queryStatusBtn_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // showSzamlaXmlBtn
            // 
            this.showSzamlaXmlBtn.Image = global::OnlineInvoice.Properties.Resources.Kereses;
            this.showSzamlaXmlBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.showSzamlaXmlBtn.Name = "showSzamlaXmlBtn";
            this.showSzamlaXmlBtn.Size = new System.Drawing.Size(140, 22);
            this.showSzamlaXmlBtn.Text = "Elküldött számla XML";
            this.showSzamlaXmlBtn.Click += new System.EventHandler(this.showSzamlaXmlBtn_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(6, 25);
            // 
            // showResponseLog
            // 
            this.showResponseLog.Image = global::OnlineInvoice.Properties.Resources.Kereses;
            this.showResponseLog.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.showResponseLog.Name = "showResponseLog";
            this.showResponseLog.Size = new System.Drawing.Size(122, 20);
            this.showResponseLog.Text = "Hibás feltöltés log";
            this.showResponseLog.Click += new System.EventHandler(this.showResponseLog_Click);
            // 
            // allUploadRadioBtn
            // 
            this.allUploadRadioBtn.AutoSize = true;
            this.allUploadRadioBtn.Location = new System.Drawing.Point(9, 21);
            this.allUploadRadioBtn.Name = "allUploadRadioBtn";
            this.allUploadRadioBtn.Size = new System.Drawing.Size(59, 17);
            this.allUploadRadioBtn.TabIndex = 13;
            this.allUploadRadioBtn.Text = "Összes";
            this.allUploadRadioBtn.UseVisualStyleBackColor = true;
            this.allUploadRadioBtn.CheckedChanged += new System.EventHandler(this.allUndoeRadioBtn_CheckedChanged);
            // 
            // statusRadioBtn
            // 
            this.statusRadioBtn.Location = new System.Drawing.Point(9, 67);
            this.statusRadioBtn.Name = "statusRadioBtn";
            this.statusRadioBtn.Size = new System.Drawing.Size(75, 17);
            this.statusRadioBtn.TabIndex = 14;
            this.statusRadioBtn.Text = "Választott";
            this.statusRadioBtn.UseVisualStyleBackColor = true;
            this.statusRadioBtn.CheckedChanged += new System.EventHandler(this.statusRadioBtn_CheckedChanged);
            // 
            // statusCombo
            // 
            this.statusCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.statusCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.statusCombo.DisplayMember = "Nev";
            this.statusCombo.Enabled = false;
            this.statusCombo.FormattingEnabled = true;
            this.statusCombo.Location = new System.Drawing.Point(84, 66);
            this.statusCombo.Name = "statusCombo";
            this.statusCombo.Size = new System.Drawing.Size(100, 21);
            this.statusCombo.TabIndex = 52;
            this.statusCombo.Text = "PROCESSING";
            this.statusCombo.ValueMember = "Id";
            // 
            // panel3
            // 
            this.panel3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(172)))), ((int)(((byte)(150)))));
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 286);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(758, 1);
            this.panel3.TabIndex = 14;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(173)))), ((int)(((byte)(150)))));
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(0, 312);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(758, 1);
            this.panel1.TabIndex = 13;
            // 
            // onlineInvoiceItemBindingSource
            // 
            this.onlineInvoiceItemBindingSource.DataMember = "FK_OnlineInvoiceItem_OnlineInvoice";
            this.onlineInvoiceItemBindingSource.DataSource = this.onlineInvoiceBindingSource;
            // 
            // panel5
            // 
            this.panel5.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(172)))), ((int)(((byte)(150)))));
            this.panel5.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel5.Location = new System.Drawing.Point(0, 102);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(758, 1);
            this.panel5.TabIndex = 17;
            // 
            // errorLogLabel
            // 
            this.errorLogLabel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.errorLogLabel.Location = new System.Drawing.Point(0, 103);
            this.errorLogLabel.Name = "errorLogLabel";
            this.errorLogLabel.Size = new System.Drawing.Size(758, 20);
            this.errorLogLabel.TabIndex = 19;
            this.errorLogLabel.Text = "Válasz üzenet:";
            this.errorLogLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // errorCodeTextBox
            // 
            this.errorCodeTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.onlineInvoiceItemBindingSource, "StatusLog", true));
            this.errorCodeTextBox.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.errorCodeTextBox.Location = new System.Drawing.Point(0, 123);
            this.errorCodeTextBox.Multiline = true;
            this.errorCodeTextBox.Name = "errorCodeTextBox";
            this.errorCodeTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.errorCodeTextBox.Size = new System.Drawing.Size(758, 35);
            this.errorCodeTextBox.TabIndex = 18;
            // 
            // panel4
            // 
            this.panel4.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(172)))), ((int)(((byte)(150)))));
            this.panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel4.Location = new System.Drawing.Point(0, 158);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(758, 1);
            this.panel4.TabIndex = 15;
            // 
            // itemBrowser
            // 
            dataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.itemBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle5;
            this.itemBrowser.AutoGenerateColumns = false;
            this.itemBrowser.BackgroundColor = System.Drawing.Color.White;
            this.itemBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.itemBrowser.ClipboardCopy = false;
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle6.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.itemBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle6;
            this.itemBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.itemBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.timestempColumn,
            this.navStatusColumn1,
            this.funkCodeColumn,
            this.statusLogColumn,
            this.requestIdColumn,
            this.errorCodeColumn,
            this.idItemColumn,
            this.onlineInvoiceIdColumn,
            this.navStatusDataGridViewTextBoxColumn1,
            this.pesponseXmlColumn});
            this.itemBrowser.DataExport = false;
            this.itemBrowser.DataSource = this.onlineInvoiceItemBindingSource;
            this.itemBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.itemBrowser.Location = new System.Drawing.Point(0, 0);
            this.itemBrowser.MultiSelect = false;
            this.itemBrowser.Name = "itemBrowser";
            this.itemBrowser.ShowDelete = false;
            this.itemBrowser.ShowInsert = false;
            this.itemBrowser.ShowOpen = false;
            this.itemBrowser.ShowRefresh = false;
            this.itemBrowser.Size = new System.Drawing.Size(758, 101);
            this.itemBrowser.TabIndex = 16;
            this.itemBrowser.TopCount = 100;
            // 
            // timestempColumn
            // 
            this.timestempColumn.DataPropertyName = "Timestemp";
            this.timestempColumn.HeaderText = "Időbélyeg";
            this.timestempColumn.Name = "timestempColumn";
            this.timestempColumn.Width = 150;
            // 
            // navStatusColumn1
            // 
            this.navStatusColumn1.DataPropertyName = "NavStatusText";
            this.navStatusColumn1.HeaderText = "Státusz";
            this.navStatusColumn1.Name = "navStatusColumn1";
            this.navStatusColumn1.Width = 80;
            // 
            // funkCodeColumn
            // 
            this.funkCodeColumn.DataPropertyName = "FunkCode";
            this.funkCodeColumn.HeaderText = "Funk. kód";
            this.funkCodeColumn.Name = "funkCodeColumn";
            this.funkCodeColumn.Width = 80;
            // 
            // statusLogColumn
            // 
            this.statusLogColumn.DataPropertyName = "StatusLog";
            this.statusLogColumn.HeaderText = "StatusLog";
            this.statusLogColumn.Name = "statusLogColumn";
            this.statusLogColumn.Visible = false;
            // 
            // requestIdColumn
            // 
            this.requestIdColumn.DataPropertyName = "RequestId";
            this.requestIdColumn.HeaderText = "Request ID";
            this.requestIdColumn.Name = "requestIdColumn";
            this.requestIdColumn.Width = 150;
            // 
            // errorCodeColumn
            // 
            this.errorCodeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.errorCodeColumn.DataPropertyName = "ErrorCode";
            this.errorCodeColumn.HeaderText = "Hibakód";
            this.errorCodeColumn.Name = "errorCodeColumn";
            // 
            // idItemColumn
            // 
            this.idItemColumn.DataPropertyName = "Id";
            dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idItemColumn.DefaultCellStyle = dataGridViewCellStyle7;
            this.idItemColumn.HeaderText = "Id";
            this.idItemColumn.Name = "idItemColumn";
            this.idItemColumn.ReadOnly = true;
            this.idItemColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idItemColumn.Visible = false;
            this.idItemColumn.Width = 35;
            // 
            // onlineInvoiceIdColumn
            // 
            this.onlineInvoiceIdColumn.DataPropertyName = "OnlineInvoiceId";
            dataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.onlineInvoiceIdColumn.DefaultCellStyle = dataGridViewCellStyle8;
            this.onlineInvoiceIdColumn.HeaderText = "OnlineInvoiceId";
            this.onlineInvoiceIdColumn.Name = "onlineInvoiceIdColumn";
            this.onlineInvoiceIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.onlineInvoiceIdColumn.Visible = false;
            this.onlineInvoiceIdColumn.Width = 35;
            // 
            // navStatusDataGridViewTextBoxColumn1
            // 
            this.navStatusDataGridViewTextBoxColumn1.DataPropertyName = "NavStatus";
            this.navStatusDataGridViewTextBoxColumn1.HeaderText = "NavStatus";
            this.navStatusDataGridViewTextBoxColumn1.Name = "navStatusDataGridViewTextBoxColumn1";
            this.navStatusDataGridViewTextBoxColumn1.Visible = false;
            // 
            // pesponseXmlColumn
            // 
            this.pesponseXmlColumn.DataPropertyName = "PesponseXml";
            this.pesponseXmlColumn.HeaderText = "PesponseXml";
            this.pesponseXmlColumn.Name = "pesponseXmlColumn";
            this.pesponseXmlColumn.Visible = false;
            // 
            // itemBrowserPanel
            // 
            this.itemBrowserPanel.Controls.Add(this.itemBrowser);
            this.itemBrowserPanel.Controls.Add(this.panel6);
            this.itemBrowserPanel.Controls.Add(this.browserToolStrip1);
            this.itemBrowserPanel.Controls.Add(this.panel5);
            this.itemBrowserPanel.Controls.Add(this.errorLogLabel);
            this.itemBrowserPanel.Controls.Add(this.errorCodeTextBox);
            this.itemBrowserPanel.Controls.Add(this.panel4);
            this.itemBrowserPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.itemBrowserPanel.Location = new System.Drawing.Point(0, 374);
            this.itemBrowserPanel.Name = "itemBrowserPanel";
            this.itemBrowserPanel.Size = new System.Drawing.Size(758, 159);
            this.itemBrowserPanel.TabIndex = 15;
            // 
            // panel6
            // 
            this.panel6.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(172)))), ((int)(((byte)(150)))));
            this.panel6.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel6.Location = new System.Drawing.Point(0, 101);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(758, 1);
            this.panel6.TabIndex = 21;
            this.panel6.Visible = false;
            // 
            // browserToolStrip1
            // 
            this.browserToolStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip1.BrowserGrid = this.itemBrowser;
            this.browserToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.browserToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.queryInvoiceStatusBtn});
            this.browserToolStrip1.Location = new System.Drawing.Point(0, 69);
            this.browserToolStrip1.Name = "browserToolStrip1";
            this.browserToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip1.Size = new System.Drawing.Size(758, 25);
            this.browserToolStrip1.TabIndex = 20;
            this.browserToolStrip1.Text = "browserToolStrip1";
            this.browserToolStrip1.Visible = false;
            // 
            // queryInvoiceStatusBtn
            // 
            this.queryInvoiceStatusBtn.Image = global::OnlineInvoice.Properties.Resources.Kereses;
            this.queryInvoiceStatusBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.queryInvoiceStatusBtn.Name = "queryInvoiceStatusBtn";
            this.queryInvoiceStatusBtn.Size = new System.Drawing.Size(202, 22);
            this.queryInvoiceStatusBtn.Text = "QueryInvoiceStatus() választ XML";
            this.queryInvoiceStatusBtn.Click += new System.EventHandler(this.queryInvoiceStatusBtn_Click);
            // 
            // browserPanel
            // 
            this.browserPanel.Controls.Add(this.Browser);
            this.browserPanel.Controls.Add(this.panel3);
            this.browserPanel.Controls.Add(this.browserToolStrip);
            this.browserPanel.Controls.Add(this.panel1);
            this.browserPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.browserPanel.Location = new System.Drawing.Point(0, 0);
            this.browserPanel.Name = "browserPanel";
            this.browserPanel.Size = new System.Drawing.Size(758, 313);
            this.browserPanel.TabIndex = 16;
            // 
            // sepPanel
            // 
            this.sepPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.sepPanel.Location = new System.Drawing.Point(0, 368);
            this.sepPanel.Name = "sepPanel";
            this.sepPanel.Size = new System.Drawing.Size(758, 6);
            this.sepPanel.TabIndex = 15;
            // 
            // tabControl
            // 
            this.tabControl.Controls.Add(this.browserPage);
            this.tabControl.Controls.Add(this.xmlPage);
            this.tabControl.Controls.Add(this.unloadedInvoicePage);
            this.tabControl.Controls.Add(this.checkTaxnymberPage);
            this.tabControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabControl.Location = new System.Drawing.Point(0, 3);
            this.tabControl.Name = "tabControl";
            this.tabControl.SelectedIndex = 0;
            this.tabControl.Size = new System.Drawing.Size(766, 558);
            this.tabControl.TabIndex = 15;
            // 
            // browserPage
            // 
            this.browserPage.Controls.Add(this.browserPanel);
            this.browserPage.Controls.Add(this.invoiceResponsePanel);
            this.browserPage.Controls.Add(this.sepPanel);
            this.browserPage.Controls.Add(this.itemBrowserPanel);
            this.browserPage.Location = new System.Drawing.Point(4, 22);
            this.browserPage.Margin = new System.Windows.Forms.Padding(0);
            this.browserPage.Name = "browserPage";
            this.browserPage.Size = new System.Drawing.Size(758, 533);
            this.browserPage.TabIndex = 0;
            this.browserPage.Text = "Adatok";
            this.browserPage.UseVisualStyleBackColor = true;
            // 
            // invoiceResponsePanel
            // 
            this.invoiceResponsePanel.Controls.Add(this.manageInvoiceResponseTextBox);
            this.invoiceResponsePanel.Controls.Add(this.label3);
            this.invoiceResponsePanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.invoiceResponsePanel.Location = new System.Drawing.Point(0, 313);
            this.invoiceResponsePanel.Name = "invoiceResponsePanel";
            this.invoiceResponsePanel.Size = new System.Drawing.Size(758, 55);
            this.invoiceResponsePanel.TabIndex = 22;
            // 
            // manageInvoiceResponseTextBox
            // 
            this.manageInvoiceResponseTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.onlineInvoiceBindingSource, "ManageInvoiceResponseXml", true));
            this.manageInvoiceResponseTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.manageInvoiceResponseTextBox.Location = new System.Drawing.Point(0, 20);
            this.manageInvoiceResponseTextBox.Multiline = true;
            this.manageInvoiceResponseTextBox.Name = "manageInvoiceResponseTextBox";
            this.manageInvoiceResponseTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.manageInvoiceResponseTextBox.Size = new System.Drawing.Size(758, 35);
            this.manageInvoiceResponseTextBox.TabIndex = 22;
            // 
            // label3
            // 
            this.label3.Dock = System.Windows.Forms.DockStyle.Top;
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(758, 20);
            this.label3.TabIndex = 23;
            this.label3.Text = "Számlafeltöltés válasz üzenet:";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // xmlPage
            // 
            this.xmlPage.Controls.Add(this.xmlTextBox);
            this.xmlPage.Location = new System.Drawing.Point(4, 22);
            this.xmlPage.Margin = new System.Windows.Forms.Padding(0);
            this.xmlPage.Name = "xmlPage";
            this.xmlPage.Size = new System.Drawing.Size(758, 532);
            this.xmlPage.TabIndex = 1;
            this.xmlPage.Text = "Számla XML/Hibás feltöltés log";
            this.xmlPage.UseVisualStyleBackColor = true;
            // 
            // xmlTextBox
            // 
            this.xmlTextBox.AcceptsReturn = true;
            this.xmlTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.xmlTextBox.Location = new System.Drawing.Point(0, 0);
            this.xmlTextBox.Multiline = true;
            this.xmlTextBox.Name = "xmlTextBox";
            this.xmlTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.xmlTextBox.Size = new System.Drawing.Size(758, 532);
            this.xmlTextBox.TabIndex = 0;
            // 
            // unloadedInvoicePage
            // 
            this.unloadedInvoicePage.Controls.Add(this.panel7);
            this.unloadedInvoicePage.Controls.Add(this.browserToolStrip2);
            this.unloadedInvoicePage.Controls.Add(this.uploadedBrowser);
            this.unloadedInvoicePage.Location = new System.Drawing.Point(4, 22);
            this.unloadedInvoicePage.Name = "unloadedInvoicePage";
            this.unloadedInvoicePage.Size = new System.Drawing.Size(166, 138);
            this.unloadedInvoicePage.TabIndex = 2;
            this.unloadedInvoicePage.Text = "Feltöltetlen számlák";
            this.unloadedInvoicePage.UseVisualStyleBackColor = true;
            // 
            // panel7
            // 
            this.panel7.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(172)))), ((int)(((byte)(150)))));
            this.panel7.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel7.Location = new System.Drawing.Point(0, 112);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(166, 1);
            this.panel7.TabIndex = 12;
            // 
            // browserToolStrip2
            // 
            this.browserToolStrip2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip2.BrowserGrid = this.uploadedBrowser;
            this.browserToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.browserToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.uploadingBtn});
            this.browserToolStrip2.Location = new System.Drawing.Point(0, 113);
            this.browserToolStrip2.Name = "browserToolStrip2";
            this.browserToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip2.Size = new System.Drawing.Size(166, 25);
            this.browserToolStrip2.TabIndex = 11;
            this.browserToolStrip2.Text = "browserToolStrip1";
            // 
            // uploadedBrowser
            // 
            dataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.uploadedBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle9;
            this.uploadedBrowser.AutoGenerateColumns = false;
            this.uploadedBrowser.BackgroundColor = System.Drawing.Color.White;
            this.uploadedBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.uploadedBrowser.ClipboardCopy = false;
            dataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle10.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.uploadedBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle10;
            this.uploadedBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.uploadedBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.számlaszámColumn,
            this.vevöColumn,
            this.cimColumn,
            this.kiállitvaColumn,
            this.áfaColumn,
            this.bruttőColumn,
            this.idUnloadedColumn,
            this.avatarIdColumn,
            this.megbizottSzallitoUploadColumn,
            this.adoszamCoilumn});
            this.uploadedBrowser.DataExport = false;
            this.uploadedBrowser.DataSource = this.unloadedInvoiceBindingSource;
            this.uploadedBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.uploadedBrowser.Location = new System.Drawing.Point(0, 0);
            this.uploadedBrowser.MultiSelect = false;
            this.uploadedBrowser.Name = "uploadedBrowser";
            this.uploadedBrowser.ShowDelete = false;
            this.uploadedBrowser.ShowInsert = false;
            this.uploadedBrowser.ShowOpen = false;
            this.uploadedBrowser.ShowRefresh = false;
            this.uploadedBrowser.Size = new System.Drawing.Size(166, 138);
            this.uploadedBrowser.TabIndex = 10;
            // 
            // számlaszámColumn
            // 
            this.számlaszámColumn.DataPropertyName = "Számlaszám";
            this.számlaszámColumn.HeaderText = "Számlaszám";
            this.számlaszámColumn.Name = "számlaszámColumn";
            this.számlaszámColumn.Width = 115;
            // 
            // vevöColumn
            // 
            this.vevöColumn.DataPropertyName = "Vevö";
            this.vevöColumn.HeaderText = "Vevö";
            this.vevöColumn.Name = "vevöColumn";
            this.vevöColumn.Width = 175;
            // 
            // cimColumn
            // 
            this.cimColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.cimColumn.DataPropertyName = "Cim";
            this.cimColumn.HeaderText = "Cim";
            this.cimColumn.Name = "cimColumn";
            // 
            // kiállitvaColumn
            // 
            this.kiállitvaColumn.DataPropertyName = "Kiállitva";
            this.kiállitvaColumn.HeaderText = "Kiállitva";
            this.kiállitvaColumn.Name = "kiállitvaColumn";
            this.kiállitvaColumn.Width = 75;
            // 
            // áfaColumn
            // 
            this.áfaColumn.DataPropertyName = "Áfa";
            dataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.áfaColumn.DefaultCellStyle = dataGridViewCellStyle11;
            this.áfaColumn.HeaderText = "Áfa";
            this.áfaColumn.Name = "áfaColumn";
            this.áfaColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.áfaColumn.Width = 85;
            // 
            // bruttőColumn
            // 
            this.bruttőColumn.DataPropertyName = "Bruttó";
            dataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.bruttőColumn.DefaultCellStyle = dataGridViewCellStyle12;
            this.bruttőColumn.HeaderText = "Bruttó";
            this.bruttőColumn.Name = "bruttőColumn";
            this.bruttőColumn.Width = 85;
            // 
            // idUnloadedColumn
            // 
            this.idUnloadedColumn.DataPropertyName = "Id";
            dataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idUnloadedColumn.DefaultCellStyle = dataGridViewCellStyle13;
            this.idUnloadedColumn.HeaderText = "Id";
            this.idUnloadedColumn.Name = "idUnloadedColumn";
            this.idUnloadedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idUnloadedColumn.Visible = false;
            this.idUnloadedColumn.Width = 35;
            // 
            // avatarIdColumn
            // 
            this.avatarIdColumn.DataPropertyName = "AvatarId";
            dataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.avatarIdColumn.DefaultCellStyle = dataGridViewCellStyle14;
            this.avatarIdColumn.HeaderText = "AvatarId";
            this.avatarIdColumn.Name = "avatarIdColumn";
            this.avatarIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.avatarIdColumn.Visible = false;
            this.avatarIdColumn.Width = 35;
            // 
            // megbizottSzallitoUploadColumn
            // 
            this.megbizottSzallitoUploadColumn.DataPropertyName = "MegbizotttSzallito";
            this.megbizottSzallitoUploadColumn.HeaderText = "Ö";
            this.megbizottSzallitoUploadColumn.Name = "megbizottSzallitoUploadColumn";
            this.megbizottSzallitoUploadColumn.ToolTipText = "Önkörmányzati számla";
            this.megbizottSzallitoUploadColumn.Visible = false;
            this.megbizottSzallitoUploadColumn.Width = 30;
            // 
            // adoszamCoilumn
            // 
            this.adoszamCoilumn.DataPropertyName = "Adoszam";
            this.adoszamCoilumn.HeaderText = "Adoszam";
            this.adoszamCoilumn.Name = "adoszamCoilumn";
            this.adoszamCoilumn.Visible = false;
            // 
            // unloadedInvoiceBindingSource
            // 
            this.unloadedInvoiceBindingSource.DataMember = "UnloadedInvoice";
            this.unloadedInvoiceBindingSource.DataSource = this.checkStatusFormDataSet;
            // 
            // uploadingBtn
            // 
            this.uploadingBtn.Image = global::OnlineInvoice.Properties.Resources.send_nav;
            this.uploadingBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.uploadingBtn.Name = "uploadingBtn";
            this.uploadingBtn.Size = new System.Drawing.Size(107, 22);
            this.uploadingBtn.Text = "Online feltöltés";
            this.uploadingBtn.Click += new System.EventHandler(this.uploadingBtn_Click);
            // 
            // checkTaxnymberPage
            // 
            this.checkTaxnymberPage.Controls.Add(this.taxBrowser);
            this.checkTaxnymberPage.Controls.Add(this.panel2);
            this.checkTaxnymberPage.Controls.Add(this.browserToolStrip3);
            this.checkTaxnymberPage.Location = new System.Drawing.Point(4, 22);
            this.checkTaxnymberPage.Name = "checkTaxnymberPage";
            this.checkTaxnymberPage.Size = new System.Drawing.Size(166, 138);
            this.checkTaxnymberPage.TabIndex = 3;
            this.checkTaxnymberPage.Text = "Tömeges adószám ellenőrzés";
            this.checkTaxnymberPage.UseVisualStyleBackColor = true;
            // 
            // taxBrowser
            // 
            dataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(230)))), ((int)(((byte)(230)))), ((int)(((byte)(230)))));
            this.taxBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle15;
            this.taxBrowser.AutoGenerateColumns = false;
            this.taxBrowser.BackgroundColor = System.Drawing.Color.White;
            this.taxBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.taxBrowser.ClipboardCopy = false;
            dataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle16.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.taxBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle16;
            this.taxBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.taxBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.nevPartnerColumn,
            this.adoszamColumn,
            this.resultStatusColumn,
            this.resultColumn,
            this.navNameColumn});
            this.taxBrowser.DataExport = false;
            this.taxBrowser.DataSource = this.checkTaxnumberBindingSource;
            this.taxBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.taxBrowser.Location = new System.Drawing.Point(0, 0);
            this.taxBrowser.MultiSelect = false;
            this.taxBrowser.Name = "taxBrowser";
            this.taxBrowser.ShowDelete = false;
            this.taxBrowser.ShowInsert = false;
            this.taxBrowser.ShowOpen = false;
            this.taxBrowser.Size = new System.Drawing.Size(166, 112);
            this.taxBrowser.TabIndex = 19;
            this.taxBrowser.TopCount = 100;
            this.taxBrowser.RecRefreshCommand += new System.EventHandler(this.taxBrowser_RecRefreshCommand);
            // 
            // nevPartnerColumn
            // 
            this.nevPartnerColumn.DataPropertyName = "Nev";
            this.nevPartnerColumn.HeaderText = "Nyilvántartott név";
            this.nevPartnerColumn.Name = "nevPartnerColumn";
            this.nevPartnerColumn.Width = 200;
            // 
            // adoszamColumn
            // 
            this.adoszamColumn.DataPropertyName = "Adoszam";
            this.adoszamColumn.HeaderText = "Adószám";
            this.adoszamColumn.Name = "adoszamColumn";
            this.adoszamColumn.Width = 85;
            // 
            // resultStatusColumn
            // 
            this.resultStatusColumn.DataPropertyName = "ResultStatus";
            this.resultStatusColumn.HeaderText = "";
            this.resultStatusColumn.Name = "resultStatusColumn";
            this.resultStatusColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.resultStatusColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.resultStatusColumn.Width = 30;
            // 
            // resultColumn
            // 
            this.resultColumn.DataPropertyName = "Result";
            this.resultColumn.HeaderText = "Eredmény";
            this.resultColumn.Name = "resultColumn";
            this.resultColumn.Width = 125;
            // 
            // navNameColumn
            // 
            this.navNameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.navNameColumn.DataPropertyName = "NavName";
            this.navNameColumn.HeaderText = "Adószám szerinti név";
            this.navNameColumn.Name = "navNameColumn";
            // 
            // checkTaxnumberBindingSource
            // 
            this.checkTaxnumberBindingSource.DataMember = "CheckTaxnumber";
            this.checkTaxnumberBindingSource.DataSource = this.checkTaxnumberDataSet;
            // 
            // checkTaxnumberDataSet
            // 
            this.checkTaxnumberDataSet.DataSetName = "CheckTaxnumberDataSet";
            this.checkTaxnumberDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // panel2
            // 
            this.panel2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(172)))), ((int)(((byte)(150)))));
            this.panel2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel2.Location = new System.Drawing.Point(0, 112);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(166, 1);
            this.panel2.TabIndex = 17;
            // 
            // browserToolStrip3
            // 
            this.browserToolStrip3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip3.BrowserGrid = this.taxBrowser;
            this.browserToolStrip3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.browserToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip3.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripSeparator5,
            this.fromLetterTextBox,
            this.fromLetterLabel,
            this.toLetterTextBox,
            this.toolStripLabel1});
            this.browserToolStrip3.Location = new System.Drawing.Point(0, 113);
            this.browserToolStrip3.Name = "browserToolStrip3";
            this.browserToolStrip3.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip3.Size = new System.Drawing.Size(166, 25);
            this.browserToolStrip3.TabIndex = 18;
            this.browserToolStrip3.Text = "browserToolStrip1";
            // 
            // toolStripSeparator5
            // 
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            this.toolStripSeparator5.Size = new System.Drawing.Size(6, 25);
            // 
            // fromLetterTextBox
            // 
            this.fromLetterTextBox.Name = "fromLetterTextBox";
            this.fromLetterTextBox.Size = new System.Drawing.Size(75, 23);
            // 
            // fromLetterLabel
            // 
            this.fromLetterLabel.Name = "fromLetterLabel";
            this.fromLetterLabel.Size = new System.Drawing.Size(98, 15);
            this.fromLetterLabel.Text = "névtől (kezdődik)";
            // 
            // toLetterTextBox
            // 
            this.toLetterTextBox.Name = "toLetterTextBox";
            this.toLetterTextBox.Size = new System.Drawing.Size(75, 23);
            // 
            // toolStripLabel1
            // 
            this.toolStripLabel1.Name = "toolStripLabel1";
            this.toolStripLabel1.Size = new System.Drawing.Size(94, 15);
            this.toolStripLabel1.Text = "névig (kezdődik)";
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.voucherNumFilterTypeCombo);
            this.groupBox1.Controls.Add(this.szlaszamLabel);
            this.groupBox1.Controls.Add(this.voucherNumTextEdit);
            this.groupBox1.Controls.Add(this.statusFilterPanel);
            this.groupBox1.Controls.Add(this.periodLabel);
            this.groupBox1.Controls.Add(this.label4);
            this.groupBox1.Controls.Add(this.fromDateEdit);
            this.groupBox1.Controls.Add(this.toDateEdit);
            this.groupBox1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.groupBox1.Location = new System.Drawing.Point(6, 0);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(202, 501);
            this.groupBox1.TabIndex = 15;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Szűrő adatok";
            // 
            // voucherNumFilterTypeCombo
            // 
            this.voucherNumFilterTypeCombo.Location = new System.Drawing.Point(10, 93);
            this.voucherNumFilterTypeCombo.Name = "voucherNumFilterTypeCombo";
            this.voucherNumFilterTypeCombo.Size = new System.Drawing.Size(92, 21);
            this.voucherNumFilterTypeCombo.TabIndex = 72;
            // 
            // szlaszamLabel
            // 
            this.szlaszamLabel.AutoSize = true;
            this.szlaszamLabel.Location = new System.Drawing.Point(10, 77);
            this.szlaszamLabel.Name = "szlaszamLabel";
            this.szlaszamLabel.Size = new System.Drawing.Size(68, 13);
            this.szlaszamLabel.TabIndex = 71;
            this.szlaszamLabel.Text = "Számlaszám:";
            // 
            // voucherNumTextEdit
            // 
            this.voucherNumTextEdit.Location = new System.Drawing.Point(108, 93);
            this.voucherNumTextEdit.Name = "voucherNumTextEdit";
            this.voucherNumTextEdit.Size = new System.Drawing.Size(80, 21);
            this.voucherNumTextEdit.TabIndex = 70;
            // 
            // statusFilterPanel
            // 
            this.statusFilterPanel.Controls.Add(this.label1);
            this.statusFilterPanel.Controls.Add(this.statusCombo);
            this.statusFilterPanel.Controls.Add(this.withoutDONECheckBox);
            this.statusFilterPanel.Controls.Add(this.statusRadioBtn);
            this.statusFilterPanel.Controls.Add(this.allUploadRadioBtn);
            this.statusFilterPanel.Location = new System.Drawing.Point(4, 120);
            this.statusFilterPanel.Name = "statusFilterPanel";
            this.statusFilterPanel.Size = new System.Drawing.Size(190, 92);
            this.statusFilterPanel.TabIndex = 68;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(6, 5);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(123, 13);
            this.label1.TabIndex = 67;
            this.label1.Text = "Sztárusz szerinti szűrés:";
            // 
            // withoutDONECheckBox
            // 
            this.withoutDONECheckBox.AutoSize = true;
            this.withoutDONECheckBox.Checked = true;
            this.withoutDONECheckBox.Location = new System.Drawing.Point(9, 44);
            this.withoutDONECheckBox.Name = "withoutDONECheckBox";
            this.withoutDONECheckBox.Size = new System.Drawing.Size(94, 17);
            this.withoutDONECheckBox.TabIndex = 66;
            this.withoutDONECheckBox.TabStop = true;
            this.withoutDONECheckBox.Text = "Feldolgozatlan";
            this.withoutDONECheckBox.UseVisualStyleBackColor = true;
            // 
            // periodLabel
            // 
            this.periodLabel.AutoSize = true;
            this.periodLabel.Location = new System.Drawing.Point(8, 25);
            this.periodLabel.Name = "periodLabel";
            this.periodLabel.Size = new System.Drawing.Size(48, 13);
            this.periodLabel.TabIndex = 65;
            this.periodLabel.Text = "Időszak:";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(88, 47);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(11, 13);
            this.label4.TabIndex = 64;
            this.label4.Text = "-";
            // 
            // fromDateEdit
            // 
            this.fromDateEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.fromDateEdit.Location = new System.Drawing.Point(10, 43);
            this.fromDateEdit.Name = "fromDateEdit";
            this.fromDateEdit.Size = new System.Drawing.Size(70, 21);
            this.fromDateEdit.TabIndex = 62;
            // 
            // toDateEdit
            // 
            this.toDateEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.toDateEdit.Location = new System.Drawing.Point(108, 43);
            this.toDateEdit.Name = "toDateEdit";
            this.toDateEdit.Size = new System.Drawing.Size(70, 21);
            this.toDateEdit.TabIndex = 63;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer1.Location = new System.Drawing.Point(0, 3);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.groupBox1);
            this.splitContainer1.Panel1.Controls.Add(this.groupBox2);
            this.splitContainer1.Panel1.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.tabControl);
            this.splitContainer1.Panel2.Padding = new System.Windows.Forms.Padding(0, 3, 0, 0);
            this.splitContainer1.Size = new System.Drawing.Size(984, 561);
            this.splitContainer1.SplitterDistance = 214;
            this.splitContainer1.TabIndex = 16;
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.checkTaxnumber1Btn);
            this.groupBox2.Controls.Add(this.adoszamTextBox);
            this.groupBox2.Controls.Add(this.label2);
            this.groupBox2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.groupBox2.Location = new System.Drawing.Point(6, 501);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(202, 54);
            this.groupBox2.TabIndex = 73;
            this.groupBox2.TabStop = false;
            this.groupBox2.Text = "Adószám ellenörzés";
            // 
            // checkTaxnumber1Btn
            // 
            this.checkTaxnumber1Btn.Image = global::OnlineInvoice.Properties.Resources.Kereses;
            this.checkTaxnumber1Btn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.checkTaxnumber1Btn.Location = new System.Drawing.Point(170, 19);
            this.checkTaxnumber1Btn.Name = "checkTaxnumber1Btn";
            this.checkTaxnumber1Btn.Size = new System.Drawing.Size(27, 23);
            this.checkTaxnumber1Btn.TabIndex = 5;
            this.checkTaxnumber1Btn.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.checkTaxnumber1Btn.UseVisualStyleBackColor = true;
            this.checkTaxnumber1Btn.Click += new System.EventHandler(this.checkTaxnumber1Btn_Click);
            // 
            // adoszamTextBox
            // 
            this.adoszamTextBox.Location = new System.Drawing.Point(66, 20);
            this.adoszamTextBox.Name = "adoszamTextBox";
            this.adoszamTextBox.Size = new System.Drawing.Size(100, 21);
            this.adoszamTextBox.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(6, 23);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(54, 13);
            this.label2.TabIndex = 3;
            this.label2.Text = "Adószám:";
            // 
            // onlineInvoiceTableAdapter
            // 
            this.onlineInvoiceTableAdapter.ClearBeforeFill = true;
            // 
            // onlineInvoiceItemTableAdapter
            // 
            this.onlineInvoiceItemTableAdapter.ClearBeforeFill = true;
            // 
            // navStatusColumnColumn1
            // 
            this.navStatusColumnColumn1.DataPropertyName = "StatusIcon";
            this.navStatusColumnColumn1.HeaderText = "";
            this.navStatusColumnColumn1.Name = "navStatusColumnColumn1";
            this.navStatusColumnColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.navStatusColumnColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.navStatusColumnColumn1.Width = 30;
            // 
            // getMegbizotttSzallitoBindingSource
            // 
            this.getMegbizotttSzallitoBindingSource.DataMember = "GetMegbizotttSzallito";
            this.getMegbizotttSzallitoBindingSource.DataSource = this.checkStatusFormDataSet;
            // 
            // getMegbizotttSzallitoTableAdapter
            // 
            this.getMegbizotttSzallitoTableAdapter.ClearBeforeFill = true;
            // 
            // CheckStatusForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(984, 661);
            this.MinimumSize = new System.Drawing.Size(268, 135);
            this.Name = "CheckStatusForm";
            this.Text = "Online feltöltött számla ellenőrzés";
            this.Load += new System.EventHandler(this.UnclosedIncoices_Load);
            this.Shown += new System.EventHandler(this.CheckStatusForm_Shown);
            this.FunctionPanel.ResumeLayout(false);
            this.DataPanel.ResumeLayout(false);
            this.ButtonsPanel.ResumeLayout(false);
            this.MainPanel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip)).EndInit();
            this.browserToolStrip.ResumeLayout(false);
            this.browserToolStrip.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Browser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.onlineInvoiceBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.checkStatusFormDataSet)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.onlineInvoiceItemBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.itemBrowser)).EndInit();
            this.itemBrowserPanel.ResumeLayout(false);
            this.itemBrowserPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip1)).EndInit();
            this.browserToolStrip1.ResumeLayout(false);
            this.browserToolStrip1.PerformLayout();
            this.browserPanel.ResumeLayout(false);
            this.browserPanel.PerformLayout();
            this.tabControl.ResumeLayout(false);
            this.browserPage.ResumeLayout(false);
            this.invoiceResponsePanel.ResumeLayout(false);
            this.invoiceResponsePanel.PerformLayout();
            this.xmlPage.ResumeLayout(false);
            this.xmlPage.PerformLayout();
            this.unloadedInvoicePage.ResumeLayout(false);
            this.unloadedInvoicePage.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip2)).EndInit();
            this.browserToolStrip2.ResumeLayout(false);
            this.browserToolStrip2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.uploadedBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.unloadedInvoiceBindingSource)).EndInit();
            this.checkTaxnymberPage.ResumeLayout(false);
            this.checkTaxnymberPage.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.taxBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.checkTaxnumberBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.checkTaxnumberDataSet)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip3)).EndInit();
            this.browserToolStrip3.ResumeLayout(false);
            this.browserToolStrip3.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.statusFilterPanel.ResumeLayout(false);
            this.statusFilterPanel.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.getMegbizotttSzallitoBindingSource)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private Cobra.Custom.BrowserToolStrip browserToolStrip;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private Cobra.Custom.CBrowserGrid Browser;
        private System.Windows.Forms.RadioButton statusRadioBtn;
        private System.Windows.Forms.RadioButton allUploadRadioBtn;
        private Cobra.Custom.CComboBox statusCombo;
        private System.Windows.Forms.DataGridViewTextBoxColumn nAVTransacitonIdColumn;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.BindingSource onlineInvoiceBindingSource;
        private CheckStatusFormDataSet checkStatusFormDataSet;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.BindingSource onlineInvoiceItemBindingSource;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Label errorLogLabel;
        private System.Windows.Forms.TextBox errorCodeTextBox;
        private System.Windows.Forms.Panel panel4;
        private OnlineInvoice.CheckStatusFormDataSetTableAdapters.OnlineInvoiceTableAdapter onlineInvoiceTableAdapter;
        private OnlineInvoice.CheckStatusFormDataSetTableAdapters.OnlineInvoiceItemTableAdapter onlineInvoiceItemTableAdapter;
        private System.Windows.Forms.Panel browserPanel;
        private System.Windows.Forms.Panel sepPanel;
        private System.Windows.Forms.Panel itemBrowserPanel;
        private Cobra.Custom.CBrowserGrid itemBrowser;
        private System.Windows.Forms.TabControl tabControl;
        private System.Windows.Forms.TabPage browserPage;
        private System.Windows.Forms.TabPage xmlPage;
        private System.Windows.Forms.TextBox xmlTextBox;
        private System.Windows.Forms.Panel panel6;
        private Cobra.Custom.BrowserToolStrip browserToolStrip1;
        private System.Windows.Forms.ToolStripButton queryInvoiceStatusBtn;
        private System.Windows.Forms.DataGridViewTextBoxColumn timestempColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn navStatusColumn1;
        private System.Windows.Forms.DataGridViewTextBoxColumn funkCodeColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn statusLogColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn requestIdColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn errorCodeColumn;
        private Cobra.Custom.IdentityColumn idItemColumn;
        private Cobra.Custom.IdentityColumn onlineInvoiceIdColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn navStatusDataGridViewTextBoxColumn1;
        private System.Windows.Forms.DataGridViewTextBoxColumn pesponseXmlColumn;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
        private System.Windows.Forms.ToolStripButton showSzamlaXmlBtn;
        private System.Windows.Forms.ToolStripButton showResponseLog;
        private System.Windows.Forms.ToolStripButton queryStatusBtn;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.SplitContainer splitContainer1;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Label periodLabel;
        private System.Windows.Forms.Label label4;
        private Cobra.Custom.DateEdit fromDateEdit;
        private Cobra.Custom.DateEdit toDateEdit;
        private System.Windows.Forms.RadioButton withoutDONECheckBox;
        private System.Windows.Forms.Label label1;
        private NavStatusColumnColumn navStatusColumnColumn1;
        private System.Windows.Forms.TabPage unloadedInvoicePage;
        private Cobra.Custom.CBrowserGrid uploadedBrowser;
        private System.Windows.Forms.BindingSource unloadedInvoiceBindingSource;
        private System.Windows.Forms.DataGridViewTextBoxColumn bruttoDataGridViewTextBoxColumn;
        private Cobra.Custom.BrowserToolStrip browserToolStrip2;
        private System.Windows.Forms.Panel panel7;
        private System.Windows.Forms.ToolStripButton uploadingBtn;
        private System.Windows.Forms.ToolStripButton toolStripButton1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator4;
        private System.Windows.Forms.BindingSource getMegbizotttSzallitoBindingSource;
        private OnlineInvoice.CheckStatusFormDataSetTableAdapters.GetMegbizotttSzallitoTableAdapter getMegbizotttSzallitoTableAdapter;
        private System.Windows.Forms.Panel statusFilterPanel;
        private System.Windows.Forms.DataGridViewTextBoxColumn számlaszámColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn vevöColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn cimColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn kiállitvaColumn;
        private Cobra.Custom.DecimalColumn áfaColumn;
        private Cobra.Custom.DecimalColumn bruttőColumn;
        private Cobra.Custom.IdentityColumn idUnloadedColumn;
        private Cobra.Custom.IdentityColumn avatarIdColumn;
        private System.Windows.Forms.DataGridViewCheckBoxColumn megbizottSzallitoUploadColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn adoszamCoilumn;
        private System.Windows.Forms.TextBox voucherNumTextEdit;
        private System.Windows.Forms.Label szlaszamLabel;
        private Cobra.Custom.FComboBox voucherNumFilterTypeCombo;
        private System.Windows.Forms.Panel invoiceResponsePanel;
        private System.Windows.Forms.TextBox manageInvoiceResponseTextBox;
        private System.Windows.Forms.Label label3;
        private Cobra.Custom.DateColumn createddateColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn serverColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn catalogColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn szamlaszamColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn nevColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn transactionIdxColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn navStatusTextColumn;
        private NavStatusColumnColumn statusIconColumn;
        private System.Windows.Forms.DataGridViewComboBoxColumn nAVStatusColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn responseLogColumn;
        private Cobra.Custom.IdentityColumn idColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn tokenPesponseXmlColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn manageInvoiceResponseXmlColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn szamlaXmlColumn;
        private Cobra.Custom.IdentityColumn szamlaIdColumn;
        private OperationTypeColumnColumn invoiceXmlTypeColumn;
        private System.Windows.Forms.DataGridViewCheckBoxColumn megbizotttSzallitoColumn;
        private System.Windows.Forms.TabPage checkTaxnymberPage;
        private System.Windows.Forms.GroupBox groupBox2;
        private System.Windows.Forms.TextBox adoszamTextBox;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Button checkTaxnumber1Btn;
        private System.Windows.Forms.Panel panel2;
        private Cobra.Custom.BrowserToolStrip browserToolStrip3;
        private Cobra.Custom.CBrowserGrid taxBrowser;
        private System.Windows.Forms.BindingSource checkTaxnumberBindingSource;
        private CheckTaxnumberDataSet checkTaxnumberDataSet;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator5;
        private System.Windows.Forms.ToolStripTextBox fromLetterTextBox;
        private System.Windows.Forms.ToolStripLabel fromLetterLabel;
        private System.Windows.Forms.ToolStripTextBox toLetterTextBox;
        private System.Windows.Forms.ToolStripLabel toolStripLabel1;
        private System.Windows.Forms.DataGridViewTextBoxColumn nevPartnerColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn adoszamColumn;
        private NavStatusColumnColumn resultStatusColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn resultColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn navNameColumn;
    }
}
