/*
 * Runs the budget main window: it picks a data folder, loads every data set through DataManager,
 * and then checks the licence and version once the window is shown. The constructor that takes a
 * flag chooses between a per-user built-in folder and the local folder by setting
 * DataManager.CurrentDataPath. Budget_Load then reads or creates the DataPath.xml registry of data
 * folders. It also loads settings and data, sorts the grids by date and sets the current month as
 * the date range. Budget_Shown depends on the settingRow that Load fills: it runs the licence
 * check, computes the range, and either lets the user pick a data path or refills the pages. It
 * then decides which optional tabs and side panels are visible.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using System.IO;
using System.IO.Compression;

using Cobra.Util;
using Cobra.Base;
using Cobra.Custom;
using LorlaLiaLicence;
using LorlaLiaLicence.Licence;

using System.Net;

using Lorlalia.Chart;
using Cobra.Context;

using Cobra.Conto.Login;
using Cobra.Profile;

namespace FamilyBudget
{
    public partial class BudgetDialog : BaseForm
    {
				#region Controls

        /// <summary>
        /// The fields in this region are the window's controls and its designer-bound data sets and
        /// binding sources; both constructors call InitializeComponent before any other line, so
        /// these are in place when the constructor body and the Load and Shown handlers use them.
        /// </summary>
        private ToolStrip mainMenuToolStrip;
        private ToolStripDropDownButton helpMenu;
        private ToolStripMenuItem descriptionBtn;
        private ToolStripSeparator toolStripSeparator2;
        private ToolStripMenuItem openLogBtn;
        private ToolStripMenuItem deleteLogBtn;
        private SplitContainer splitContainer1;
        private Label photoLabel;
        private GroupBox reklamGroupBox;
        private GroupBox summaryGroupBox;
        private GroupBox calendarGroupBox;
        private MonthCalendar monthCalendar;
        private Panel panel1;
        private ToolStripSeparator toolStripSeparator3;
        private DecimalLabel balanceDecimalLabel;
        private Label balanceLabel;
        private Panel panel2;
        private DecimalLabel sumCostDecimalLabel;
        private Label sumCostLabel;
        private DecimalLabel sumIncomeDecimalLabel;
        private Label sumIncomeLabel;
        private TabControl tabControl;
        private TabPage bookingPage;
        private TabPage itemPage;
        private Panel photoPanel;
        private GroupBox photoGroupBox;
        private ToolStripButton settingBtn;
        private ToolStripSeparator toolStripSeparator4;
        private Panel rovatLogPanel;
        private BrowserToolStrip browserToolStrip1;
        private CBrowserGrid rovatLogBrowser;
        private Panel panel3;
        private Panel notePanel;
        private TextBox noteTextBox;
        private Panel noteLabelPanel;
        private Label noteLabel;
        private BindingSource columnsBindingSource;
        private BindingSource bookingItemsBindingSource;
        private BudgetDialogDataSet budgetDialogDataSet;
        private Panel panel4;
        private Panel menuPanel;
        private Panel panel5;
        private ToolStrip toolStrip1;
        private ToolStripButton newIncomeBtn;
        private ToolStripSeparator toolStripSeparator5;
        private ToolStripButton newCostBtn;
        private DateColumn dateColumn;
        private DataGridViewTextBoxColumn columnTyeColumn;
        private DecimalColumn incomeAmountColumn;
        private DecimalColumn costAmountColumn;
        private IdentityColumn idColumn;
        private BookingColumnDataSet bookingColumnDataSet;
        private ContextMenuStrip contextMenuStrip;
        private ToolStripMenuItem newCostItemBtn;
        private ToolStripMenuItem newIncomeItemBtn;
        private CBrowserGrid extractOutBrowser;
        private BindingSource budgetExtractInBindingSource;
        private ToolStripMenuItem aboutBtn;
        private ToolStripSeparator toolStripSeparator6;
        private Panel orderPanel;
        private Panel oderLinkPanel;
        private LinkLabel oderLinkLabel;
        private Label thankLabel;
        private Label licenceNameLabel;
        private Label userLabel;
        private WebBrowser webBrowser;
        private CBrowserGrid itemBrowser;
        private Panel filterPanel;
        private Label rovatLabel;
        private CComboBox rovatCombo;
        private BindingSource columnItemBindingSource;
        private Label label1;
        private Panel panel6;
        private ContextMenuStrip rangeContextMenuStrip;
        private ToolStripMenuItem currentMonthBtn;
        private ToolStripMenuItem currentYearBtn;
        private ToolStripSeparator toolStripSeparator7;
        private ToolStripMenuItem prevMonthBtn;
        private ToolStripMenuItem prevYearBtn;
        private LinkLabel rangeLinkLabel;
        private ToolStrip toolStrip2;
        private ToolStripButton pieChartBtn;
        private Panel chartPanel;
        private Panel panel7;
        private ToolStrip toolStrip3;
        private ToolStripButton extractDataBtn;
        private Panel extractPanel;
        private Panel panel8;
        private DataGridViewTextBoxColumn columnTypeOutColumn;
        private DecimalColumn incomeAmountExtractColumn;
        private DecimalColumn costAmountExtractColumn;
        private IdentityColumn columnIdExtractColumn;
        private IdentityColumn sideColumn;
        private Panel middlePanel;
        private Label kiadasLabel;
        private Panel topPanel;
        private Label topLabel;
        private CBrowserGrid extractInBrowser;
        private Panel panel9;
        private BindingSource budgetExtractOutBindingSource;
        private DataGridViewTextBoxColumn columnTypeInColumn;
        private DecimalColumn decimalColumn1;
        private DecimalColumn decimalColumn2;
        private IdentityColumn identityColumn1;
        private IdentityColumn identityColumn2;
        private ToolStripButton showPieOutDiagramBtn;
        private ToolStripSeparator toolStripSeparator11;
        private ToolStripButton showPieInDiagramBtn;
        private TabPage loanPage;
        private Panel panel10;
        private TextBox loanNoteTextBox;
        private Panel panel11;
        private Label label2;
        private CBrowserGrid loanBrowser;
        private BindingSource loanBindingSource;
        private LoanDialogDataSet loanDialogDataSet;
        private BrowserToolStrip browserToolStrip2;
        private CBrowserGrid paidBrowser;
        private Panel panel14;
        private Label label4;
        private Panel panel12;
        private Panel panel13;
        private Label label3;
        private Panel panel15;
        private Panel panel16;
        private ToolStripButton repaymentBtn;
        private TabPage repeatItemsPage;
        private ToolStripSeparator toolStripSeparator12;
        private BindingSource loanItemBindingSource;
        private CBrowserGrid engItemBrowser;
        private Panel panel19;
        private Label label7;
        private Panel panel23;
        private BrowserToolStrip browserToolStrip3;
        private CBrowserGrid engagementBrowser;
        private Panel panel22;
        private Panel panel21;
        private Panel panel17;
        private Label label5;
        private BindingSource engagementBindingSource;
        private EngagementDialogDataSet engagementDialogDataSet;
        private BindingSource engagementItemBindingSource;
        private DateColumn paidDateColumn;
        private DecimalColumn paidAmountColumn;
        private DataGridViewTextBoxColumn emptyColumn;
        private IdentityColumn idLoanItemColumn;
        private IdentityColumn loanIdLoanItemColumn;
        private DataGridViewTextBoxColumn nameColumn;
        /// <summary>
        /// The month combo column in the repeated-items grid; Budget_Load binds it to
        /// FamilyBudgetEnums.Months before the data sets are loaded, so start months show by name.
        /// </summary>
        private DataGridViewComboBoxColumn startMonthColumn;
        private DataGridViewTextBoxColumn startDayColumn;
        private DataGridViewTextBoxColumn monthRepeatColumn;
        private DecimalColumn amountInEngageColumn;
        private DecimalColumn amountOutEngageColumn;
        private DataGridViewCheckBoxColumn isColsedColumn;
        private IdentityColumn idEngagementColumn;
        private DataGridViewTextBoxColumn sideEngageColumn;
        private DateColumn paidDateEngageColumn;
        private DecimalColumn paidAmountEngageColumn;
        private DataGridViewTextBoxColumn dataGridViewTextBoxColumn3;
        private IdentityColumn idEngageColumn;
        private IdentityColumn engagementIdColumn;
        private Panel panelMenu;
        private Panel panel18;
        private ToolStrip toolStrip4;
        private ToolStripButton engagementPayBtn;
        private ToolStripSeparator toolStripSeparator15;
        private ToolStripButton engagementCloseBtn;
        private ToolStripSeparator toolStripSeparator13;
        /// <summary>
        /// fromDateEdit and toDateEdit are set in Budget_Load to the first and last day of the
        /// current month, matching startDate and endDate.
        /// </summary>
        private DateEdit fromDateEdit;
        private DateEdit toDateEdit;
        private ToolStripDropDownButton maintenanceMenu;
        private ToolStripMenuItem rovatMenu;
        private ToolStripSeparator restoreToolStripSeparator;
        private ToolStripMenuItem restoreBtn;
        private Panel monthlyChartPanel;
        private Panel inPanel03;
        private Panel inPanel02;
        private Panel inPanel01;
        private Panel panel24;
        private Panel panelX;
        private Panel outPanel01;
        private Panel panel46;
        private Label chartLabel;
        private Label chartMonthLabel;
        private Panel outPanel12;
        private Panel outPanel11;
        private Panel outPanel10;
        private Panel outPanel09;
        private Panel outPanel08;
        private Panel outPanel07;
        private Panel outPanel06;
        private Panel outPanel05;
        private Panel outPanel04;
        private Panel outPanel03;
        private Panel outPanel02;
        private Panel inPanel12;
        private Panel inPanel11;
        private Panel inPanel10;
        private Panel inPanel09;
        private Panel inPanel08;
        private Panel inPanel07;
        private Panel inPanel06;
        private Panel inPanel05;
        private Panel inPanel04;
        private Label label10;
        private Label label9;
        private Panel panel49;
        private Panel panel50;
        private Panel panel48;
        private Panel panel47;
        private Panel panel20;
        private Label label12;
        private Label label11;
        private ToolStripMenuItem rovatInBtn;
        private ToolStripMenuItem rovatOutBtn;
        private ToolStripSeparator toolStripSeparator1;
        private ToolStripMenuItem checkNewVersionBtn;
        private ToolStripSeparator toolStripSeparator16;
        private ToolStripMenuItem subColumnBtn;
        private SplitContainer splitContainer2;
        private CBrowserGrid rovatLogSubBrowser;
        private BindingSource bookingSubItemsBindingSource;
        private BindingSource subColumnBindingSource;
        private BookingSubColumnDataSet bookingSubColumnDataSet;
        private Panel upPanel;
        private Panel downPanel;
        private TabControl rovatTabControl;
        private TabPage rovatPage;
        private TabPage alrovatPage;
        private CBrowserGrid alrovatBrowser;
        private Panel panel25;
        private CComboBox alrovatCombo;
        private BindingSource subColumnBindingSource1;
        private Label label8;
        private BindingSource subColumnItemBindingSource;
        private Panel alrovatNotePanel;
        private TextBox alrovatNoteTextBox;
        private Panel panel27;
        private Label alrovatNoteLabel;
        private ToolStripMenuItem LicenceCheckingBtn;
        private ToolStripSeparator toolStripSeparator8;
        private Label label13;
        private DecimalLabel rovatSumDecimalLabel;
        private DecimalLabel alrovatSumDecimalLabel;
        private Label label14;
        private LinkLabel summaryLnkLabel;
        private ContextMenuStrip summaryContextMenuStrip;
        private ToolStripMenuItem monthlyBookingBtn;
        private ToolStripMenuItem repeadlyBookingBtn;
        private ToolStripMenuItem loadBookingBtn;
        private SplitContainer splitContainer3;
        private Panel panel26;
        private Panel panel28;
        private Panel panel29;
        private ToolStripSeparator toolStripSeparator9;
        private ToolStripMenuItem changeDatapathBtn;
        private TabPage rovatKivonatPage;
        private TabPage expextedItemsPage;
        private CBrowserGrid expectedBrowser;
        private Panel panel30;
        private TextBox expectedNoteTextBox;
        private Panel panel31;
        private Label label6;
        private BrowserToolStrip browserToolStrip4;
        private Panel panel32;
        private Panel panel33;
        private BindingSource expectedBindingSource;
        private ExpectedDialogDataSet expectedDialogDataSet;
        private Panel panel34;
        private Panel expectedSumPanel;
        private DecimalLabel expectedOutDecimalLabel;
        private DecimalLabel expectedInecimalLabel;
        private Label sumLabel;
        private ToolStripSeparator toolStripSeparator10;
        private ToolStripButton expectedPerformBtn;
        private DateColumn dateExpectedColumn;
        private DataGridViewTextBoxColumn partnerExpectedColumn;
        private DecimalColumn amountInExpectedColumn;
        private DecimalColumn amountOutExpectedColumn;
        private IdentityColumn idexpectedColumn;
        private DataGridViewTextBoxColumn expectedSideColumn;
        private ToolStripSeparator toolStripSeparator17;
        private ToolStripButton exitBtn;
        private DateColumn dateLoanColumn;
        private DataGridViewTextBoxColumn partnerColumn;
        private DecimalColumn amountInColumn;
        private DecimalColumn amountOutColumn;
        private DateColumn deadlineColumn;
        private DataGridViewCheckBoxColumn isPaidColumn;
        private IdentityColumn idLoanColumn;
        private DataGridViewTextBoxColumn sideLoanColumn;
        private DateColumn dateItemColumn;
        private DecimalColumn amountColumn;
        private DataGridViewTextBoxColumn noteColumn;
        private DateColumn dateDataGridViewTextBoxColumn;
        private DataGridViewTextBoxColumn columnNameDataGridViewTextBoxColumn;
        private DecimalColumn amountDataGridViewTextBoxColumn;
        private DataGridViewTextBoxColumn noteDataGridViewTextBoxColumn;
        private DataGridViewComboBoxColumn subColumnIdColumn;
        private DecimalColumn amountSubItemsColumn;
        private IdentityColumn columnLogIdColumn;
        private IdentityColumn idSubItemColumn;
        private PieChart pieChart;

				#endregion

				#region Private Fields

				/// 行データ
        private DataManagerDataSet dataManagerDataSet = new DataManagerDataSet();
        /// 行データ
        private PhotosPathDataSet photosPathDataSet = new PhotosPathDataSet();
        /// 表データ
        private BookingDialogDataSet bookingDialogDataSet = new BookingDialogDataSet();
        /// 設定行データ
        private SettingDataSet.SettingsRow settingRow = null;
        /// 設定データ
        private SettingDataSet settingDataSet = new SettingDataSet();
        /// Licence
        private LicenceInformation li = new LicenceInformation();

        /// <summary>
        /// A WebClient instance created with the form and held for its lifetime.
        /// </summary>
        private System.Net.WebClient Client = new System.Net.WebClient();

        /// <summary>
        /// Filled once at construction from the process command line; with the standard library the
        /// first element is the program's own path, followed by any arguments.
        /// </summary>
        private string[] args = System.Environment.GetCommandLineArgs();
        /// 開始日付
        private DateTime startDate = DateTime.Today;
        /// 終了日付
        private DateTime endDate = DateTime.Today;
        /// Sum IN
        private decimal sumIn = 0;
        /// Sum OUT
        private decimal sumOut = 0;
        /// 支出フラグ
        private bool isCost = true;
        /// フラグ決定
        private bool IsAccepted = true;
        /// Updated flag
        private bool isUpdated = false;
        /// Restart flag
        private bool isRestart = false;
        /// Demoフラグ
        private bool isDemo = false;
        /// 開始月
        private int startMonth = DateTime.Today.Month;
        /// 現在のデータパス
        private string currentDataPath = string.Empty;

				/// <summary>
				/// Set to true only when Budget_Load fails to read or write the data path registry,
				/// right before Application.Exit is requested.
				/// </summary>
				private bool forcedClosing = false;
				/// 組込みフォルダ
                private bool mIsBuiltIn = false;
        /// <summary>
        /// Set to true only in built-in mode when Budget_Load has just written a new DataPath.xml;
        /// Budget_Shown then shows FirstStartMemo once.
        /// </summary>
        private bool firstStart = false;

        /// <summary>
        /// Container the designer code can use for components that need disposing with the form.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

				#endregion

        /// 
        /// デフォルトのコンストラクタ
        /// 
        public BudgetDialog()
        {
            //ダイアログの初期化
            InitializeComponent();
        }

        /// 
        /// コンストラクタ
        /// 
        public BudgetDialog(bool pIsBuiltIn)
        {
            //ダイアログの初期化
            InitializeComponent();

            // Kept so that Budget_Load knows which name to give the first data path row it
            // creates.
            mIsBuiltIn = pIsBuiltIn;
            // In built-in mode every data path points at a folder under the user profile named
            // from the Conto user id plus 500, formatted with at least three digits: id 7 gives
            // "507", id 1234 gives "1734".
            if (pIsBuiltIn)
            {
                // A chained assignment, so CurrentDataPath and builtInPath end up holding the same
                // string.
                DataManager.CurrentDataPath =
                DataManager.builtInPath =
                Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) + "\\" + (ContoUser.Id + 500).ToString("000");

                if (!Directory.Exists(DataManager.builtInPath))
                {
                    // CurrentDataPath was just set equal to builtInPath, so this creates the
                    // folder whose existence was checked; an existing folder is left as it is.
                    Directory.CreateDirectory(DataManager.CurrentDataPath);
                }
            }
            else
            {
                // Outside built-in mode the working folder is the same unBuiltInPath that holds
                // DataPath.xml.
                DataManager.CurrentDataPath = DataManager.unBuiltInPath;
            }

            // Changing the data path is offered only outside built-in mode, where the folder is
            // not fixed to the user.
            changeDatapathBtn.Enabled =
            changeDatapathBtn.Enabled = !pIsBuiltIn;

        }

        /// 
        /// Loadサービスルーチン
        /// 
        private void Budget_Load(object sender, EventArgs e)
        {
            // Any exception while reading or writing DataPath.xml shows a warning, marks the close
            // as forced and requests exit.
            try
            {
                //データパスの読み込み
                if (DataManager.FirstStart())
                {
                    // On first start the registry gets exactly one row pointing at the current
                    // data folder.
                    DataManagerDataSet.DataPathRow tmpRow = dataManagerDataSet.DataPath.NewDataPathRow();

                    if (mIsBuiltIn)
                    {
                        tmpRow.DatabasePath = DataManager.CurrentDataPath;
                        // Built-in mode names the row after the logged-in user's full name;
                        // otherwise a fixed local label is used.
                        tmpRow.Name = ContoUser.FullName;
                    }
                    else
                    {
                        tmpRow.DatabasePath = DataManager.CurrentDataPath;
                        tmpRow.Name = "Lokális";
                    }
                    dataManagerDataSet.DataPath.AddDataPathRow(tmpRow);


                    // The registry is written as XML with its schema so it can be read back into
                    // the typed DataManagerDataSet; it is always stored under unBuiltInPath, even
                    // when the data folder itself is the built-in one.
                    System.IO.StringWriter stringWriter = new System.IO.StringWriter();
                    dataManagerDataSet.WriteXml(stringWriter, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(DataManager.unBuiltInPath + "\\DataPath.xml", stringWriter.ToString());

                    // Only built-in mode marks a first start, so the first-start memo appears only
                    // for that mode.
                    if (mIsBuiltIn)
                        firstStart = true;
                }
                else
                {
                    if (File.Exists(DataManager.unBuiltInPath + "\\DataPath.xml"))
                    {
                        // The whole file is read into a string and the reader is closed before
                        // parsing, so the file is released before the data set is filled.
                        StreamReader streamReader = new StreamReader(DataManager.unBuiltInPath + "\\DataPath.xml");
                        String s = streamReader.ReadToEnd();
                        streamReader.Close();

                        // Clearing first keeps rows from being duplicated if the table already
                        // held entries when the file is read.
                        dataManagerDataSet.DataPath.Clear();
                        PluginParam.ReadXml(dataManagerDataSet, s);
                    }
                    else
                    {
                        // If DataPath.xml is gone even though this is not a first start, a fresh
                        // one-row registry is written the same way as above, always with the local
                        // label.
                        DataManagerDataSet.DataPathRow tmpRow = dataManagerDataSet.DataPath.NewDataPathRow();

                        tmpRow.DatabasePath = DataManager.CurrentDataPath;
                        tmpRow.Name = "Lokális";
                        dataManagerDataSet.DataPath.AddDataPathRow(tmpRow);

                        System.IO.StringWriter stringWriter = new System.IO.StringWriter();
                        dataManagerDataSet.WriteXml(stringWriter, XmlWriteMode.WriteSchema);
                        System.IO.File.WriteAllText(DataManager.unBuiltInPath + "\\DataPath.xml", stringWriter.ToString());

                        if (mIsBuiltIn)
                            firstStart = true;
                    }
                }

            }
            catch (Exception ex)
            {
                // After the warning, Application.Exit is requested; the method still continues
                // with the grid setup below.
                CMessageBox.Warning(this, "Programindítási hiba!", ex.Message);

                forcedClosing = true;
                Application.Exit();
            }

            //ComboBoxSetting

            //Month
            startMonthColumn.DataSource = FamilyBudgetEnums.Months.Names;
            // ValueMember and DisplayMember come from FamilyBudgetEnums.Months, so the stored
            // value and the text shown in the month column follow that type's definitions.
            startMonthColumn.ValueMember = FamilyBudgetEnums.Months.ValueMember;
            startMonthColumn.DisplayMember = FamilyBudgetEnums.Months.DisplayMember;


            // Must run before Budget_Shown, because CheckLicenceFile, ShowHidePages and the panel
            // choice there all read the settingRow loaded here.
            LoadDatasets();


            //Book Sorted
            rovatLogBrowser.Sort(dateColumn, ListSortDirection.Descending);
            // Each grid is sorted newest-first by its date column, and the header glyph is set to
            // show a descending arrow on that column.
            dateColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending;

            //Item Sorted
            itemBrowser.Sort(dateItemColumn, ListSortDirection.Descending);
            dateItemColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending;

            //Loan Sorted
            loanBrowser.Sort(dateLoanColumn, ListSortDirection.Descending);
            dateLoanColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending;

            //Expected Sorted
            expectedBrowser.Sort(dateExpectedColumn, ListSortDirection.Descending);
            dateExpectedColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending;


            // The range is the current month: the 1st plus one month minus one day gives the last
            // day, so a 30-day month ends on day 30 and a 31-day month on day 31.
            fromDateEdit.Value = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            startDate = new DateTime(DateTime.Today.Year, DateTime.Today.Month, 1);
            toDateEdit.Value = startDate.AddMonths(1).AddDays(-1);
            endDate = startDate.AddMonths(1).AddDays(-1);

            //ComboBoxの選択者なし
            rovatCombo.SelectedIndex = -1;

        }

        /// 
        /// ロードデータセット
        /// 
        private void LoadDatasets()
        {
            // Settings are loaded first and replace settingRow; each later Load call takes the
            // current data set instance and its return value replaces the field.
            settingRow = DataManager.LoadSettings();
            bookingColumnDataSet = DataManager.LoadColumn(bookingColumnDataSet);
            bookingSubColumnDataSet = DataManager.LoadSubColumn(bookingSubColumnDataSet);
            photosPathDataSet = DataManager.LoadPhotoPath(photosPathDataSet);

            loanDialogDataSet = DataManager.LoadLoan(loanDialogDataSet);
            engagementDialogDataSet = DataManager.LoadEngagement(engagementDialogDataSet);

            bookingDialogDataSet = DataManager.LoadColumnLog(bookingDialogDataSet);
            expectedDialogDataSet = DataManager.LoadExpected(expectedDialogDataSet);

        }

        /// 
        /// Shownサービスルーチン
        /// 
        private void Budget_Shown(object sender, EventArgs e)
        {
            //Licence Check

            CheckLicenceFile();

            // CheckLicenceFile runs before the range is computed and before any page is filled, so
            // the demo limits it sets are in place when the pages appear.
            CalcRange(DateTime.Today);


            // With more than one registered data folder the user goes through GetDataPath(true);
            // with a single folder the pages are refilled directly from the one already loaded.
            if (dataManagerDataSet.DataPath.Rows.Count > 1)
            {
                GetDataPath(true);
            }
            else
            {
                Refill();

                // Runs after Refill so that the loan and repeated-items tabs match the current
                // HideLoanPage and HideRepeatPage settings.
                ShowHidePages();

                // The photo panel and the monthly chart panel share the same space; exactly one of
                // them is made visible according to the IsPhotoPanel setting.
                if (settingRow.IsPhotoPanel)
                {
                    photoPanel.Visible = true;
                    monthlyChartPanel.Visible = false;
                }
                else
                {
                    photoPanel.Visible = false;
                    monthlyChartPanel.Visible = true;
                }

            }


            // The automatic version check runs only when the IsCheckNewVersion setting is on; the
            // help menu item can trigger it at any time.
            if (settingRow.IsCheckNewVersion)
                CheckNewVersion();


            // Shown only after a first start in built-in mode, and only after the licence and
            // version checks above.
            if (firstStart)
            {
                FirstStartMemo dlg = new FirstStartMemo();
                dlg.ShowDialog();
            }


        }

        /// 
        /// checkNewVersionBtn_Click Service 
        /// 
        private void checkNewVersionBtn_Click(object sender, EventArgs e)
        {
            // The same check that Budget_Shown runs when IsCheckNewVersion is set.
            CheckNewVersion();
        }

        /// 
        /// チェックバージョン
        /// 
        private void CheckNewVersion()
        {
            //Version Checking
            CheckVersion cv = new CheckVersion();

            // IsUpdated is asked about product 21, and its result picks one of three outcomes: 0
            // means nothing newer, 1 means an update is available, and -1 means the update failed.
            // Any other value is ignored.
            switch (cv.IsUpdated("http://updates.example/files/familybudget.zip", "FamilyBudget", 21))
            {
                case 0:
                    CMessageBox.Information(this, "Jelenleg nincs újabb verzió");
                    break;
                case 1:
                    // isUpdated is set before Application.Exit so that code run during closing can
                    // tell the exit was started by an update.
                    isUpdated = true;
                    Application.Exit();
                    break;
                case -1:
                    CMessageBox.Warning("Sikertelen frissítés");
                    break;
            }

            cv = null;
        }

        /// 
        /// Hide Page
        /// 
        private void ShowHidePages()
        {
            // Reset before each page's check, because the flag records whether that one page is
            // already among the tabs.
            bool hasPage = false;
            // Settings are reloaded from DataManager here rather than reusing the earlier row, so
            // a settings change made since loading is picked up.
            settingRow = DataManager.LoadSettings();

            //Loan

            if (settingRow.HideLoanPage)
                tabControl.TabPages.Remove(loanPage);
            else
            {
                // The page is added only if it is not already present, which keeps repeated calls
                // from adding it twice; an added page goes to the end of the tab strip.
                foreach (TabPage tabPage in tabControl.TabPages)
                {
                    if (tabPage == loanPage)
                        hasPage = true;
                }

                if (!hasPage)
                    tabControl.TabPages.Add(loanPage);
            }


            //Repeted

            hasPage = false;
            // Same rule as the loan page: remove the repeated-items page when hidden, otherwise
            // add it back once if it is missing.
            if (settingRow.HideRepeatPage)
                tabControl.TabPages.Remove(repeatItemsPage);
            else
            {
                foreach (TabPage tabPage in tabControl.TabPages)
                {
                    if (tabPage == repeatItemsPage)
                        hasPage = true;
                }

                if (!hasPage)
                    tabControl.TabPages.Add(repeatItemsPage);
            }

        }

        /// 
        /// Check License File
        /// 
        private bool CheckLicenceFile()
        {
            // Becomes true only for a loaded licence with product id 21 or 99 that is not marked
            // as demo.
            bool hasLicenceFile = false;

            //30 Days Demo

            string demoStart = (settingRow.LicenceId / 5.0).ToString();

            // LicenceId divided by 5.0 is turned into text, and its characters 0–3, 4–5 and 6–7
            // are joined with dots into a string that Convert.ToDateTime parses below. The text
            // must have at least eight characters for the Substring calls to succeed.
            demoStart = demoStart.Substring(0, 4) + "." + demoStart.Substring(4, 2) + "." + demoStart.Substring(6, 2);


            // Without a loaded licence, only the age of the demo counts.
            if (!li.Loaded())
            {
                // TotalDays must exceed 30, so 30 days after the start date everything stays
                // enabled, and at 31 days (31 > 30) the limits apply.
                if ((DateTime.Today - Convert.ToDateTime(demoStart)).TotalDays > 30)
                {
                    // A chained assignment: the loan page, the repeated-items page and the
                    // outgoing pie chart button are all disabled together.
                    loanPage.Enabled =
                    repeatItemsPage.Enabled = showPieOutDiagramBtn.Enabled = false;
                    isDemo = true;
                }
            }
            else
            {
                //Teljes verzió

                if ((li.ProductId == 21 || li.ProductId == 99) && !li.IsDemo)
                {
                    // A full licence hides the web browser and shows the order panel with the
                    // licence holder's name.
                    webBrowser.Visible = false;

                    // A chained assignment: orderPanel.Visible and hasLicenceFile both become
                    // true.
                    orderPanel.Visible =
                        hasLicenceFile = true;
                    licenceNameLabel.Text = li.LicenceTo;

                }
                else
                {
                    // A licence for another product, or one marked as demo, falls back to the same
                    // 30-day rule as having no licence.
                    if ((DateTime.Today - Convert.ToDateTime(demoStart)).TotalDays > 30)
                    {
                        loanPage.Enabled =
                        repeatItemsPage.Enabled = showPieOutDiagramBtn.Enabled = false;
                        isDemo = true;
                    }

                }
            }

            // The result is published to DataManager.IsLicenc for other code; Budget_Shown does
            // not use the returned value.
            DataManager.IsLicenc = hasLicenceFile;
            return hasLicenceFile;
        }


    }
}
