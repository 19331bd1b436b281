using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using Cobra.Context;
using System.Collections.Generic;
using Cobra.Common;
using Cobra.Util;
using FamilyBudget.DataBase.BudgetDataSetTableAdapters;
using FamilyBudget.DataBase;
using System.Data.OleDb;
using FamilyBudget.BudgetDataSetTableAdapters;
using Clicxoft.Chart;
using Cobra.Profile;

namespace FamilyBudget
{
    public partial class BudgetDialog : Cobra.Base.BaseForm
    {
        /// <summary>
        /// Designer-built layout; chart bars start hidden, tab pages share one data set per area,
        /// and sub-item and repayment grids follow the selected parent row.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle16 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle20 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle21 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle22 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle23 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle24 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle25 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle26 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle27 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle28 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle29 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle30 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle31 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle32 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle33 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle34 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle35 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle36 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle37 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle38 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle39 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle40 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle41 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle42 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle43 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle44 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle45 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle46 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle47 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle48 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle49 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle50 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle51 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle52 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle53 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle54 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle55 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle56 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle57 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle58 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle59 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle60 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle61 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle62 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle63 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle64 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle65 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle66 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle67 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle68 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle69 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle70 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle71 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle72 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle73 = new System.Windows.Forms.DataGridViewCellStyle();
            this.mainMenuToolStrip = new System.Windows.Forms.ToolStrip();
            this.settingBtn = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.maintenanceMenu = new System.Windows.Forms.ToolStripDropDownButton();
            this.rovatMenu = new System.Windows.Forms.ToolStripMenuItem();
            this.rovatInBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.rovatOutBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator16 = new System.Windows.Forms.ToolStripSeparator();
            this.subColumnBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.restoreToolStripSeparator = new System.Windows.Forms.ToolStripSeparator();
            this.restoreBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.helpMenu = new System.Windows.Forms.ToolStripDropDownButton();
            this.changeDatapathBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.descriptionBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.aboutBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator6 = new System.Windows.Forms.ToolStripSeparator();
            this.LicenceCheckingBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator8 = new System.Windows.Forms.ToolStripSeparator();
            this.openLogBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.deleteLogBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripSeparator9 = new System.Windows.Forms.ToolStripSeparator();
            this.checkNewVersionBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator17 = new System.Windows.Forms.ToolStripSeparator();
            this.exitBtn = new System.Windows.Forms.ToolStripButton();
            this.panel1 = new System.Windows.Forms.Panel();
            this.splitContainer1 = new System.Windows.Forms.SplitContainer();
            this.photoGroupBox = new System.Windows.Forms.GroupBox();
            this.monthlyChartPanel = new System.Windows.Forms.Panel();
            this.label12 = new System.Windows.Forms.Label();
            this.label11 = new System.Windows.Forms.Label();
            this.panel49 = new System.Windows.Forms.Panel();
            this.label10 = new System.Windows.Forms.Label();
            this.label9 = new System.Windows.Forms.Label();
            this.panel50 = new System.Windows.Forms.Panel();
            this.panel48 = new System.Windows.Forms.Panel();
            this.panel47 = new System.Windows.Forms.Panel();
            this.panel20 = new System.Windows.Forms.Panel();
            this.panel46 = new System.Windows.Forms.Panel();
            this.chartLabel = new System.Windows.Forms.Label();
            this.chartMonthLabel = new System.Windows.Forms.Label();
            this.outPanel12 = new System.Windows.Forms.Panel();
            this.outPanel11 = new System.Windows.Forms.Panel();
            this.outPanel10 = new System.Windows.Forms.Panel();
            this.outPanel09 = new System.Windows.Forms.Panel();
            this.outPanel08 = new System.Windows.Forms.Panel();
            this.outPanel07 = new System.Windows.Forms.Panel();
            this.outPanel06 = new System.Windows.Forms.Panel();
            this.outPanel05 = new System.Windows.Forms.Panel();
            this.outPanel04 = new System.Windows.Forms.Panel();
            this.outPanel03 = new System.Windows.Forms.Panel();
            this.outPanel02 = new System.Windows.Forms.Panel();
            this.inPanel12 = new System.Windows.Forms.Panel();
            this.inPanel11 = new System.Windows.Forms.Panel();
            this.inPanel10 = new System.Windows.Forms.Panel();
            this.inPanel09 = new System.Windows.Forms.Panel();
            this.inPanel08 = new System.Windows.Forms.Panel();
            this.inPanel07 = new System.Windows.Forms.Panel();
            this.inPanel06 = new System.Windows.Forms.Panel();
            this.inPanel05 = new System.Windows.Forms.Panel();
            this.inPanel04 = new System.Windows.Forms.Panel();
            this.outPanel01 = new System.Windows.Forms.Panel();
            this.inPanel03 = new System.Windows.Forms.Panel();
            this.inPanel02 = new System.Windows.Forms.Panel();
            this.inPanel01 = new System.Windows.Forms.Panel();
            this.panel24 = new System.Windows.Forms.Panel();
            this.panelX = new System.Windows.Forms.Panel();
            this.photoLabel = new System.Windows.Forms.Label();
            this.photoPanel = new System.Windows.Forms.Panel();
            this.reklamGroupBox = new System.Windows.Forms.GroupBox();
            this.orderPanel = new System.Windows.Forms.Panel();
            this.oderLinkPanel = new System.Windows.Forms.Panel();
            this.oderLinkLabel = new System.Windows.Forms.LinkLabel();
            this.thankLabel = new System.Windows.Forms.Label();
            this.licenceNameLabel = new System.Windows.Forms.Label();
            this.userLabel = new System.Windows.Forms.Label();
            this.webBrowser = new System.Windows.Forms.WebBrowser();
            this.summaryGroupBox = new System.Windows.Forms.GroupBox();
            this.summaryLnkLabel = new System.Windows.Forms.LinkLabel();
            this.fromDateEdit = new Cobra.Custom.DateEdit();
            this.toDateEdit = new Cobra.Custom.DateEdit();
            this.rangeLinkLabel = new System.Windows.Forms.LinkLabel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.balanceDecimalLabel = new Cobra.Custom.DecimalLabel();
            this.balanceLabel = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.sumCostDecimalLabel = new Cobra.Custom.DecimalLabel();
            this.sumCostLabel = new System.Windows.Forms.Label();
            this.sumIncomeDecimalLabel = new Cobra.Custom.DecimalLabel();
            this.sumIncomeLabel = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.calendarGroupBox = new System.Windows.Forms.GroupBox();
            this.monthCalendar = new System.Windows.Forms.MonthCalendar();
            this.contextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.newCostItemBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.newIncomeItemBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.tabControl = new System.Windows.Forms.TabControl();
            this.bookingPage = new System.Windows.Forms.TabPage();
            this.rovatLogPanel = new System.Windows.Forms.Panel();
            this.splitContainer2 = new System.Windows.Forms.SplitContainer();
            this.rovatLogBrowser = new Cobra.Custom.CBrowserGrid();
            this.dateColumn = new Cobra.Custom.DateColumn();
            this.columnTyeColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.incomeAmountColumn = new Cobra.Custom.DecimalColumn();
            this.costAmountColumn = new Cobra.Custom.DecimalColumn();
            this.idColumn = new Cobra.Custom.IdentityColumn();
            this.bookingItemsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.budgetDialogDataSet = new FamilyBudget.BudgetDialogDataSet();
            this.panel4 = new System.Windows.Forms.Panel();
            this.menuPanel = new System.Windows.Forms.Panel();
            this.browserToolStrip1 = new Cobra.Custom.BrowserToolStrip();
            this.panel5 = new System.Windows.Forms.Panel();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.newIncomeBtn = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.newCostBtn = new System.Windows.Forms.ToolStripButton();
            this.panel3 = new System.Windows.Forms.Panel();
            this.notePanel = new System.Windows.Forms.Panel();
            this.noteTextBox = new System.Windows.Forms.TextBox();
            this.noteLabelPanel = new System.Windows.Forms.Panel();
            this.noteLabel = new System.Windows.Forms.Label();
            this.downPanel = new System.Windows.Forms.Panel();
            this.rovatLogSubBrowser = new Cobra.Custom.CBrowserGrid();
            this.subColumnIdColumn = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.subColumnBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.bookingSubColumnDataSet = new FamilyBudget.BookingSubColumnDataSet();
            this.amountSubItemsColumn = new Cobra.Custom.DecimalColumn();
            this.columnLogIdColumn = new Cobra.Custom.IdentityColumn();
            this.idSubItemColumn = new Cobra.Custom.IdentityColumn();
            this.bookingSubItemsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.upPanel = new System.Windows.Forms.Panel();
            this.itemPage = new System.Windows.Forms.TabPage();
            this.rovatTabControl = new System.Windows.Forms.TabControl();
            this.rovatKivonatPage = new System.Windows.Forms.TabPage();
            this.chartPanel = new System.Windows.Forms.Panel();
            this.pieChart = new Clicxoft.Chart.PieChart();
            this.panel7 = new System.Windows.Forms.Panel();
            this.toolStrip3 = new System.Windows.Forms.ToolStrip();
            this.extractDataBtn = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator11 = new System.Windows.Forms.ToolStripSeparator();
            this.showPieOutDiagramBtn = new System.Windows.Forms.ToolStripButton();
            this.showPieInDiagramBtn = new System.Windows.Forms.ToolStripButton();
            this.extractPanel = new System.Windows.Forms.Panel();
            this.extractOutBrowser = new Cobra.Custom.CBrowserGrid();
            this.columnTypeOutColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.incomeAmountExtractColumn = new Cobra.Custom.DecimalColumn();
            this.costAmountExtractColumn = new Cobra.Custom.DecimalColumn();
            this.columnIdExtractColumn = new Cobra.Custom.IdentityColumn();
            this.sideColumn = new Cobra.Custom.IdentityColumn();
            this.budgetExtractOutBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.middlePanel = new System.Windows.Forms.Panel();
            this.kiadasLabel = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.toolStrip2 = new System.Windows.Forms.ToolStrip();
            this.pieChartBtn = new System.Windows.Forms.ToolStripButton();
            this.extractInBrowser = new Cobra.Custom.CBrowserGrid();
            this.columnTypeInColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.decimalColumn1 = new Cobra.Custom.DecimalColumn();
            this.decimalColumn2 = new Cobra.Custom.DecimalColumn();
            this.identityColumn1 = new Cobra.Custom.IdentityColumn();
            this.identityColumn2 = new Cobra.Custom.IdentityColumn();
            this.budgetExtractInBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.topPanel = new System.Windows.Forms.Panel();
            this.topLabel = new System.Windows.Forms.Label();
            this.rovatPage = new System.Windows.Forms.TabPage();
            this.itemBrowser = new Cobra.Custom.CBrowserGrid();
            this.dateItemColumn = new Cobra.Custom.DateColumn();
            this.amountColumn = new Cobra.Custom.DecimalColumn();
            this.noteColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.columnItemBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.filterPanel = new System.Windows.Forms.Panel();
            this.rovatSumDecimalLabel = new Cobra.Custom.DecimalLabel();
            this.label13 = new System.Windows.Forms.Label();
            this.rovatCombo = new Cobra.Custom.CComboBox();
            this.columnsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.bookingColumnDataSet = new FamilyBudget.BookingColumnDataSet();
            this.rovatLabel = new System.Windows.Forms.Label();
            this.alrovatPage = new System.Windows.Forms.TabPage();
            this.alrovatBrowser = new Cobra.Custom.CBrowserGrid();
            this.dateDataGridViewTextBoxColumn = new Cobra.Custom.DateColumn();
            this.columnNameDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.amountDataGridViewTextBoxColumn = new Cobra.Custom.DecimalColumn();
            this.noteDataGridViewTextBoxColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.subColumnItemBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.alrovatNotePanel = new System.Windows.Forms.Panel();
            this.alrovatNoteTextBox = new System.Windows.Forms.TextBox();
            this.panel27 = new System.Windows.Forms.Panel();
            this.alrovatNoteLabel = new System.Windows.Forms.Label();
            this.panel25 = new System.Windows.Forms.Panel();
            this.alrovatSumDecimalLabel = new Cobra.Custom.DecimalLabel();
            this.label14 = new System.Windows.Forms.Label();
            this.alrovatCombo = new Cobra.Custom.CComboBox();
            this.subColumnBindingSource1 = new System.Windows.Forms.BindingSource(this.components);
            this.label8 = new System.Windows.Forms.Label();
            this.loanPage = new System.Windows.Forms.TabPage();
            this.paidBrowser = new Cobra.Custom.CBrowserGrid();
            this.paidDateColumn = new Cobra.Custom.DateColumn();
            this.paidAmountColumn = new Cobra.Custom.DecimalColumn();
            this.idLoanItemColumn = new Cobra.Custom.IdentityColumn();
            this.loanIdLoanItemColumn = new Cobra.Custom.IdentityColumn();
            this.emptyColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.loanItemBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.loanBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.loanDialogDataSet = new FamilyBudget.LoanDialogDataSet();
            this.panel14 = new System.Windows.Forms.Panel();
            this.label4 = new System.Windows.Forms.Label();
            this.panel15 = new System.Windows.Forms.Panel();
            this.browserToolStrip2 = new Cobra.Custom.BrowserToolStrip();
            this.loanBrowser = new Cobra.Custom.CBrowserGrid();
            this.dateLoanColumn = new Cobra.Custom.DateColumn();
            this.partnerColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.amountInColumn = new Cobra.Custom.DecimalColumn();
            this.amountOutColumn = new Cobra.Custom.DecimalColumn();
            this.deadlineColumn = new Cobra.Custom.DateColumn();
            this.isPaidColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.idLoanColumn = new Cobra.Custom.IdentityColumn();
            this.sideLoanColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.toolStripSeparator12 = new System.Windows.Forms.ToolStripSeparator();
            this.repaymentBtn = new System.Windows.Forms.ToolStripButton();
            this.panel12 = new System.Windows.Forms.Panel();
            this.panel10 = new System.Windows.Forms.Panel();
            this.loanNoteTextBox = new System.Windows.Forms.TextBox();
            this.panel11 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel16 = new System.Windows.Forms.Panel();
            this.panel13 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.repeatItemsPage = new System.Windows.Forms.TabPage();
            this.splitContainer3 = new System.Windows.Forms.SplitContainer();
            this.engagementBrowser = new Cobra.Custom.CBrowserGrid();
            this.nameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.startMonthColumn = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.startDayColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.monthRepeatColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.amountInEngageColumn = new Cobra.Custom.DecimalColumn();
            this.amountOutEngageColumn = new Cobra.Custom.DecimalColumn();
            this.isColsedColumn = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.idEngagementColumn = new Cobra.Custom.IdentityColumn();
            this.sideEngageColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.engagementBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.engagementDialogDataSet = new FamilyBudget.EngagementDialogDataSet();
            this.panel23 = new System.Windows.Forms.Panel();
            this.panelMenu = new System.Windows.Forms.Panel();
            this.browserToolStrip3 = new Cobra.Custom.BrowserToolStrip();
            this.panel18 = new System.Windows.Forms.Panel();
            this.toolStrip4 = new System.Windows.Forms.ToolStrip();
            this.toolStripSeparator13 = new System.Windows.Forms.ToolStripSeparator();
            this.engagementPayBtn = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator15 = new System.Windows.Forms.ToolStripSeparator();
            this.engagementCloseBtn = new System.Windows.Forms.ToolStripButton();
            this.panel22 = new System.Windows.Forms.Panel();
            this.panel26 = new System.Windows.Forms.Panel();
            this.panel19 = new System.Windows.Forms.Panel();
            this.label7 = new System.Windows.Forms.Label();
            this.engItemBrowser = new Cobra.Custom.CBrowserGrid();
            this.paidDateEngageColumn = new Cobra.Custom.DateColumn();
            this.paidAmountEngageColumn = new Cobra.Custom.DecimalColumn();
            this.idEngageColumn = new Cobra.Custom.IdentityColumn();
            this.engagementIdColumn = new Cobra.Custom.IdentityColumn();
            this.dataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.engagementItemBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.panel21 = new System.Windows.Forms.Panel();
            this.panel17 = new System.Windows.Forms.Panel();
            this.label5 = new System.Windows.Forms.Label();
            this.panel29 = new System.Windows.Forms.Panel();
            this.panel28 = new System.Windows.Forms.Panel();
            this.expextedItemsPage = new System.Windows.Forms.TabPage();
            this.expectedBrowser = new Cobra.Custom.CBrowserGrid();
            this.dateExpectedColumn = new Cobra.Custom.DateColumn();
            this.partnerExpectedColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.amountInExpectedColumn = new Cobra.Custom.DecimalColumn();
            this.amountOutExpectedColumn = new Cobra.Custom.DecimalColumn();
            this.idexpectedColumn = new Cobra.Custom.IdentityColumn();
            this.expectedSideColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.expectedBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.expectedDialogDataSet = new FamilyBudget.ExpectedDialogDataSet();
            this.panel34 = new System.Windows.Forms.Panel();
            this.expectedSumPanel = new System.Windows.Forms.Panel();
            this.expectedOutDecimalLabel = new Cobra.Custom.DecimalLabel();
            this.expectedInecimalLabel = new Cobra.Custom.DecimalLabel();
            this.sumLabel = new System.Windows.Forms.Label();
            this.panel32 = new System.Windows.Forms.Panel();
            this.browserToolStrip4 = new Cobra.Custom.BrowserToolStrip();
            this.toolStripSeparator10 = new System.Windows.Forms.ToolStripSeparator();
            this.expectedPerformBtn = new System.Windows.Forms.ToolStripButton();
            this.panel33 = new System.Windows.Forms.Panel();
            this.panel30 = new System.Windows.Forms.Panel();
            this.expectedNoteTextBox = new System.Windows.Forms.TextBox();
            this.panel31 = new System.Windows.Forms.Panel();
            this.label6 = new System.Windows.Forms.Label();
            this.rangeContextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.currentMonthBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.currentYearBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator7 = new System.Windows.Forms.ToolStripSeparator();
            this.prevMonthBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.prevYearBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.summaryContextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.monthlyBookingBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.repeadlyBookingBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.loadBookingBtn = new System.Windows.Forms.ToolStripMenuItem();
            this.MainPanel.SuspendLayout();
            this.mainMenuToolStrip.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
            this.splitContainer1.Panel1.SuspendLayout();
            this.splitContainer1.Panel2.SuspendLayout();
            this.splitContainer1.SuspendLayout();
            this.photoGroupBox.SuspendLayout();
            this.monthlyChartPanel.SuspendLayout();
            this.reklamGroupBox.SuspendLayout();
            this.orderPanel.SuspendLayout();
            this.oderLinkPanel.SuspendLayout();
            this.summaryGroupBox.SuspendLayout();
            this.calendarGroupBox.SuspendLayout();
            this.contextMenuStrip.SuspendLayout();
            this.tabControl.SuspendLayout();
            this.bookingPage.SuspendLayout();
            this.rovatLogPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).BeginInit();
            this.splitContainer2.Panel1.SuspendLayout();
            this.splitContainer2.Panel2.SuspendLayout();
            this.splitContainer2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.rovatLogBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingItemsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.budgetDialogDataSet)).BeginInit();
            this.menuPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip1)).BeginInit();
            this.panel5.SuspendLayout();
            this.toolStrip1.SuspendLayout();
            this.notePanel.SuspendLayout();
            this.noteLabelPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.rovatLogSubBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingSubColumnDataSet)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingSubItemsBindingSource)).BeginInit();
            this.itemPage.SuspendLayout();
            this.rovatTabControl.SuspendLayout();
            this.rovatKivonatPage.SuspendLayout();
            this.chartPanel.SuspendLayout();
            this.toolStrip3.SuspendLayout();
            this.extractPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.extractOutBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.budgetExtractOutBindingSource)).BeginInit();
            this.middlePanel.SuspendLayout();
            this.toolStrip2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.extractInBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.budgetExtractInBindingSource)).BeginInit();
            this.topPanel.SuspendLayout();
            this.rovatPage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.itemBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.columnItemBindingSource)).BeginInit();
            this.filterPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.columnsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingColumnDataSet)).BeginInit();
            this.alrovatPage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.alrovatBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnItemBindingSource)).BeginInit();
            this.alrovatNotePanel.SuspendLayout();
            this.panel27.SuspendLayout();
            this.panel25.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource1)).BeginInit();
            this.loanPage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.paidBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.loanItemBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.loanBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.loanDialogDataSet)).BeginInit();
            this.panel14.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip2)).BeginInit();
            this.browserToolStrip2.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.loanBrowser)).BeginInit();
            this.panel10.SuspendLayout();
            this.panel11.SuspendLayout();
            this.panel13.SuspendLayout();
            this.repeatItemsPage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer3)).BeginInit();
            this.splitContainer3.Panel1.SuspendLayout();
            this.splitContainer3.Panel2.SuspendLayout();
            this.splitContainer3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.engagementBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.engagementBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.engagementDialogDataSet)).BeginInit();
            this.panelMenu.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip3)).BeginInit();
            this.panel18.SuspendLayout();
            this.toolStrip4.SuspendLayout();
            this.panel19.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.engItemBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.engagementItemBindingSource)).BeginInit();
            this.panel17.SuspendLayout();
            this.expextedItemsPage.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.expectedBrowser)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.expectedBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.expectedDialogDataSet)).BeginInit();
            this.expectedSumPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip4)).BeginInit();
            this.browserToolStrip4.SuspendLayout();
            this.panel30.SuspendLayout();
            this.panel31.SuspendLayout();
            this.rangeContextMenuStrip.SuspendLayout();
            this.summaryContextMenuStrip.SuspendLayout();
            this.SuspendLayout();

            // MainPanel
            this.MainPanel.Controls.Add(this.splitContainer1);
            this.MainPanel.Controls.Add(this.panel1);
            this.MainPanel.Controls.Add(this.mainMenuToolStrip);
            this.MainPanel.Size = new System.Drawing.Size(751, 626);

            // mainMenuToolStrip
            this.mainMenuToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.mainMenuToolStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.settingBtn,
            this.toolStripSeparator3,
            this.maintenanceMenu,
            this.toolStripSeparator4,
            this.helpMenu,
            this.toolStripSeparator17,
            this.exitBtn});
            this.mainMenuToolStrip.Location = new System.Drawing.Point(0, 0);
            this.mainMenuToolStrip.Name = "mainMenuToolStrip";
            this.mainMenuToolStrip.Size = new System.Drawing.Size(751, 25);
            this.mainMenuToolStrip.TabIndex = 0;
            this.mainMenuToolStrip.Text = "toolStrip1";
            // 
            // settingBtn
            // 
            this.settingBtn.Image = global::FamilyBudget.Properties.Resources.gear;
            this.settingBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.settingBtn.Name = "settingBtn";
            this.settingBtn.Size = new System.Drawing.Size(83, 22);
            this.settingBtn.Text = "Beállítások";
            this.settingBtn.Click += new System.EventHandler(this.settingBtn_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(6, 25);
            // 
            // maintenanceMenu
            // 
            this.maintenanceMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.rovatMenu,
            this.restoreToolStripSeparator,
            this.restoreBtn});
            this.maintenanceMenu.Image = global::FamilyBudget.Properties.Resources.maintenance;
            this.maintenanceMenu.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.maintenanceMenu.Name = "maintenanceMenu";
            this.maintenanceMenu.Size = new System.Drawing.Size(83, 22);
            this.maintenanceMenu.Text = "Eszközök";
            // 
            // rovatMenu
            // 
            this.rovatMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.rovatInBtn,
            this.rovatOutBtn,
            this.toolStripSeparator16,
            this.subColumnBtn});
            this.rovatMenu.Name = "rovatMenu";
            this.rovatMenu.Size = new System.Drawing.Size(240, 22);
            this.rovatMenu.Text = "Könyvelési rovatok kezelése";
            // 
            // rovatInBtn
            // 
            this.rovatInBtn.Image = global::FamilyBudget.Properties.Resources.modify_mode;
            this.rovatInBtn.Name = "rovatInBtn";
            this.rovatInBtn.Size = new System.Drawing.Size(158, 22);
            this.rovatInBtn.Text = "Bevételi rovatok";
            this.rovatInBtn.Click += new System.EventHandler(this.rovatInBtn_Click);
            // 
            // rovatOutBtn
            // 
            this.rovatOutBtn.Image = global::FamilyBudget.Properties.Resources.modify_mode;
            this.rovatOutBtn.Name = "rovatOutBtn";
            this.rovatOutBtn.Size = new System.Drawing.Size(158, 22);
            this.rovatOutBtn.Text = "Kiadási rovatok";
            this.rovatOutBtn.Click += new System.EventHandler(this.rovatOutBtn_Click);
            // 
            // toolStripSeparator16
            // 
            this.toolStripSeparator16.Name = "toolStripSeparator16";
            this.toolStripSeparator16.Size = new System.Drawing.Size(155, 6);
            // 
            // subColumnBtn
            // 
            this.subColumnBtn.Image = global::FamilyBudget.Properties.Resources.modify_mode;
            this.subColumnBtn.Name = "subColumnBtn";
            this.subColumnBtn.Size = new System.Drawing.Size(158, 22);
            this.subColumnBtn.Text = "Gyűjtő rovatok";
            this.subColumnBtn.Click += new System.EventHandler(this.subColumnBtn_Click);
            // 
            // restoreToolStripSeparator
            // 
            this.restoreToolStripSeparator.Name = "restoreToolStripSeparator";
            this.restoreToolStripSeparator.Size = new System.Drawing.Size(237, 6);
            // 
            // restoreBtn
            // 
            this.restoreBtn.Image = global::FamilyBudget.Properties.Resources.import;
            this.restoreBtn.Name = "restoreBtn";
            this.restoreBtn.Size = new System.Drawing.Size(240, 22);
            this.restoreBtn.Text = "Adatok visszaállítása mentésből";
            this.restoreBtn.Click += new System.EventHandler(this.restoreBtn_Click);
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new System.Drawing.Size(6, 25);
            // 
            // helpMenu
            // 
            this.helpMenu.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.changeDatapathBtn,
            this.descriptionBtn,
            this.toolStripSeparator2,
            this.aboutBtn,
            this.toolStripSeparator6,
            this.LicenceCheckingBtn,
            this.toolStripSeparator8,
            this.openLogBtn,
            this.deleteLogBtn,
            this.toolStripSeparator1,
            this.toolStripSeparator9,
            this.checkNewVersionBtn});
            this.helpMenu.Image = global::FamilyBudget.Properties.Resources.info;
            this.helpMenu.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.helpMenu.Name = "helpMenu";
            this.helpMenu.Size = new System.Drawing.Size(95, 22);
            this.helpMenu.Text = "Kiegészítők";
            // 
            // changeDatapathBtn
            // 
            this.changeDatapathBtn.BackColor = System.Drawing.SystemColors.Info;
            this.changeDatapathBtn.ForeColor = System.Drawing.SystemColors.ControlText;
            this.changeDatapathBtn.Image = global::FamilyBudget.Properties.Resources.change;
            this.changeDatapathBtn.Name = "changeDatapathBtn";
            this.changeDatapathBtn.Size = new System.Drawing.Size(221, 22);
            this.changeDatapathBtn.Text = "Váltás költségvetések között";
            this.changeDatapathBtn.Click += new System.EventHandler(this.changeDatapathBtn_Click);
            // 
            // descriptionBtn
            // 
            this.descriptionBtn.Image = global::FamilyBudget.Properties.Resources.pdf;
            this.descriptionBtn.Name = "descriptionBtn";
            this.descriptionBtn.Size = new System.Drawing.Size(221, 22);
            this.descriptionBtn.Text = "Leírás";
            this.descriptionBtn.Click += new System.EventHandler(this.descriptionBtn_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(218, 6);
            // 
            // aboutBtn
            // 
            this.aboutBtn.Image = global::FamilyBudget.Properties.Resources.info;
            this.aboutBtn.Name = "aboutBtn";
            this.aboutBtn.Size = new System.Drawing.Size(221, 22);
            this.aboutBtn.Text = "Névjegy";
            this.aboutBtn.Click += new System.EventHandler(this.aboutBtn_Click);
            // 
            // toolStripSeparator6
            // 
            this.toolStripSeparator6.Name = "toolStripSeparator6";
            this.toolStripSeparator6.Size = new System.Drawing.Size(218, 6);
            // 
            // LicenceCheckingBtn
            // 
            this.LicenceCheckingBtn.Image = global::FamilyBudget.Properties.Resources.unaccounted;
            this.LicenceCheckingBtn.Name = "LicenceCheckingBtn";
            this.LicenceCheckingBtn.Size = new System.Drawing.Size(221, 22);
            this.LicenceCheckingBtn.Text = "Licenc ellenőrzése";
            this.LicenceCheckingBtn.Click += new System.EventHandler(this.LicenceCheckingBtn_Click);
            // 
            // toolStripSeparator8
            // 
            this.toolStripSeparator8.Name = "toolStripSeparator8";
            this.toolStripSeparator8.Size = new System.Drawing.Size(218, 6);
            // 
            // openLogBtn
            // 
            this.openLogBtn.Image = global::FamilyBudget.Properties.Resources.open;
            this.openLogBtn.Name = "openLogBtn";
            this.openLogBtn.Size = new System.Drawing.Size(221, 22);
            this.openLogBtn.Text = "Hibanapló megnyitása";
            this.openLogBtn.Click += new System.EventHandler(this.openLogToolStripBtn_Click);
            // 
            // deleteLogBtn
            // 
            this.deleteLogBtn.Image = global::FamilyBudget.Properties.Resources.delete;
            this.deleteLogBtn.Name = "deleteLogBtn";
            this.deleteLogBtn.Size = new System.Drawing.Size(221, 22);
            this.deleteLogBtn.Text = "Hibanapló törlése";
            this.deleteLogBtn.Click += new System.EventHandler(this.deleteLogToolStripBtn_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(218, 6);
            // 
            // toolStripSeparator9
            // 
            this.toolStripSeparator9.Name = "toolStripSeparator9";
            this.toolStripSeparator9.Size = new System.Drawing.Size(218, 6);
            this.toolStripSeparator9.Visible = false;
            // 
            // checkNewVersionBtn
            // 
            this.checkNewVersionBtn.Image = global::FamilyBudget.Properties.Resources.version_icon;
            this.checkNewVersionBtn.Name = "checkNewVersionBtn";
            this.checkNewVersionBtn.Size = new System.Drawing.Size(221, 22);
            this.checkNewVersionBtn.Text = "Frissítés keresése";
            this.checkNewVersionBtn.Visible = false;
            this.checkNewVersionBtn.Click += new System.EventHandler(this.checkNewVersionBtn_Click);
            // 
            // toolStripSeparator17
            // 
            this.toolStripSeparator17.Name = "toolStripSeparator17";
            this.toolStripSeparator17.Size = new System.Drawing.Size(6, 25);
            // 
            // exitBtn
            // 
            this.exitBtn.Image = global::FamilyBudget.Properties.Resources.end_of_program;
            this.exitBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.exitBtn.Name = "exitBtn";
            this.exitBtn.Size = new System.Drawing.Size(64, 22);
            this.exitBtn.Text = "Kilépés";
            this.exitBtn.Click += new System.EventHandler(this.exitBtn_Click);
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 25);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(751, 1);
            this.panel1.TabIndex = 3;
            // 
            // splitContainer1
            // 
            this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitContainer1.Location = new System.Drawing.Point(0, 26);
            this.splitContainer1.Name = "splitContainer1";
            // 
            // splitContainer1.Panel1
            // 
            this.splitContainer1.Panel1.Controls.Add(this.photoGroupBox);
            this.splitContainer1.Panel1.Controls.Add(this.reklamGroupBox);
            this.splitContainer1.Panel1.Controls.Add(this.summaryGroupBox);
            this.splitContainer1.Panel1.Controls.Add(this.calendarGroupBox);
            this.splitContainer1.Panel1.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
            // 
            // splitContainer1.Panel2
            // 
            this.splitContainer1.Panel2.Controls.Add(this.tabControl);
            this.splitContainer1.Panel2.Padding = new System.Windows.Forms.Padding(3, 6, 3, 3);
            this.splitContainer1.Size = new System.Drawing.Size(751, 600);
            this.splitContainer1.SplitterDistance = 266;
            this.splitContainer1.TabIndex = 4;
            this.splitContainer1.SplitterMoved += new System.Windows.Forms.SplitterEventHandler(this.splitContainer1_SplitterMoved);
            // 
            // photoGroupBox
            // 
            this.photoGroupBox.Controls.Add(this.monthlyChartPanel);
            this.photoGroupBox.Controls.Add(this.photoLabel);
            this.photoGroupBox.Controls.Add(this.photoPanel);
            this.photoGroupBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.photoGroupBox.Location = new System.Drawing.Point(6, 281);
            this.photoGroupBox.Name = "photoGroupBox";
            this.photoGroupBox.Padding = new System.Windows.Forms.Padding(3, 0, 3, 3);
            this.photoGroupBox.Size = new System.Drawing.Size(254, 193);
            this.photoGroupBox.TabIndex = 3;
            this.photoGroupBox.TabStop = false;
            // 
            // monthlyChartPanel
            // 
            this.monthlyChartPanel.Controls.Add(this.label12);
            this.monthlyChartPanel.Controls.Add(this.label11);
            this.monthlyChartPanel.Controls.Add(this.panel49);
            this.monthlyChartPanel.Controls.Add(this.label10);
            this.monthlyChartPanel.Controls.Add(this.label9);
            this.monthlyChartPanel.Controls.Add(this.panel50);
            this.monthlyChartPanel.Controls.Add(this.panel48);
            this.monthlyChartPanel.Controls.Add(this.panel47);
            this.monthlyChartPanel.Controls.Add(this.panel20);
            this.monthlyChartPanel.Controls.Add(this.panel46);
            this.monthlyChartPanel.Controls.Add(this.chartLabel);
            this.monthlyChartPanel.Controls.Add(this.chartMonthLabel);
            this.monthlyChartPanel.Controls.Add(this.outPanel12);
            this.monthlyChartPanel.Controls.Add(this.outPanel11);
            this.monthlyChartPanel.Controls.Add(this.outPanel10);
            this.monthlyChartPanel.Controls.Add(this.outPanel09);
            this.monthlyChartPanel.Controls.Add(this.outPanel08);
            this.monthlyChartPanel.Controls.Add(this.outPanel07);
            this.monthlyChartPanel.Controls.Add(this.outPanel06);
            this.monthlyChartPanel.Controls.Add(this.outPanel05);
            this.monthlyChartPanel.Controls.Add(this.outPanel04);
            this.monthlyChartPanel.Controls.Add(this.outPanel03);
            this.monthlyChartPanel.Controls.Add(this.outPanel02);
            this.monthlyChartPanel.Controls.Add(this.inPanel12);
            this.monthlyChartPanel.Controls.Add(this.inPanel11);
            this.monthlyChartPanel.Controls.Add(this.inPanel10);
            this.monthlyChartPanel.Controls.Add(this.inPanel09);
            this.monthlyChartPanel.Controls.Add(this.inPanel08);
            this.monthlyChartPanel.Controls.Add(this.inPanel07);
            this.monthlyChartPanel.Controls.Add(this.inPanel06);
            this.monthlyChartPanel.Controls.Add(this.inPanel05);
            this.monthlyChartPanel.Controls.Add(this.inPanel04);
            this.monthlyChartPanel.Controls.Add(this.outPanel01);
            this.monthlyChartPanel.Controls.Add(this.inPanel03);
            this.monthlyChartPanel.Controls.Add(this.inPanel02);
            this.monthlyChartPanel.Controls.Add(this.inPanel01);
            this.monthlyChartPanel.Controls.Add(this.panel24);
            this.monthlyChartPanel.Controls.Add(this.panelX);
            this.monthlyChartPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.monthlyChartPanel.Location = new System.Drawing.Point(3, 14);
            this.monthlyChartPanel.Name = "monthlyChartPanel";
            this.monthlyChartPanel.Size = new System.Drawing.Size(248, 176);
            this.monthlyChartPanel.TabIndex = 0;
            // 
            // label12
            // 
            this.label12.AutoSize = true;
            this.label12.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label12.Location = new System.Drawing.Point(119, 8);
            this.label12.Name = "label12";
            this.label12.Size = new System.Drawing.Size(11, 13);
            this.label12.TabIndex = 46;
            this.label12.Text = "[";
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label11.Location = new System.Drawing.Point(14, 8);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(94, 13);
            this.label11.TabIndex = 45;
            this.label11.Text = "Havi összesítés";
            // 
            // panel49
            // 
            this.panel49.BackColor = System.Drawing.Color.Red;
            this.panel49.Location = new System.Drawing.Point(190, 12);
            this.panel49.Name = "panel49";
            this.panel49.Size = new System.Drawing.Size(12, 6);
            this.panel49.TabIndex = 42;
            // 
            // label10
            // 
            this.label10.AutoSize = true;
            this.label10.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label10.Location = new System.Drawing.Point(203, 8);
            this.label10.Name = "label10";
            this.label10.Size = new System.Drawing.Size(44, 13);
            this.label10.TabIndex = 44;
            this.label10.Text = "kiadás ]";
            // 
            // label9
            // 
            this.label9.AutoSize = true;
            this.label9.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label9.Location = new System.Drawing.Point(142, 8);
            this.label9.Name = "label9";
            this.label9.Size = new System.Drawing.Size(43, 13);
            this.label9.TabIndex = 43;
            this.label9.Text = "bevétel";
            // 
            // panel50
            // 
            this.panel50.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.panel50.Location = new System.Drawing.Point(128, 12);
            this.panel50.Name = "panel50";
            this.panel50.Size = new System.Drawing.Size(12, 6);
            this.panel50.TabIndex = 41;
            // 
            // panel48
            // 
            this.panel48.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel48.Location = new System.Drawing.Point(5, 60);
            this.panel48.Name = "panel48";
            this.panel48.Size = new System.Drawing.Size(10, 1);
            this.panel48.TabIndex = 40;
            // 
            // panel47
            // 
            this.panel47.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel47.Location = new System.Drawing.Point(5, 90);
            this.panel47.Name = "panel47";
            this.panel47.Size = new System.Drawing.Size(10, 1);
            this.panel47.TabIndex = 39;
            // 
            // panel20
            // 
            this.panel20.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel20.Location = new System.Drawing.Point(5, 30);
            this.panel20.Name = "panel20";
            this.panel20.Size = new System.Drawing.Size(10, 1);
            this.panel20.TabIndex = 38;
            // 
            // panel46
            // 
            this.panel46.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel46.Location = new System.Drawing.Point(5, 120);
            this.panel46.Name = "panel46";
            this.panel46.Size = new System.Drawing.Size(10, 1);
            this.panel46.TabIndex = 37;
            // 
            // chartLabel
            // 
            this.chartLabel.AutoSize = true;
            this.chartLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.chartLabel.Location = new System.Drawing.Point(15, 24);
            this.chartLabel.Name = "chartLabel";
            this.chartLabel.Size = new System.Drawing.Size(34, 13);
            this.chartLabel.TabIndex = 36;
            this.chartLabel.Text = "1 mFt";
            // 
            // chartMonthLabel
            // 
            this.chartMonthLabel.AutoSize = true;
            this.chartMonthLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.chartMonthLabel.Location = new System.Drawing.Point(16, 155);
            this.chartMonthLabel.Name = "chartMonthLabel";
            this.chartMonthLabel.Size = new System.Drawing.Size(232, 13);
            this.chartMonthLabel.TabIndex = 35;
            this.chartMonthLabel.Text = "01  02  03  04  05  06  07  08  09  10  11  12 hó\r\n";
            // 
            // outPanel12
            // 
            this.outPanel12.BackColor = System.Drawing.Color.Red;
            this.outPanel12.Location = new System.Drawing.Point(223, 100);
            this.outPanel12.Name = "outPanel12";
            this.outPanel12.Size = new System.Drawing.Size(6, 50);
            this.outPanel12.TabIndex = 34;
            this.outPanel12.Visible = false;
            // 
            // outPanel11
            // 
            this.outPanel11.BackColor = System.Drawing.Color.Red;
            this.outPanel11.Location = new System.Drawing.Point(205, 100);
            this.outPanel11.Name = "outPanel11";
            this.outPanel11.Size = new System.Drawing.Size(6, 50);
            this.outPanel11.TabIndex = 33;
            this.outPanel11.Visible = false;
            // 
            // outPanel10
            // 
            this.outPanel10.BackColor = System.Drawing.Color.Red;
            this.outPanel10.Location = new System.Drawing.Point(187, 100);
            this.outPanel10.Name = "outPanel10";
            this.outPanel10.Size = new System.Drawing.Size(6, 50);
            this.outPanel10.TabIndex = 32;
            this.outPanel10.Visible = false;
            // 
            // outPanel09
            // 
            this.outPanel09.BackColor = System.Drawing.Color.Red;
            this.outPanel09.Location = new System.Drawing.Point(169, 100);
            this.outPanel09.Name = "outPanel09";
            this.outPanel09.Size = new System.Drawing.Size(6, 50);
            this.outPanel09.TabIndex = 31;
            this.outPanel09.Visible = false;
            // 
            // outPanel08
            // 
            this.outPanel08.BackColor = System.Drawing.Color.Red;
            this.outPanel08.Location = new System.Drawing.Point(151, 100);
            this.outPanel08.Name = "outPanel08";
            this.outPanel08.Size = new System.Drawing.Size(6, 50);
            this.outPanel08.TabIndex = 30;
            this.outPanel08.Visible = false;
            // 
            // outPanel07
            // 
            this.outPanel07.BackColor = System.Drawing.Color.Red;
            this.outPanel07.Location = new System.Drawing.Point(133, 100);
            this.outPanel07.Name = "outPanel07";
            this.outPanel07.Size = new System.Drawing.Size(6, 50);
            this.outPanel07.TabIndex = 29;
            this.outPanel07.Visible = false;
            // 
            // outPanel06
            // 
            this.outPanel06.BackColor = System.Drawing.Color.Red;
            this.outPanel06.Location = new System.Drawing.Point(115, 100);
            this.outPanel06.Name = "outPanel06";
            this.outPanel06.Size = new System.Drawing.Size(6, 50);
            this.outPanel06.TabIndex = 28;
            this.outPanel06.Visible = false;
            // 
            // outPanel05
            // 
            this.outPanel05.BackColor = System.Drawing.Color.Red;
            this.outPanel05.Location = new System.Drawing.Point(97, 100);
            this.outPanel05.Name = "outPanel05";
            this.outPanel05.Size = new System.Drawing.Size(6, 50);
            this.outPanel05.TabIndex = 27;
            this.outPanel05.Visible = false;
            // 
            // outPanel04
            // 
            this.outPanel04.BackColor = System.Drawing.Color.Red;
            this.outPanel04.Location = new System.Drawing.Point(79, 100);
            this.outPanel04.Name = "outPanel04";
            this.outPanel04.Size = new System.Drawing.Size(6, 50);
            this.outPanel04.TabIndex = 26;
            this.outPanel04.Visible = false;
            // 
            // outPanel03
            // 
            this.outPanel03.BackColor = System.Drawing.Color.Red;
            this.outPanel03.Location = new System.Drawing.Point(61, 100);
            this.outPanel03.Name = "outPanel03";
            this.outPanel03.Size = new System.Drawing.Size(6, 50);
            this.outPanel03.TabIndex = 25;
            this.outPanel03.Visible = false;
            // 
            // outPanel02
            // 
            this.outPanel02.BackColor = System.Drawing.Color.Red;
            this.outPanel02.Location = new System.Drawing.Point(43, 100);
            this.outPanel02.Name = "outPanel02";
            this.outPanel02.Size = new System.Drawing.Size(6, 50);
            this.outPanel02.TabIndex = 24;
            this.outPanel02.Visible = false;
            // 
            // inPanel12
            // 
            this.inPanel12.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel12.Location = new System.Drawing.Point(217, 100);
            this.inPanel12.Name = "inPanel12";
            this.inPanel12.Size = new System.Drawing.Size(6, 50);
            this.inPanel12.TabIndex = 23;
            this.inPanel12.Visible = false;
            // 
            // inPanel11
            // 
            this.inPanel11.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel11.Location = new System.Drawing.Point(199, 100);
            this.inPanel11.Name = "inPanel11";
            this.inPanel11.Size = new System.Drawing.Size(6, 50);
            this.inPanel11.TabIndex = 22;
            this.inPanel11.Visible = false;
            // 
            // inPanel10
            // 
            this.inPanel10.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel10.Location = new System.Drawing.Point(181, 100);
            this.inPanel10.Name = "inPanel10";
            this.inPanel10.Size = new System.Drawing.Size(6, 50);
            this.inPanel10.TabIndex = 21;
            this.inPanel10.Visible = false;
            // 
            // inPanel09
            // 
            this.inPanel09.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel09.Location = new System.Drawing.Point(163, 100);
            this.inPanel09.Name = "inPanel09";
            this.inPanel09.Size = new System.Drawing.Size(6, 50);
            this.inPanel09.TabIndex = 20;
            this.inPanel09.Visible = false;
            // 
            // inPanel08
            // 
            this.inPanel08.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel08.Location = new System.Drawing.Point(145, 100);
            this.inPanel08.Name = "inPanel08";
            this.inPanel08.Size = new System.Drawing.Size(6, 50);
            this.inPanel08.TabIndex = 19;
            this.inPanel08.Visible = false;
            // 
            // inPanel07
            // 
            this.inPanel07.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel07.Location = new System.Drawing.Point(127, 100);
            this.inPanel07.Name = "inPanel07";
            this.inPanel07.Size = new System.Drawing.Size(6, 50);
            this.inPanel07.TabIndex = 18;
            this.inPanel07.Visible = false;
            // 
            // inPanel06
            // 
            this.inPanel06.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel06.Location = new System.Drawing.Point(109, 100);
            this.inPanel06.Name = "inPanel06";
            this.inPanel06.Size = new System.Drawing.Size(6, 50);
            this.inPanel06.TabIndex = 17;
            this.inPanel06.Visible = false;
            // 
            // inPanel05
            // 
            this.inPanel05.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel05.Location = new System.Drawing.Point(91, 100);
            this.inPanel05.Name = "inPanel05";
            this.inPanel05.Size = new System.Drawing.Size(6, 50);
            this.inPanel05.TabIndex = 15;
            this.inPanel05.Visible = false;
            // 
            // inPanel04
            // 
            this.inPanel04.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel04.Location = new System.Drawing.Point(73, 100);
            this.inPanel04.Name = "inPanel04";
            this.inPanel04.Size = new System.Drawing.Size(6, 50);
            this.inPanel04.TabIndex = 14;
            this.inPanel04.Visible = false;
            // 
            // outPanel01
            // 
            this.outPanel01.BackColor = System.Drawing.Color.Red;
            this.outPanel01.Location = new System.Drawing.Point(25, 100);
            this.outPanel01.Name = "outPanel01";
            this.outPanel01.Size = new System.Drawing.Size(6, 50);
            this.outPanel01.TabIndex = 13;
            this.outPanel01.Visible = false;
            // 
            // inPanel03
            // 
            this.inPanel03.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel03.Location = new System.Drawing.Point(55, 100);
            this.inPanel03.Name = "inPanel03";
            this.inPanel03.Size = new System.Drawing.Size(6, 50);
            this.inPanel03.TabIndex = 12;
            this.inPanel03.Visible = false;
            // 
            // inPanel02
            // 
            this.inPanel02.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel02.Location = new System.Drawing.Point(37, 100);
            this.inPanel02.Name = "inPanel02";
            this.inPanel02.Size = new System.Drawing.Size(6, 50);
            this.inPanel02.TabIndex = 11;
            this.inPanel02.Visible = false;
            // 
            // inPanel01
            // 
            this.inPanel01.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(0)))), ((int)(((byte)(192)))), ((int)(((byte)(0)))));
            this.inPanel01.Location = new System.Drawing.Point(19, 100);
            this.inPanel01.Name = "inPanel01";
            this.inPanel01.Size = new System.Drawing.Size(6, 50);
            this.inPanel01.TabIndex = 10;
            this.inPanel01.Visible = false;
            // 
            // panel24
            // 
            this.panel24.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel24.Location = new System.Drawing.Point(10, 20);
            this.panel24.Name = "panel24";
            this.panel24.Size = new System.Drawing.Size(1, 130);
            this.panel24.TabIndex = 9;
            // 
            // panelX
            // 
            this.panelX.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panelX.Location = new System.Drawing.Point(10, 150);
            this.panelX.Name = "panelX";
            this.panelX.Size = new System.Drawing.Size(225, 1);
            this.panelX.TabIndex = 8;
            // 
            // photoLabel
            // 
            this.photoLabel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.photoLabel.ForeColor = System.Drawing.Color.Gray;
            this.photoLabel.Location = new System.Drawing.Point(3, 14);
            this.photoLabel.Name = "photoLabel";
            this.photoLabel.Size = new System.Drawing.Size(248, 176);
            this.photoLabel.TabIndex = 0;
            this.photoLabel.Text = "Ide kattintva betöltheti kedvenc fotóit.\r\n\r\nTöbb fotó esetén a Program beállításo" +
    "k menüpontban megadott időközönként  a program felváltva jeleníti meg a " +
    "képeket";
            this.photoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.photoLabel.Click += new System.EventHandler(this.photoLabel_Click);
            // 
            // photoPanel
            // 
            this.photoPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.photoPanel.Location = new System.Drawing.Point(3, 14);
            this.photoPanel.Name = "photoPanel";
            this.photoPanel.Size = new System.Drawing.Size(248, 176);
            this.photoPanel.TabIndex = 1;
            this.photoPanel.Click += new System.EventHandler(this.photoPanel_Click);
            // 
            // reklamGroupBox
            // 
            this.reklamGroupBox.Controls.Add(this.orderPanel);
            this.reklamGroupBox.Controls.Add(this.webBrowser);
            this.reklamGroupBox.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.reklamGroupBox.Location = new System.Drawing.Point(6, 474);
            this.reklamGroupBox.Name = "reklamGroupBox";
            this.reklamGroupBox.Size = new System.Drawing.Size(254, 120);
            this.reklamGroupBox.TabIndex = 2;
            this.reklamGroupBox.TabStop = false;
            // 
            // orderPanel
            // 
            this.orderPanel.Controls.Add(this.oderLinkPanel);
            this.orderPanel.Controls.Add(this.thankLabel);
            this.orderPanel.Controls.Add(this.licenceNameLabel);
            this.orderPanel.Controls.Add(this.userLabel);
            this.orderPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.orderPanel.Location = new System.Drawing.Point(3, 17);
            this.orderPanel.Name = "orderPanel";
            this.orderPanel.Size = new System.Drawing.Size(248, 100);
            this.orderPanel.TabIndex = 2;
            this.orderPanel.Visible = false;
            // 
            // oderLinkPanel
            // 
            this.oderLinkPanel.Controls.Add(this.oderLinkLabel);
            this.oderLinkPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.oderLinkPanel.Location = new System.Drawing.Point(0, 75);
            this.oderLinkPanel.Name = "oderLinkPanel";
            this.oderLinkPanel.Size = new System.Drawing.Size(248, 25);
            this.oderLinkPanel.TabIndex = 4;
            // 
            // oderLinkLabel
            // 
            this.oderLinkLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.oderLinkLabel.LinkColor = System.Drawing.Color.FromArgb(((int)(((byte)(108)))), ((int)(((byte)(108)))), ((int)(((byte)(255)))));
            this.oderLinkLabel.Location = new System.Drawing.Point(61, 5);
            this.oderLinkLabel.Name = "oderLinkLabel";
            this.oderLinkLabel.Size = new System.Drawing.Size(120, 13);
            this.oderLinkLabel.TabIndex = 1;
            this.oderLinkLabel.TabStop = true;
            this.oderLinkLabel.Text = "Licenc megrendelés";
            this.oderLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.oderLinkLabel.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.oderLinkLabel_LinkClicked);
            // 
            // thankLabel
            // 
            this.thankLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.thankLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.thankLabel.ForeColor = System.Drawing.Color.Gray;
            this.thankLabel.Location = new System.Drawing.Point(0, 35);
            this.thankLabel.Name = "thankLabel";
            this.thankLabel.Size = new System.Drawing.Size(248, 40);
            this.thankLabel.TabIndex = 3;
            this.thankLabel.Text = "Köszönjük, hogy korrekten jár el, és\r\nsaját licenccel használja a programot!";
            this.thankLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // licenceNameLabel
            // 
            this.licenceNameLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.licenceNameLabel.Font = new System.Drawing.Font("Tahoma", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.licenceNameLabel.ForeColor = System.Drawing.Color.Gray;
            this.licenceNameLabel.Location = new System.Drawing.Point(0, 15);
            this.licenceNameLabel.Name = "licenceNameLabel";
            this.licenceNameLabel.Size = new System.Drawing.Size(248, 20);
            this.licenceNameLabel.TabIndex = 2;
            this.licenceNameLabel.Text = "<nem regisztrált>";
            this.licenceNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // userLabel
            // 
            this.userLabel.Dock = System.Windows.Forms.DockStyle.Top;
            this.userLabel.ForeColor = System.Drawing.Color.Gray;
            this.userLabel.Location = new System.Drawing.Point(0, 0);
            this.userLabel.Name = "userLabel";
            this.userLabel.Size = new System.Drawing.Size(248, 15);
            this.userLabel.TabIndex = 1;
            this.userLabel.Text = "Regisztrált felhasználó:";
            this.userLabel.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            // 
            // webBrowser
            // 
            this.webBrowser.Location = new System.Drawing.Point(3, 0);
            this.webBrowser.MinimumSize = new System.Drawing.Size(20, 20);
            this.webBrowser.Name = "webBrowser";
            this.webBrowser.ScrollBarsEnabled = false;
            this.webBrowser.Size = new System.Drawing.Size(246, 116);
            this.webBrowser.TabIndex = 1;
            this.webBrowser.Url = new System.Uri("http://info.example", System.UriKind.Absolute);
            // 
            // summaryGroupBox
            // 
            this.summaryGroupBox.Controls.Add(this.summaryLnkLabel);
            this.summaryGroupBox.Controls.Add(this.fromDateEdit);
            this.summaryGroupBox.Controls.Add(this.toDateEdit);
            this.summaryGroupBox.Controls.Add(this.rangeLinkLabel);
            this.summaryGroupBox.Controls.Add(this.panel6);
            this.summaryGroupBox.Controls.Add(this.balanceDecimalLabel);
            this.summaryGroupBox.Controls.Add(this.balanceLabel);
            this.summaryGroupBox.Controls.Add(this.panel2);
            this.summaryGroupBox.Controls.Add(this.sumCostDecimalLabel);
            this.summaryGroupBox.Controls.Add(this.sumCostLabel);
            this.summaryGroupBox.Controls.Add(this.sumIncomeDecimalLabel);
            this.summaryGroupBox.Controls.Add(this.sumIncomeLabel);
            this.summaryGroupBox.Controls.Add(this.label1);
            this.summaryGroupBox.Dock = System.Windows.Forms.DockStyle.Top;
            this.summaryGroupBox.Location = new System.Drawing.Point(6, 172);
            this.summaryGroupBox.Name = "summaryGroupBox";
            this.summaryGroupBox.Size = new System.Drawing.Size(254, 109);
            this.summaryGroupBox.TabIndex = 1;
            this.summaryGroupBox.TabStop = false;
            // 
            // summaryLnkLabel
            // 
            this.summaryLnkLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.summaryLnkLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.summaryLnkLabel.Location = new System.Drawing.Point(6, 37);
            this.summaryLnkLabel.Name = "summaryLnkLabel";
            this.summaryLnkLabel.Size = new System.Drawing.Size(160, 16);
            this.summaryLnkLabel.TabIndex = 17;
            this.summaryLnkLabel.TabStop = true;
            this.summaryLnkLabel.Text = "Időszaki forgalom";
            this.summaryLnkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.summaryLnkLabel.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.summariLnkLabel_LinkClicked);
            // 
            // fromDateEdit
            // 
            this.fromDateEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.fromDateEdit.Location = new System.Drawing.Point(90, 9);
            this.fromDateEdit.Name = "fromDateEdit";
            this.fromDateEdit.Size = new System.Drawing.Size(70, 21);
            this.fromDateEdit.TabIndex = 16;
            this.fromDateEdit.DataChangeCommitted += new System.EventHandler(this.fromDateEdit_DataChangeCommitted);
            // 
            // toDateEdit
            // 
            this.toDateEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.toDateEdit.Location = new System.Drawing.Point(179, 9);
            this.toDateEdit.Name = "toDateEdit";
            this.toDateEdit.Size = new System.Drawing.Size(70, 21);
            this.toDateEdit.TabIndex = 15;
            this.toDateEdit.DataChangeCommitted += new System.EventHandler(this.toDateEdit_DataChangeCommitted);
            // 
            // rangeLinkLabel
            // 
            this.rangeLinkLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.rangeLinkLabel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rangeLinkLabel.Location = new System.Drawing.Point(6, 11);
            this.rangeLinkLabel.Name = "rangeLinkLabel";
            this.rangeLinkLabel.Size = new System.Drawing.Size(68, 16);
            this.rangeLinkLabel.TabIndex = 14;
            this.rangeLinkLabel.TabStop = true;
            this.rangeLinkLabel.Text = "Időszak:";
            this.rangeLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.rangeLinkLabel.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.rangeLinkLabel_LinkClicked);
            // 
            // panel6
            // 
            this.panel6.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel6.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.panel6.Location = new System.Drawing.Point(2, 33);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(245, 1);
            this.panel6.TabIndex = 11;
            // 
            // balanceDecimalLabel
            // 
            this.balanceDecimalLabel.AutoSize = false;
            this.balanceDecimalLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.balanceDecimalLabel.Location = new System.Drawing.Point(160, 91);
            this.balanceDecimalLabel.Name = "balanceDecimalLabel";
            this.balanceDecimalLabel.Size = new System.Drawing.Size(90, 13);
            this.balanceDecimalLabel.TabIndex = 7;
            this.balanceDecimalLabel.Text = "-";
            this.balanceDecimalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.balanceDecimalLabel.ZeroString = "-";
            // 
            // balanceLabel
            // 
            this.balanceLabel.AutoSize = true;
            this.balanceLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.balanceLabel.Location = new System.Drawing.Point(6, 93);
            this.balanceLabel.Name = "balanceLabel";
            this.balanceLabel.Size = new System.Drawing.Size(55, 13);
            this.balanceLabel.TabIndex = 6;
            this.balanceLabel.Text = "Egyenleg:";
            // 
            // panel2
            // 
            this.panel2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel2.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.panel2.Location = new System.Drawing.Point(2, 88);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(245, 1);
            this.panel2.TabIndex = 5;
            // 
            // sumCostDecimalLabel
            // 
            this.sumCostDecimalLabel.AutoSize = false;
            this.sumCostDecimalLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.sumCostDecimalLabel.Location = new System.Drawing.Point(160, 72);
            this.sumCostDecimalLabel.Name = "sumCostDecimalLabel";
            this.sumCostDecimalLabel.Size = new System.Drawing.Size(90, 13);
            this.sumCostDecimalLabel.TabIndex = 4;
            this.sumCostDecimalLabel.Text = "-";
            this.sumCostDecimalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.sumCostDecimalLabel.ZeroString = "-";
            // 
            // sumCostLabel
            // 
            this.sumCostLabel.AutoSize = true;
            this.sumCostLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.sumCostLabel.Location = new System.Drawing.Point(6, 74);
            this.sumCostLabel.Name = "sumCostLabel";
            this.sumCostLabel.Size = new System.Drawing.Size(78, 13);
            this.sumCostLabel.TabIndex = 3;
            this.sumCostLabel.Text = "Összes kiadás:";
            // 
            // sumIncomeDecimalLabel
            // 
            this.sumIncomeDecimalLabel.AutoSize = false;
            this.sumIncomeDecimalLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.sumIncomeDecimalLabel.Location = new System.Drawing.Point(160, 56);
            this.sumIncomeDecimalLabel.Name = "sumIncomeDecimalLabel";
            this.sumIncomeDecimalLabel.Size = new System.Drawing.Size(90, 13);
            this.sumIncomeDecimalLabel.TabIndex = 2;
            this.sumIncomeDecimalLabel.Text = "-";
            this.sumIncomeDecimalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.sumIncomeDecimalLabel.ZeroString = "-";
            // 
            // sumIncomeLabel
            // 
            this.sumIncomeLabel.AutoSize = true;
            this.sumIncomeLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.sumIncomeLabel.Location = new System.Drawing.Point(6, 57);
            this.sumIncomeLabel.Name = "sumIncomeLabel";
            this.sumIncomeLabel.Size = new System.Drawing.Size(84, 13);
            this.sumIncomeLabel.TabIndex = 0;
            this.sumIncomeLabel.Text = "Összes bevétel:";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label1.Location = new System.Drawing.Point(165, 12);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(11, 13);
            this.label1.TabIndex = 8;
            this.label1.Text = "-";
            // 
            // calendarGroupBox
            // 
            this.calendarGroupBox.Controls.Add(this.monthCalendar);
            this.calendarGroupBox.Dock = System.Windows.Forms.DockStyle.Top;
            this.calendarGroupBox.Location = new System.Drawing.Point(6, 0);
            this.calendarGroupBox.Name = "calendarGroupBox";
            this.calendarGroupBox.Size = new System.Drawing.Size(254, 172);
            this.calendarGroupBox.TabIndex = 0;
            this.calendarGroupBox.TabStop = false;

            // 
            // monthCalendar
            //
            this.monthCalendar.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.monthCalendar.ContextMenuStrip = this.contextMenuStrip;
            this.monthCalendar.Location = new System.Drawing.Point(28, 7);
            this.monthCalendar.MaxSelectionCount = 1;
            this.monthCalendar.Name = "monthCalendar";
            this.monthCalendar.ShowWeekNumbers = true;
            this.monthCalendar.TabIndex = 17;
            this.monthCalendar.TitleBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(160)))), ((int)(((byte)(190)))), ((int)(((byte)(90)))));
            this.monthCalendar.TitleForeColor = System.Drawing.Color.White;
            this.monthCalendar.DateSelected += new System.Windows.Forms.DateRangeEventHandler(this.monthCalendar_DateSelected);
            // 
            // contextMenuStrip
            // 
            this.contextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.newCostItemBtn,
            this.newIncomeItemBtn});
            this.contextMenuStrip.Name = "contextMenuStrip";
            this.contextMenuStrip.Size = new System.Drawing.Size(127, 48);
            // 
            // newCostItemBtn
            // 
            this.newCostItemBtn.Image = global::FamilyBudget.Properties.Resources.rec_save;
            this.newCostItemBtn.Name = "newCostItemBtn";
            this.newCostItemBtn.Size = new System.Drawing.Size(126, 22);
            this.newCostItemBtn.Text = "Új kiadás";
            this.newCostItemBtn.Click += new System.EventHandler(this.newCostItemBtn_Click);

            // newIncomeItemBtn
            this.newIncomeItemBtn.Image = global::FamilyBudget.Properties.Resources.rec_save;
            this.newIncomeItemBtn.Name = "newIncomeItemBtn";
            this.newIncomeItemBtn.Size = new System.Drawing.Size(126, 22);
            this.newIncomeItemBtn.Text = "Új bevétel";
            this.newIncomeItemBtn.Click += new System.EventHandler(this.newIncomeItemBtn_Click);
            
            // 
            // tabControl
            // 
            this.tabControl.Controls.Add(this.bookingPage);
            this.tabControl.Controls.Add(this.itemPage);
            this.tabControl.Controls.Add(this.loanPage);
            this.tabControl.Controls.Add(this.repeatItemsPage);
            this.tabControl.Controls.Add(this.expextedItemsPage);
            this.tabControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.tabControl.Location = new System.Drawing.Point(3, 6);
            this.tabControl.Name = "tabControl";
            this.tabControl.SelectedIndex = 0;
            this.tabControl.Size = new System.Drawing.Size(475, 591);
            this.tabControl.TabIndex = 0;
            this.tabControl.Selecting += new System.Windows.Forms.TabControlCancelEventHandler(this.tabControl_Selecting);
            this.tabControl.Selected += new System.Windows.Forms.TabControlEventHandler(this.tabControl_Selected);
            // 
            // bookingPage
            // 
            this.bookingPage.BackColor = System.Drawing.Color.Transparent;
            this.bookingPage.Controls.Add(this.rovatLogPanel);
            this.bookingPage.Location = new System.Drawing.Point(4, 22);
            this.bookingPage.Name = "bookingPage";
            this.bookingPage.Padding = new System.Windows.Forms.Padding(3);
            this.bookingPage.Size = new System.Drawing.Size(467, 565);
            this.bookingPage.TabIndex = 0;
            this.bookingPage.Text = "Napló";

            // rovatLogPanel
            // 
            this.rovatLogPanel.Controls.Add(this.splitContainer2);
            this.rovatLogPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rovatLogPanel.Location = new System.Drawing.Point(3, 3);
            this.rovatLogPanel.Name = "rovatLogPanel";
            this.rovatLogPanel.Size = new System.Drawing.Size(461, 559);
            this.rovatLogPanel.TabIndex = 1;
            // 
            // splitContainer2
            // 
            this.splitContainer2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.splitContainer2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer2.Location = new System.Drawing.Point(0, 0);
            this.splitContainer2.Name = "splitContainer2";
            this.splitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer2.Panel1
            // 
            this.splitContainer2.Panel1.Controls.Add(this.rovatLogBrowser);
            this.splitContainer2.Panel1.Controls.Add(this.panel4);
            this.splitContainer2.Panel1.Controls.Add(this.menuPanel);
            this.splitContainer2.Panel1.Controls.Add(this.panel3);
            this.splitContainer2.Panel1.Controls.Add(this.notePanel);
            this.splitContainer2.Panel1.Controls.Add(this.downPanel);
            // 
            // splitContainer2.Panel2
            // 
            this.splitContainer2.Panel2.Controls.Add(this.rovatLogSubBrowser);
            this.splitContainer2.Panel2.Controls.Add(this.upPanel);
            this.splitContainer2.Size = new System.Drawing.Size(461, 559);
            this.splitContainer2.SplitterDistance = 467;
            this.splitContainer2.TabIndex = 9;
            // 
            // rovatLogBrowser
            // 
            dataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.rovatLogBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle16;
            this.rovatLogBrowser.AutoGenerateColumns = false;
            this.rovatLogBrowser.BackgroundColor = System.Drawing.Color.White;
            this.rovatLogBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle20.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.rovatLogBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle20;
            this.rovatLogBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.rovatLogBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dateColumn,
            this.columnTyeColumn,
            this.incomeAmountColumn,
            this.costAmountColumn,
            this.idColumn});
            this.rovatLogBrowser.DataSource = this.bookingItemsBindingSource;
            this.rovatLogBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rovatLogBrowser.Location = new System.Drawing.Point(0, 0);
            this.rovatLogBrowser.MultiSelect = false;
            this.rovatLogBrowser.Name = "rovatLogBrowser";
            this.rovatLogBrowser.ShowInsert = false;
            this.rovatLogBrowser.ShowOpenMulti = true;
            this.rovatLogBrowser.ShowRefresh = false;
            this.rovatLogBrowser.Size = new System.Drawing.Size(461, 364);
            this.rovatLogBrowser.TabIndex = 5;
            this.rovatLogBrowser.RecOpenCommand += new System.EventHandler(this.rovatLogBrowser_RecOpenCommand);
            this.rovatLogBrowser.RecOpenMultiCommand += new System.EventHandler(this.rovatLogBrowser_RecOpenMultiCommand);
            this.rovatLogBrowser.RecDeleteCommand += new System.EventHandler(this.rovatLogBrowser_RecDeleteCommand);
            // 
            // dateColumn
            // 
            this.dateColumn.DataPropertyName = "Date";
            this.dateColumn.HeaderText = "Dátum";
            this.dateColumn.Name = "dateColumn";
            this.dateColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.dateColumn.Width = 80;
            // 
            // columnTyeColumn
            // 
            this.columnTyeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.columnTyeColumn.DataPropertyName = "ColumnTye";
            this.columnTyeColumn.HeaderText = "Rovat megnevezés";
            this.columnTyeColumn.Name = "columnTyeColumn";
            // 
            // incomeAmountColumn
            // 
            this.incomeAmountColumn.DataPropertyName = "IncomeAmount";
            dataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.incomeAmountColumn.DefaultCellStyle = dataGridViewCellStyle21;
            this.incomeAmountColumn.HeaderText = "Bevétel";
            this.incomeAmountColumn.Name = "incomeAmountColumn";
            this.incomeAmountColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.incomeAmountColumn.Width = 85;
            // 
            // costAmountColumn
            // 
            this.costAmountColumn.DataPropertyName = "CostAmount";
            dataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.costAmountColumn.DefaultCellStyle = dataGridViewCellStyle22;
            this.costAmountColumn.HeaderText = "Kiadás";
            this.costAmountColumn.Name = "costAmountColumn";
            this.costAmountColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.costAmountColumn.Width = 85;
            // 
            // idColumn
            // 
            this.idColumn.DataPropertyName = "Id";
            dataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idColumn.DefaultCellStyle = dataGridViewCellStyle23;
            this.idColumn.HeaderText = "Id";
            this.idColumn.Name = "idColumn";
            this.idColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idColumn.Visible = false;
            this.idColumn.Width = 35;
            // 
            // bookingItemsBindingSource
            // 
            this.bookingItemsBindingSource.DataMember = "BookingItems";
            this.bookingItemsBindingSource.DataSource = this.budgetDialogDataSet;
            // 
            // budgetDialogDataSet
            // 
            this.budgetDialogDataSet.DataSetName = "BudgetDialogDataSet";
            this.budgetDialogDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // panel4
            // 
            this.panel4.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel4.Location = new System.Drawing.Point(0, 364);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(461, 1);
            this.panel4.TabIndex = 7;
            // 
            // menuPanel
            // 
            this.menuPanel.Controls.Add(this.browserToolStrip1);
            this.menuPanel.Controls.Add(this.panel5);
            this.menuPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.menuPanel.Location = new System.Drawing.Point(0, 365);
            this.menuPanel.Name = "menuPanel";
            this.menuPanel.Size = new System.Drawing.Size(461, 26);
            this.menuPanel.TabIndex = 8;
            // 
            // browserToolStrip1
            // 
            this.browserToolStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip1.BrowserGrid = this.rovatLogBrowser;
            this.browserToolStrip1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.browserToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip1.Location = new System.Drawing.Point(169, 0);
            this.browserToolStrip1.Name = "browserToolStrip1";
            this.browserToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip1.Size = new System.Drawing.Size(292, 26);
            this.browserToolStrip1.TabIndex = 0;
            this.browserToolStrip1.Text = "browserToolStrip1";
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.toolStrip1);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(169, 26);
            this.panel5.TabIndex = 1;
            // 
            // toolStrip1
            // 
            this.toolStrip1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.newIncomeBtn,
            this.toolStripSeparator5,
            this.newCostBtn});
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(169, 26);
            this.toolStrip1.TabIndex = 0;
            this.toolStrip1.Text = "toolStrip1";
            //
            // newIncomeBtn
            //
            this.newIncomeBtn.Image = global::FamilyBudget.Properties.Resources.rec_save;
            this.newIncomeBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.newIncomeBtn.Name = "newIncomeBtn";
            this.newIncomeBtn.Size = new System.Drawing.Size(79, 23);
            this.newIncomeBtn.Text = "Új bevétel";
            this.newIncomeBtn.Click += new System.EventHandler(this.newIncomeBtn_Click);
            //
            // toolStripSeparator5
            // 
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            this.toolStripSeparator5.Size = new System.Drawing.Size(6, 26);
            //
            // newCostBtn
            //
            this.newCostBtn.Image = global::FamilyBudget.Properties.Resources.rec_save;
            this.newCostBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.newCostBtn.Name = "newCostBtn";
            this.newCostBtn.Size = new System.Drawing.Size(74, 23);
            this.newCostBtn.Text = "Új kiadás";
            this.newCostBtn.Click += new System.EventHandler(this.newCostBtn_Click);
            //  
            // panel3
            // 
            this.panel3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 391);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(461, 1);
            this.panel3.TabIndex = 4;
            // 
            // notePanel
            // 
            this.notePanel.Controls.Add(this.noteTextBox);
            this.notePanel.Controls.Add(this.noteLabelPanel);
            this.notePanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.notePanel.Location = new System.Drawing.Point(0, 392);
            this.notePanel.Name = "notePanel";
            this.notePanel.Size = new System.Drawing.Size(461, 67);
            this.notePanel.TabIndex = 6;
            // 
            // noteTextBox
            // 
            this.noteTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.bookingItemsBindingSource, "Note", true));
            this.noteTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.noteTextBox.Enabled = false;
            this.noteTextBox.Location = new System.Drawing.Point(0, 21);
            this.noteTextBox.Multiline = true;
            this.noteTextBox.Name = "noteTextBox";
            this.noteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.noteTextBox.Size = new System.Drawing.Size(461, 46);
            this.noteTextBox.TabIndex = 1;
            // 
            // noteLabelPanel
            // 
            this.noteLabelPanel.Controls.Add(this.noteLabel);
            this.noteLabelPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.noteLabelPanel.Location = new System.Drawing.Point(0, 0);
            this.noteLabelPanel.Name = "noteLabelPanel";
            this.noteLabelPanel.Size = new System.Drawing.Size(461, 21);
            this.noteLabelPanel.TabIndex = 0;
            // 
            // noteLabel
            // 
            this.noteLabel.AutoSize = true;
            this.noteLabel.Location = new System.Drawing.Point(4, 3);
            this.noteLabel.Name = "noteLabel";
            this.noteLabel.Size = new System.Drawing.Size(68, 13);
            this.noteLabel.TabIndex = 0;
            this.noteLabel.Text = "Megjegyzés:";
            // 
            // downPanel
            // 
            this.downPanel.BackgroundImage = global::FamilyBudget.Properties.Resources.down;
            this.downPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.downPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.downPanel.Location = new System.Drawing.Point(0, 459);
            this.downPanel.Name = "downPanel";
            this.downPanel.Size = new System.Drawing.Size(461, 8);
            this.downPanel.TabIndex = 9;
            // 
            // rovatLogSubBrowser
            // 
            dataGridViewCellStyle24.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.rovatLogSubBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle24;
            this.rovatLogSubBrowser.AutoGenerateColumns = false;
            this.rovatLogSubBrowser.BackgroundColor = System.Drawing.Color.White;
            this.rovatLogSubBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle25.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle25.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle25.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle25.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.rovatLogSubBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle25;
            this.rovatLogSubBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.rovatLogSubBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.subColumnIdColumn,
            this.amountSubItemsColumn,
            this.columnLogIdColumn,
            this.idSubItemColumn});
            this.rovatLogSubBrowser.DataSource = this.bookingSubItemsBindingSource;
            this.rovatLogSubBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rovatLogSubBrowser.Location = new System.Drawing.Point(0, 8);
            this.rovatLogSubBrowser.MultiSelect = false;
            this.rovatLogSubBrowser.Name = "rovatLogSubBrowser";
            this.rovatLogSubBrowser.ShowInsert = false;
            this.rovatLogSubBrowser.ShowOpenMulti = true;
            this.rovatLogSubBrowser.ShowRefresh = false;
            this.rovatLogSubBrowser.Size = new System.Drawing.Size(461, 80);
            this.rovatLogSubBrowser.TabIndex = 6;
            this.rovatLogSubBrowser.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.rovatLogSubBrowser_CellContentClick);
            // 
            // subColumnIdColumn
            // 
            this.subColumnIdColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.subColumnIdColumn.DataPropertyName = "SubColumnId";
            this.subColumnIdColumn.DataSource = this.subColumnBindingSource;
            this.subColumnIdColumn.DisplayMember = "Name";
            this.subColumnIdColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing;
            this.subColumnIdColumn.DisplayStyleForCurrentCellOnly = true;
            this.subColumnIdColumn.HeaderText = "Gyűjtőrovat";
            this.subColumnIdColumn.Name = "subColumnIdColumn";
            this.subColumnIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.subColumnIdColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.subColumnIdColumn.ValueMember = "Id";
            // 
            // subColumnBindingSource
            // 
            this.subColumnBindingSource.DataMember = "SubColumn";
            this.subColumnBindingSource.DataSource = this.bookingSubColumnDataSet;
            // 
            // bookingSubColumnDataSet
            // 
            this.bookingSubColumnDataSet.DataSetName = "BookingSubColumnDataSet";
            this.bookingSubColumnDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // amountSubItemsColumn
            // 
            this.amountSubItemsColumn.DataPropertyName = "Amount";
            dataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountSubItemsColumn.DefaultCellStyle = dataGridViewCellStyle26;
            this.amountSubItemsColumn.HeaderText = "Összeg";
            this.amountSubItemsColumn.Name = "amountSubItemsColumn";
            this.amountSubItemsColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // columnLogIdColumn
            // 
            this.columnLogIdColumn.DataPropertyName = "ColumnLogId";
            dataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.columnLogIdColumn.DefaultCellStyle = dataGridViewCellStyle27;
            this.columnLogIdColumn.HeaderText = "ColumnLogId";
            this.columnLogIdColumn.Name = "columnLogIdColumn";
            this.columnLogIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.columnLogIdColumn.Visible = false;
            this.columnLogIdColumn.Width = 35;
            // 
            // idSubItemColumn
            // 
            this.idSubItemColumn.DataPropertyName = "Id";
            dataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idSubItemColumn.DefaultCellStyle = dataGridViewCellStyle28;
            this.idSubItemColumn.HeaderText = "Id";
            this.idSubItemColumn.Name = "idSubItemColumn";
            this.idSubItemColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idSubItemColumn.Visible = false;
            this.idSubItemColumn.Width = 35;
            // 
            // bookingSubItemsBindingSource
            // 
            this.bookingSubItemsBindingSource.DataMember = "FK_BookingItems_BookingSubItems";
            this.bookingSubItemsBindingSource.DataSource = this.bookingItemsBindingSource;
            // 
            // upPanel
            // 
            this.upPanel.BackgroundImage = global::FamilyBudget.Properties.Resources.up;
            this.upPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.upPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.upPanel.Location = new System.Drawing.Point(0, 0);
            this.upPanel.Name = "upPanel";
            this.upPanel.Size = new System.Drawing.Size(461, 8);
            this.upPanel.TabIndex = 7;
            // 
            // itemPage
            // 
            this.itemPage.Controls.Add(this.rovatTabControl);
            this.itemPage.Location = new System.Drawing.Point(4, 22);
            this.itemPage.Name = "itemPage";
            this.itemPage.Size = new System.Drawing.Size(467, 565);
            this.itemPage.TabIndex = 2;
            this.itemPage.Text = "Rovat-tételek";
            this.itemPage.UseVisualStyleBackColor = true;
            // 
            // rovatTabControl
            // 
            this.rovatTabControl.Controls.Add(this.rovatKivonatPage);
            this.rovatTabControl.Controls.Add(this.rovatPage);
            this.rovatTabControl.Controls.Add(this.alrovatPage);
            this.rovatTabControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.rovatTabControl.Location = new System.Drawing.Point(0, 0);
            this.rovatTabControl.Name = "rovatTabControl";
            this.rovatTabControl.SelectedIndex = 0;
            this.rovatTabControl.Size = new System.Drawing.Size(467, 565);
            this.rovatTabControl.TabIndex = 9;
            // 
            // rovatKivonatPage
            // 
            this.rovatKivonatPage.Controls.Add(this.chartPanel);
            this.rovatKivonatPage.Controls.Add(this.extractPanel);
            this.rovatKivonatPage.Location = new System.Drawing.Point(4, 22);
            this.rovatKivonatPage.Name = "rovatKivonatPage";
            this.rovatKivonatPage.Size = new System.Drawing.Size(459, 539);
            this.rovatKivonatPage.TabIndex = 2;
            this.rovatKivonatPage.Text = "Tételek megoszlása";
            this.rovatKivonatPage.UseVisualStyleBackColor = true;
            // 
            // chartPanel
            //
            this.chartPanel.Controls.Add(this.pieChart);
            this.chartPanel.Controls.Add(this.panel7);
            this.chartPanel.Controls.Add(this.toolStrip3);
            this.chartPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.chartPanel.Location = new System.Drawing.Point(0, 0);
            this.chartPanel.Name = "chartPanel";
            this.chartPanel.Size = new System.Drawing.Size(459, 539);
            this.chartPanel.TabIndex = 10;
            this.chartPanel.Visible = false;
            // 
            // pieChart
            // 
            this.pieChart.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pieChart.Location = new System.Drawing.Point(0, 0);
            this.pieChart.Name = "pieChart";
            this.pieChart.Size = new System.Drawing.Size(459, 513);
            this.pieChart.TabIndex = 11;
            // 
            // panel7
            // 
            this.panel7.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel7.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel7.Location = new System.Drawing.Point(0, 513);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(459, 1);
            this.panel7.TabIndex = 10;
            // 
            // toolStrip3
            // 
            this.toolStrip3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.toolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip3.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.extractDataBtn,
            this.toolStripSeparator11,
            this.showPieOutDiagramBtn,
            this.showPieInDiagramBtn});
            this.toolStrip3.Location = new System.Drawing.Point(0, 514);
            this.toolStrip3.Name = "toolStrip3";
            this.toolStrip3.Size = new System.Drawing.Size(459, 25);
            this.toolStrip3.TabIndex = 8;
            this.toolStrip3.Text = "toolStrip3";
            // 
            // extractDataBtn
            // 
            this.extractDataBtn.Image = global::FamilyBudget.Properties.Resources.doc_data;
            this.extractDataBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.extractDataBtn.Name = "extractDataBtn";
            this.extractDataBtn.Size = new System.Drawing.Size(106, 22);
            this.extractDataBtn.Text = "Kivonat adatok";
            this.extractDataBtn.Click += new System.EventHandler(this.extractDataBtn_Click);
            // 
            // toolStripSeparator11
            // 
            this.toolStripSeparator11.Name = "toolStripSeparator11";
            this.toolStripSeparator11.Size = new System.Drawing.Size(6, 25);
            // 
            // showPieOutDiagramBtn
            // 
            this.showPieOutDiagramBtn.Image = global::FamilyBudget.Properties.Resources.pie_chart;
            this.showPieOutDiagramBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.showPieOutDiagramBtn.Name = "showPieOutDiagramBtn";
            this.showPieOutDiagramBtn.Size = new System.Drawing.Size(108, 22);
            this.showPieOutDiagramBtn.Text = "Kiadás diagram";
            this.showPieOutDiagramBtn.Click += new System.EventHandler(this.showPieOutDiagramBtn_Click);
            // 
            // showPieInDiagramBtn
            // 
            this.showPieInDiagramBtn.Image = global::FamilyBudget.Properties.Resources.pie_chart;
            this.showPieInDiagramBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.showPieInDiagramBtn.Name = "showPieInDiagramBtn";
            this.showPieInDiagramBtn.Size = new System.Drawing.Size(112, 22);
            this.showPieInDiagramBtn.Text = "Bevétel diagram";
            this.showPieInDiagramBtn.Click += new System.EventHandler(this.showPieInDiagramBtn_Click);
            // 
            // extractPanel
            // 
            this.extractPanel.Controls.Add(this.extractOutBrowser);
            this.extractPanel.Controls.Add(this.middlePanel);
            this.extractPanel.Controls.Add(this.panel9);
            this.extractPanel.Controls.Add(this.panel8);
            this.extractPanel.Controls.Add(this.toolStrip2);
            this.extractPanel.Controls.Add(this.extractInBrowser);
            this.extractPanel.Controls.Add(this.topPanel);
            this.extractPanel.Dock = System.Windows.Forms.DockStyle.Fill;
            this.extractPanel.Location = new System.Drawing.Point(0, 0);
            this.extractPanel.Name = "extractPanel";
            this.extractPanel.Size = new System.Drawing.Size(459, 539);
            this.extractPanel.TabIndex = 9;
            // 
            // extractOutBrowser
            // 
            dataGridViewCellStyle29.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.extractOutBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle29;
            this.extractOutBrowser.AutoGenerateColumns = false;
            this.extractOutBrowser.BackgroundColor = System.Drawing.Color.White;
            this.extractOutBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle30.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.extractOutBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle30;
            this.extractOutBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.extractOutBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.columnTypeOutColumn,
            this.incomeAmountExtractColumn,
            this.costAmountExtractColumn,
            this.columnIdExtractColumn,
            this.sideColumn});
            this.extractOutBrowser.DataSource = this.budgetExtractOutBindingSource;
            this.extractOutBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.extractOutBrowser.Location = new System.Drawing.Point(0, 190);
            this.extractOutBrowser.MultiSelect = false;
            this.extractOutBrowser.Name = "extractOutBrowser";
            this.extractOutBrowser.ShowInsert = false;
            this.extractOutBrowser.ShowOpen = false;
            this.extractOutBrowser.ShowOpenMulti = true;
            this.extractOutBrowser.ShowRefresh = false;
            this.extractOutBrowser.Size = new System.Drawing.Size(459, 323);
            this.extractOutBrowser.TabIndex = 6;
            // 
            // columnTypeOutColumn
            // 
            this.columnTypeOutColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.columnTypeOutColumn.DataPropertyName = "ColumnType";
            this.columnTypeOutColumn.HeaderText = "Rovat megnevezés";
            this.columnTypeOutColumn.Name = "columnTypeOutColumn";
            // 
            // incomeAmountExtractColumn
            // 
            this.incomeAmountExtractColumn.DataPropertyName = "IncomeAmount";
            dataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.incomeAmountExtractColumn.DefaultCellStyle = dataGridViewCellStyle31;
            this.incomeAmountExtractColumn.HeaderText = "Bevétel";
            this.incomeAmountExtractColumn.Name = "incomeAmountExtractColumn";
            this.incomeAmountExtractColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // costAmountExtractColumn
            // 
            this.costAmountExtractColumn.DataPropertyName = "CostAmount";
            dataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.costAmountExtractColumn.DefaultCellStyle = dataGridViewCellStyle32;
            this.costAmountExtractColumn.HeaderText = "Kiadás";
            this.costAmountExtractColumn.Name = "costAmountExtractColumn";
            this.costAmountExtractColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // columnIdExtractColumn
            // 
            this.columnIdExtractColumn.DataPropertyName = "ColumnId";
            dataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.columnIdExtractColumn.DefaultCellStyle = dataGridViewCellStyle33;
            this.columnIdExtractColumn.HeaderText = "ColumnId";
            this.columnIdExtractColumn.Name = "columnIdExtractColumn";
            this.columnIdExtractColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.columnIdExtractColumn.Visible = false;
            this.columnIdExtractColumn.Width = 35;
            // 
            // sideColumn
            // 
            this.sideColumn.DataPropertyName = "Side";
            dataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.sideColumn.DefaultCellStyle = dataGridViewCellStyle34;
            this.sideColumn.HeaderText = "Side";
            this.sideColumn.Name = "sideColumn";
            this.sideColumn.Visible = false;
            this.sideColumn.Width = 30;
            // 
            // budgetExtractOutBindingSource
            // 
            this.budgetExtractOutBindingSource.DataMember = "BudgetExtractOut";
            this.budgetExtractOutBindingSource.DataSource = this.budgetDialogDataSet;
            // 
            // middlePanel
            //
            this.middlePanel.Controls.Add(this.kiadasLabel);
            this.middlePanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.middlePanel.Location = new System.Drawing.Point(0, 169);
            this.middlePanel.Name = "middlePanel";
            this.middlePanel.Size = new System.Drawing.Size(459, 21);
            this.middlePanel.TabIndex = 11;
            // 
            // kiadasLabel
            // 
            this.kiadasLabel.AutoSize = true;
            this.kiadasLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.kiadasLabel.Location = new System.Drawing.Point(6, 3);
            this.kiadasLabel.Name = "kiadasLabel";
            this.kiadasLabel.Size = new System.Drawing.Size(61, 13);
            this.kiadasLabel.TabIndex = 0;
            this.kiadasLabel.Text = "Kiadások:";
            // 
            // panel9
            // 
            this.panel9.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel9.Location = new System.Drawing.Point(0, 168);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(459, 1);
            this.panel9.TabIndex = 13;
            // 
            // panel8
            // 
            this.panel8.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel8.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel8.Location = new System.Drawing.Point(0, 513);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(459, 1);
            this.panel8.TabIndex = 9;
            // 
            // toolStrip2
            // 
            this.toolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.toolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.pieChartBtn});
            this.toolStrip2.Location = new System.Drawing.Point(0, 514);
            this.toolStrip2.Name = "toolStrip2";
            this.toolStrip2.Size = new System.Drawing.Size(459, 25);
            this.toolStrip2.TabIndex = 7;
            this.toolStrip2.Text = "toolStrip2";
            // 
            // pieChartBtn
            // 
            this.pieChartBtn.Image = global::FamilyBudget.Properties.Resources.pie_chart;
            this.pieChartBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.pieChartBtn.Name = "pieChartBtn";
            this.pieChartBtn.Size = new System.Drawing.Size(89, 22);
            this.pieChartBtn.Text = "Kördiagram";
            this.pieChartBtn.Click += new System.EventHandler(this.pieChartBtn_Click);
            // 
            // extractInBrowser
            // 
            dataGridViewCellStyle35.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.extractInBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle35;
            this.extractInBrowser.AutoGenerateColumns = false;
            this.extractInBrowser.BackgroundColor = System.Drawing.Color.White;
            this.extractInBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle36.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle36.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.extractInBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle36;
            this.extractInBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.extractInBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.columnTypeInColumn,
            this.decimalColumn1,
            this.decimalColumn2,
            this.identityColumn1,
            this.identityColumn2});
            this.extractInBrowser.DataSource = this.budgetExtractInBindingSource;
            this.extractInBrowser.Dock = System.Windows.Forms.DockStyle.Top;
            this.extractInBrowser.Location = new System.Drawing.Point(0, 21);
            this.extractInBrowser.MultiSelect = false;
            this.extractInBrowser.Name = "extractInBrowser";
            this.extractInBrowser.ShowInsert = false;
            this.extractInBrowser.ShowOpen = false;
            this.extractInBrowser.ShowOpenMulti = true;
            this.extractInBrowser.ShowRefresh = false;
            this.extractInBrowser.Size = new System.Drawing.Size(459, 147);
            this.extractInBrowser.TabIndex = 12;
            // 
            // columnTypeInColumn
            // 
            this.columnTypeInColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.columnTypeInColumn.DataPropertyName = "ColumnType";
            this.columnTypeInColumn.HeaderText = "Rovat megnevezés";
            this.columnTypeInColumn.Name = "columnTypeInColumn";
            // 
            // decimalColumn1
            // 
            this.decimalColumn1.DataPropertyName = "IncomeAmount";
            dataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.decimalColumn1.DefaultCellStyle = dataGridViewCellStyle37;
            this.decimalColumn1.HeaderText = "Bevétel";
            this.decimalColumn1.Name = "decimalColumn1";
            this.decimalColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // decimalColumn2
            // 
            this.decimalColumn2.DataPropertyName = "CostAmount";
            dataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.decimalColumn2.DefaultCellStyle = dataGridViewCellStyle38;
            this.decimalColumn2.HeaderText = "Kiadás";
            this.decimalColumn2.Name = "decimalColumn2";
            this.decimalColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // identityColumn1
            // 
            this.identityColumn1.DataPropertyName = "ColumnId";
            dataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.identityColumn1.DefaultCellStyle = dataGridViewCellStyle39;
            this.identityColumn1.HeaderText = "ColumnId";
            this.identityColumn1.Name = "identityColumn1";
            this.identityColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.identityColumn1.Visible = false;
            this.identityColumn1.Width = 35;
            // 
            // identityColumn2
            // 
            this.identityColumn2.DataPropertyName = "Side";
            dataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.identityColumn2.DefaultCellStyle = dataGridViewCellStyle40;
            this.identityColumn2.HeaderText = "Side";
            this.identityColumn2.Name = "identityColumn2";
            this.identityColumn2.Visible = false;
            this.identityColumn2.Width = 30;
            // 
            // budgetExtractInBindingSource
            // 
            this.budgetExtractInBindingSource.DataMember = "BudgetExtractIn";
            this.budgetExtractInBindingSource.DataSource = this.budgetDialogDataSet;
            // 
            // topPanel
            // 
            this.topPanel.Controls.Add(this.topLabel);
            this.topPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.topPanel.Location = new System.Drawing.Point(0, 0);
            this.topPanel.Name = "topPanel";
            this.topPanel.Size = new System.Drawing.Size(459, 21);
            this.topPanel.TabIndex = 10;
            // 
            // topLabel
            // 
            this.topLabel.AutoSize = true;
            this.topLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.topLabel.Location = new System.Drawing.Point(6, 3);
            this.topLabel.Name = "topLabel";
            this.topLabel.Size = new System.Drawing.Size(67, 13);
            this.topLabel.TabIndex = 0;
            this.topLabel.Text = "Bevételek:";
            // 
            // rovatPage
            // 
            this.rovatPage.Controls.Add(this.itemBrowser);
            this.rovatPage.Controls.Add(this.filterPanel);
            this.rovatPage.Location = new System.Drawing.Point(4, 22);
            this.rovatPage.Name = "rovatPage";
            this.rovatPage.Padding = new System.Windows.Forms.Padding(3);
            this.rovatPage.Size = new System.Drawing.Size(459, 539);
            this.rovatPage.TabIndex = 0;
            this.rovatPage.Text = "Tételek listája";
            this.rovatPage.UseVisualStyleBackColor = true;
            // 
            // itemBrowser
            // 
            dataGridViewCellStyle41.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.itemBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle41;
            this.itemBrowser.AutoGenerateColumns = false;
            this.itemBrowser.BackgroundColor = System.Drawing.Color.White;
            this.itemBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle42.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle42.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle42.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle42.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.itemBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle42;
            this.itemBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.itemBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dateItemColumn,
            this.amountColumn,
            this.noteColumn});
            this.itemBrowser.DataSource = this.columnItemBindingSource;
            this.itemBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.itemBrowser.Location = new System.Drawing.Point(3, 35);
            this.itemBrowser.MultiSelect = false;
            this.itemBrowser.Name = "itemBrowser";
            this.itemBrowser.ShowInsert = false;
            this.itemBrowser.ShowOpen = false;
            this.itemBrowser.ShowOpenMulti = true;
            this.itemBrowser.ShowRefresh = false;
            this.itemBrowser.Size = new System.Drawing.Size(453, 501);
            this.itemBrowser.TabIndex = 7;
            // 
            // dateItemColumn
            // 
            this.dateItemColumn.DataPropertyName = "Date";
            this.dateItemColumn.HeaderText = "Dátum";
            this.dateItemColumn.Name = "dateItemColumn";
            this.dateItemColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.dateItemColumn.Width = 75;
            // 
            // amountColumn
            // 
            this.amountColumn.DataPropertyName = "Amount";
            dataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountColumn.DefaultCellStyle = dataGridViewCellStyle43;
            this.amountColumn.HeaderText = "Összeg";
            this.amountColumn.Name = "amountColumn";
            this.amountColumn.Width = 85;
            // 
            // noteColumn
            // 
            this.noteColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.noteColumn.DataPropertyName = "Note";
            this.noteColumn.HeaderText = "Megjegyzés";
            this.noteColumn.Name = "noteColumn";
            // 
            // columnItemBindingSource
            // 
            this.columnItemBindingSource.DataMember = "ColumnItem";
            this.columnItemBindingSource.DataSource = this.budgetDialogDataSet;
            // 
            // filterPanel
            // 
            this.filterPanel.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.filterPanel.Controls.Add(this.rovatSumDecimalLabel);
            this.filterPanel.Controls.Add(this.label13);
            this.filterPanel.Controls.Add(this.rovatCombo);
            this.filterPanel.Controls.Add(this.rovatLabel);
            this.filterPanel.Dock = System.Windows.Forms.DockStyle.Top;
            this.filterPanel.Location = new System.Drawing.Point(3, 3);
            this.filterPanel.Name = "filterPanel";
            this.filterPanel.Size = new System.Drawing.Size(453, 32);
            this.filterPanel.TabIndex = 8;
            // 
            // rovatSumDecimalLabel
            //
            this.rovatSumDecimalLabel.AutoSize = false;
            this.rovatSumDecimalLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.rovatSumDecimalLabel.Location = new System.Drawing.Point(347, 9);
            this.rovatSumDecimalLabel.Name = "rovatSumDecimalLabel";
            this.rovatSumDecimalLabel.Size = new System.Drawing.Size(90, 13);
            this.rovatSumDecimalLabel.TabIndex = 5;
            this.rovatSumDecimalLabel.Text = "-";
            this.rovatSumDecimalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label13
            // 
            this.label13.AutoSize = true;
            this.label13.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label13.Location = new System.Drawing.Point(292, 9);
            this.label13.Name = "label13";
            this.label13.Size = new System.Drawing.Size(57, 13);
            this.label13.TabIndex = 4;
            this.label13.Text = "Összesen:";
            // 
            // rovatCombo
            // 
            this.rovatCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.rovatCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.rovatCombo.DataSource = this.columnsBindingSource;
            this.rovatCombo.DisplayMember = "Name";
            this.rovatCombo.FormattingEnabled = true;
            this.rovatCombo.Location = new System.Drawing.Point(101, 6);
            this.rovatCombo.Name = "rovatCombo";
            this.rovatCombo.Size = new System.Drawing.Size(143, 21);
            this.rovatCombo.TabIndex = 2;
            this.rovatCombo.ValueMember = "Id";
            this.rovatCombo.SelectionChangeCommitted += new System.EventHandler(this.rovatCombo_SelectionChangeCommitted);
            // 
            // columnsBindingSource
            //
            this.columnsBindingSource.DataMember = "Columns";
            this.columnsBindingSource.DataSource = this.bookingColumnDataSet;
            // 
            // bookingColumnDataSet
            // 
            this.bookingColumnDataSet.DataSetName = "BookingColumnDataSet";
            this.bookingColumnDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // rovatLabel
            // 
            this.rovatLabel.AutoSize = true;
            this.rovatLabel.Location = new System.Drawing.Point(4, 9);
            this.rovatLabel.Name = "rovatLabel";
            this.rovatLabel.Size = new System.Drawing.Size(91, 13);
            this.rovatLabel.TabIndex = 0;
            this.rovatLabel.Text = "Könyvelési rovat:";
            // 
            // alrovatPage
            // 
            this.alrovatPage.Controls.Add(this.alrovatBrowser);
            this.alrovatPage.Controls.Add(this.alrovatNotePanel);
            this.alrovatPage.Controls.Add(this.panel25);
            this.alrovatPage.Location = new System.Drawing.Point(4, 22);
            this.alrovatPage.Name = "alrovatPage";
            this.alrovatPage.Padding = new System.Windows.Forms.Padding(3);
            this.alrovatPage.Size = new System.Drawing.Size(459, 539);
            this.alrovatPage.TabIndex = 1;
            this.alrovatPage.Text = "Gyűjtőrovat-tételek";
            this.alrovatPage.UseVisualStyleBackColor = true;
            // 
            // alrovatBrowser
            // 
            dataGridViewCellStyle44.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.alrovatBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle44;
            this.alrovatBrowser.AutoGenerateColumns = false;
            this.alrovatBrowser.BackgroundColor = System.Drawing.Color.White;
            this.alrovatBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle45.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle45.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle45.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle45.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle45.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.alrovatBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle45;
            this.alrovatBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.alrovatBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dateDataGridViewTextBoxColumn,
            this.columnNameDataGridViewTextBoxColumn,
            this.amountDataGridViewTextBoxColumn,
            this.noteDataGridViewTextBoxColumn});
            this.alrovatBrowser.DataSource = this.subColumnItemBindingSource;
            this.alrovatBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.alrovatBrowser.Location = new System.Drawing.Point(3, 35);
            this.alrovatBrowser.MultiSelect = false;
            this.alrovatBrowser.Name = "alrovatBrowser";
            this.alrovatBrowser.ShowInsert = false;
            this.alrovatBrowser.ShowOpen = false;
            this.alrovatBrowser.ShowOpenMulti = true;
            this.alrovatBrowser.ShowRefresh = false;
            this.alrovatBrowser.Size = new System.Drawing.Size(453, 434);
            this.alrovatBrowser.TabIndex = 10;
            // 
            // dateDataGridViewTextBoxColumn
            // 
            this.dateDataGridViewTextBoxColumn.DataPropertyName = "Date";
            this.dateDataGridViewTextBoxColumn.HeaderText = "Dátum";
            this.dateDataGridViewTextBoxColumn.Name = "dateDataGridViewTextBoxColumn";
            this.dateDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.dateDataGridViewTextBoxColumn.Width = 75;
            // 
            // columnNameDataGridViewTextBoxColumn
            // 
            this.columnNameDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.columnNameDataGridViewTextBoxColumn.DataPropertyName = "ColumnName";
            this.columnNameDataGridViewTextBoxColumn.HeaderText = "Gyűjtőrovat";
            this.columnNameDataGridViewTextBoxColumn.Name = "columnNameDataGridViewTextBoxColumn";
            // 
            // amountDataGridViewTextBoxColumn
            // 
            this.amountDataGridViewTextBoxColumn.DataPropertyName = "Amount";
            dataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountDataGridViewTextBoxColumn.DefaultCellStyle = dataGridViewCellStyle46;
            this.amountDataGridViewTextBoxColumn.HeaderText = "Összeg";
            this.amountDataGridViewTextBoxColumn.Name = "amountDataGridViewTextBoxColumn";
            this.amountDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.amountDataGridViewTextBoxColumn.Width = 80;
            // 
            // noteDataGridViewTextBoxColumn
            // 
            this.noteDataGridViewTextBoxColumn.DataPropertyName = "Note";
            this.noteDataGridViewTextBoxColumn.HeaderText = "Note";
            this.noteDataGridViewTextBoxColumn.Name = "noteDataGridViewTextBoxColumn";
            this.noteDataGridViewTextBoxColumn.Visible = false;
            // 
            // subColumnItemBindingSource
            // 
            this.subColumnItemBindingSource.DataMember = "SubColumnItem";
            this.subColumnItemBindingSource.DataSource = this.budgetDialogDataSet;
            // 
            // alrovatNotePanel
            // 
            this.alrovatNotePanel.Controls.Add(this.alrovatNoteTextBox);
            this.alrovatNotePanel.Controls.Add(this.panel27);
            this.alrovatNotePanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.alrovatNotePanel.Location = new System.Drawing.Point(3, 469);
            this.alrovatNotePanel.Name = "alrovatNotePanel";
            this.alrovatNotePanel.Size = new System.Drawing.Size(453, 67);
            this.alrovatNotePanel.TabIndex = 11;
            // 
            // alrovatNoteTextBox
            // 
            this.alrovatNoteTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.subColumnItemBindingSource, "Note", true));
            this.alrovatNoteTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.alrovatNoteTextBox.Enabled = false;
            this.alrovatNoteTextBox.Location = new System.Drawing.Point(0, 19);
            this.alrovatNoteTextBox.Multiline = true;
            this.alrovatNoteTextBox.Name = "alrovatNoteTextBox";
            this.alrovatNoteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.alrovatNoteTextBox.Size = new System.Drawing.Size(453, 48);
            this.alrovatNoteTextBox.TabIndex = 1;
            // 
            // panel27
            // 
            this.panel27.Controls.Add(this.alrovatNoteLabel);
            this.panel27.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel27.Location = new System.Drawing.Point(0, 0);
            this.panel27.Name = "panel27";
            this.panel27.Size = new System.Drawing.Size(453, 19);
            this.panel27.TabIndex = 0;
            // 
            // alrovatNoteLabel
            // 
            this.alrovatNoteLabel.AutoSize = true;
            this.alrovatNoteLabel.Location = new System.Drawing.Point(4, 3);
            this.alrovatNoteLabel.Name = "alrovatNoteLabel";
            this.alrovatNoteLabel.Size = new System.Drawing.Size(68, 13);
            this.alrovatNoteLabel.TabIndex = 0;
            this.alrovatNoteLabel.Text = "Megjegyzés:";
            // 
            // panel25
            // 
            this.panel25.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.panel25.Controls.Add(this.alrovatSumDecimalLabel);
            this.panel25.Controls.Add(this.label14);
            this.panel25.Controls.Add(this.alrovatCombo);
            this.panel25.Controls.Add(this.label8);
            this.panel25.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel25.Location = new System.Drawing.Point(3, 3);
            this.panel25.Name = "panel25";
            this.panel25.Size = new System.Drawing.Size(453, 32);
            this.panel25.TabIndex = 9;
            // 
            // alrovatSumDecimalLabel
            //
            this.alrovatSumDecimalLabel.AutoSize = false;
            this.alrovatSumDecimalLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.alrovatSumDecimalLabel.Location = new System.Drawing.Point(347, 9);
            this.alrovatSumDecimalLabel.Name = "alrovatSumDecimalLabel";
            this.alrovatSumDecimalLabel.Size = new System.Drawing.Size(90, 13);
            this.alrovatSumDecimalLabel.TabIndex = 7;
            this.alrovatSumDecimalLabel.Text = "-";
            this.alrovatSumDecimalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label14
            // 
            this.label14.AutoSize = true;
            this.label14.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label14.Location = new System.Drawing.Point(290, 9);
            this.label14.Name = "label14";
            this.label14.Size = new System.Drawing.Size(57, 13);
            this.label14.TabIndex = 6;
            this.label14.Text = "Összesen:";
            // 
            // alrovatCombo
            // 
            this.alrovatCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.alrovatCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.alrovatCombo.DataSource = this.subColumnBindingSource1;
            this.alrovatCombo.DisplayMember = "Name";
            this.alrovatCombo.FormattingEnabled = true;
            this.alrovatCombo.Location = new System.Drawing.Point(82, 6);
            this.alrovatCombo.Name = "alrovatCombo";
            this.alrovatCombo.Size = new System.Drawing.Size(185, 21);
            this.alrovatCombo.TabIndex = 2;
            this.alrovatCombo.ValueMember = "Id";
            this.alrovatCombo.SelectedIndexChanged += new System.EventHandler(this.alrovatCombo_SelectedIndexChanged);
            // 
            // subColumnBindingSource1
            // 
            this.subColumnBindingSource1.DataMember = "SubColumn";
            this.subColumnBindingSource1.DataSource = this.bookingSubColumnDataSet;
            // 
            // label8
            // 
            this.label8.AutoSize = true;
            this.label8.Location = new System.Drawing.Point(4, 9);
            this.label8.Name = "label8";
            this.label8.Size = new System.Drawing.Size(69, 13);
            this.label8.TabIndex = 0;
            this.label8.Text = "Gyűjtőrovat:";
            // 
            // loanPage
            // 
            this.loanPage.Controls.Add(this.paidBrowser);
            this.loanPage.Controls.Add(this.panel14);
            this.loanPage.Controls.Add(this.panel15);
            this.loanPage.Controls.Add(this.browserToolStrip2);
            this.loanPage.Controls.Add(this.panel12);
            this.loanPage.Controls.Add(this.panel10);
            this.loanPage.Controls.Add(this.panel16);
            this.loanPage.Controls.Add(this.loanBrowser);
            this.loanPage.Controls.Add(this.panel13);
            this.loanPage.Location = new System.Drawing.Point(4, 22);
            this.loanPage.Name = "loanPage";
            this.loanPage.Size = new System.Drawing.Size(108, 150);
            this.loanPage.TabIndex = 3;
            this.loanPage.Text = "Kölcsönügyletek";
            this.loanPage.UseVisualStyleBackColor = true;
            // 
            // paidBrowser
            // 
            dataGridViewCellStyle47.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.paidBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle47;
            this.paidBrowser.AutoGenerateColumns = false;
            this.paidBrowser.BackgroundColor = System.Drawing.Color.White;
            this.paidBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle48.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle48.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle48.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle48.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle48.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.paidBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle48;
            this.paidBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.paidBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.paidDateColumn,
            this.paidAmountColumn,
            this.idLoanItemColumn,
            this.loanIdLoanItemColumn,
            this.emptyColumn});
            this.paidBrowser.DataSource = this.loanItemBindingSource;
            this.paidBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.paidBrowser.Location = new System.Drawing.Point(0, 307);
            this.paidBrowser.MultiSelect = false;
            this.paidBrowser.Name = "paidBrowser";
            this.paidBrowser.ShowOpen = false;
            this.paidBrowser.ShowOpenMulti = true;
            this.paidBrowser.ShowRefresh = false;
            this.paidBrowser.Size = new System.Drawing.Size(108, 0);
            this.paidBrowser.TabIndex = 17;
            // 
            // paidDateColumn
            // 
            this.paidDateColumn.DataPropertyName = "PaidDate";
            this.paidDateColumn.HeaderText = "Fizetve";
            this.paidDateColumn.Name = "paidDateColumn";
            this.paidDateColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // paidAmountColumn
            // 
            this.paidAmountColumn.DataPropertyName = "PaidAmount";
            dataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.paidAmountColumn.DefaultCellStyle = dataGridViewCellStyle49;
            this.paidAmountColumn.HeaderText = "Összeg";
            this.paidAmountColumn.Name = "paidAmountColumn";
            this.paidAmountColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // idLoanItemColumn
            // 
            this.idLoanItemColumn.DataPropertyName = "Id";
            dataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idLoanItemColumn.DefaultCellStyle = dataGridViewCellStyle50;
            this.idLoanItemColumn.HeaderText = "Id";
            this.idLoanItemColumn.Name = "idLoanItemColumn";
            this.idLoanItemColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idLoanItemColumn.Visible = false;
            this.idLoanItemColumn.Width = 35;
            // 
            // loanIdLoanItemColumn
            // 
            this.loanIdLoanItemColumn.DataPropertyName = "LoanId";
            dataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.loanIdLoanItemColumn.DefaultCellStyle = dataGridViewCellStyle51;
            this.loanIdLoanItemColumn.HeaderText = "LoanId";
            this.loanIdLoanItemColumn.Name = "loanIdLoanItemColumn";
            this.loanIdLoanItemColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.loanIdLoanItemColumn.Visible = false;
            this.loanIdLoanItemColumn.Width = 35;
            // 
            // emptyColumn
            // 
            this.emptyColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.emptyColumn.HeaderText = "";
            this.emptyColumn.Name = "emptyColumn";
            // 
            // loanItemBindingSource
            // 
            this.loanItemBindingSource.DataMember = "FK_Loan_LoanItem";
            this.loanItemBindingSource.DataSource = this.loanBindingSource;
            // 
            // loanBindingSource
            // 
            this.loanBindingSource.DataMember = "Loan";
            this.loanBindingSource.DataSource = this.loanDialogDataSet;
            // 
            // loanDialogDataSet
            // 
            this.loanDialogDataSet.DataSetName = "LoanDialogDataSet";
            this.loanDialogDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            //
            // panel14
            //
            this.panel14.Controls.Add(this.label4);
            this.panel14.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel14.Location = new System.Drawing.Point(0, 288);
            this.panel14.Name = "panel14";
            this.panel14.Size = new System.Drawing.Size(108, 19);
            this.panel14.TabIndex = 16;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label4.Location = new System.Drawing.Point(4, 3);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(104, 13);
            this.label4.TabIndex = 0;
            this.label4.Text = "Jóváírási adatok:";
            this.label4.Click += new System.EventHandler(this.label4_Click);
            // 
            // panel15
            // 
            this.panel15.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel15.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel15.Location = new System.Drawing.Point(0, 287);
            this.panel15.Name = "panel15";
            this.panel15.Size = new System.Drawing.Size(108, 1);
            this.panel15.TabIndex = 18;
            //
            // browserToolStrip2
            //
            this.browserToolStrip2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip2.BrowserGrid = this.loanBrowser;
            this.browserToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip2.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripSeparator12,
            this.repaymentBtn});
            this.browserToolStrip2.Location = new System.Drawing.Point(0, 262);
            this.browserToolStrip2.Name = "browserToolStrip2";
            this.browserToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip2.Size = new System.Drawing.Size(108, 25);
            this.browserToolStrip2.TabIndex = 9;
            this.browserToolStrip2.Text = "browserToolStrip2";
            // 
            // loanBrowser
            // 
            dataGridViewCellStyle52.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.loanBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle52;
            this.loanBrowser.AutoGenerateColumns = false;
            this.loanBrowser.BackgroundColor = System.Drawing.Color.White;
            this.loanBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle53.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle53.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle53.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle53.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle53.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.loanBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle53;
            this.loanBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.loanBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dateLoanColumn,
            this.partnerColumn,
            this.amountInColumn,
            this.amountOutColumn,
            this.deadlineColumn,
            this.isPaidColumn,
            this.idLoanColumn,
            this.sideLoanColumn});
            this.loanBrowser.DataSource = this.loanBindingSource;
            this.loanBrowser.Dock = System.Windows.Forms.DockStyle.Top;
            this.loanBrowser.Location = new System.Drawing.Point(0, 19);
            this.loanBrowser.MultiSelect = false;
            this.loanBrowser.Name = "loanBrowser";
            this.loanBrowser.ShowOpen = false;
            this.loanBrowser.ShowOpenMulti = true;
            this.loanBrowser.ShowRefresh = false;
            this.loanBrowser.Size = new System.Drawing.Size(108, 174);
            this.loanBrowser.TabIndex = 8;
            this.loanBrowser.RecInsertCommand += new System.EventHandler(this.loanBrowser_RecInsertCommand);
            this.loanBrowser.RecDeleteCommand += new System.EventHandler(this.loanBrowser_RecDeleteCommand);
            this.loanBrowser.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.loanBrowser_CellContentClick);
            // 
            // dateLoanColumn
            // 
            this.dateLoanColumn.DataPropertyName = "Date";
            this.dateLoanColumn.HeaderText = "Dátum";
            this.dateLoanColumn.Name = "dateLoanColumn";
            this.dateLoanColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.dateLoanColumn.Width = 68;
            // 
            // partnerColumn
            // 
            this.partnerColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.partnerColumn.DataPropertyName = "Partner";
            this.partnerColumn.HeaderText = "Kölcsön adó/vevő";
            this.partnerColumn.Name = "partnerColumn";
            // 
            // amountInColumn
            // 
            this.amountInColumn.DataPropertyName = "AmountIn";
            dataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountInColumn.DefaultCellStyle = dataGridViewCellStyle54;
            this.amountInColumn.HeaderText = "Kölcsönvett";
            this.amountInColumn.Name = "amountInColumn";
            this.amountInColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.amountInColumn.Width = 80;
            // 
            // amountOutColumn
            // 
            this.amountOutColumn.DataPropertyName = "AmountOut";
            dataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountOutColumn.DefaultCellStyle = dataGridViewCellStyle55;
            this.amountOutColumn.HeaderText = "Kölcsönadott";
            this.amountOutColumn.Name = "amountOutColumn";
            this.amountOutColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.amountOutColumn.Width = 80;
            // 
            // deadlineColumn
            // 
            this.deadlineColumn.DataPropertyName = "Deadline";
            this.deadlineColumn.HeaderText = "Határidő";
            this.deadlineColumn.Name = "deadlineColumn";
            this.deadlineColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.deadlineColumn.Width = 68;
            // 
            // isPaidColumn
            // 
            this.isPaidColumn.DataPropertyName = "IsPaid";
            dataGridViewCellStyle56.NullValue = false;
            this.isPaidColumn.DefaultCellStyle = dataGridViewCellStyle56;
            this.isPaidColumn.HeaderText = "T";
            this.isPaidColumn.Name = "isPaidColumn";
            this.isPaidColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.isPaidColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.isPaidColumn.ToolTipText = "Törlesztve";
            this.isPaidColumn.Width = 20;
            // 
            // idLoanColumn
            // 
            this.idLoanColumn.DataPropertyName = "Id";
            dataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idLoanColumn.DefaultCellStyle = dataGridViewCellStyle57;
            this.idLoanColumn.HeaderText = "Id";
            this.idLoanColumn.Name = "idLoanColumn";
            this.idLoanColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idLoanColumn.Visible = false;
            this.idLoanColumn.Width = 30;
            // 
            // sideLoanColumn
            // 
            this.sideLoanColumn.DataPropertyName = "Side";
            this.sideLoanColumn.HeaderText = "Side";
            this.sideLoanColumn.Name = "sideLoanColumn";
            this.sideLoanColumn.Visible = false;
            this.sideLoanColumn.Width = 30;
            // 
            // toolStripSeparator12
            // 
            this.toolStripSeparator12.Name = "toolStripSeparator12";
            this.toolStripSeparator12.Size = new System.Drawing.Size(6, 25);
            // 
            // repaymentBtn
            // 
            this.repaymentBtn.Image = global::FamilyBudget.Properties.Resources.repayment;
            this.repaymentBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.repaymentBtn.Name = "repaymentBtn";
            this.repaymentBtn.Size = new System.Drawing.Size(79, 22);
            this.repaymentBtn.Text = "Törlesztés";
            this.repaymentBtn.Click += new System.EventHandler(this.repaymentBtn_Click);
            // 
            // panel12
            // 
            this.panel12.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel12.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel12.Location = new System.Drawing.Point(0, 261);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(108, 1);
            this.panel12.TabIndex = 14;
            // 
            // panel10
            // 
            this.panel10.Controls.Add(this.loanNoteTextBox);
            this.panel10.Controls.Add(this.panel11);
            this.panel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel10.Location = new System.Drawing.Point(0, 194);
            this.panel10.Name = "panel10";
            this.panel10.Padding = new System.Windows.Forms.Padding(0, 0, 0, 6);
            this.panel10.Size = new System.Drawing.Size(108, 67);
            this.panel10.TabIndex = 7;
            // 
            // loanNoteTextBox
            // 
            this.loanNoteTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.loanBindingSource, "Note", true));
            this.loanNoteTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.loanNoteTextBox.Enabled = false;
            this.loanNoteTextBox.Location = new System.Drawing.Point(0, 19);
            this.loanNoteTextBox.Multiline = true;
            this.loanNoteTextBox.Name = "loanNoteTextBox";
            this.loanNoteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.loanNoteTextBox.Size = new System.Drawing.Size(108, 42);
            this.loanNoteTextBox.TabIndex = 1;
            // 
            // panel11
            // 
            this.panel11.Controls.Add(this.label2);
            this.panel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel11.Location = new System.Drawing.Point(0, 0);
            this.panel11.Name = "panel11";
            this.panel11.Size = new System.Drawing.Size(108, 19);
            this.panel11.TabIndex = 0;
            //
            // label2
            //
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(4, 3);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(68, 13);
            this.label2.TabIndex = 0;
            this.label2.Text = "Megjegyzés:";
            // 
            // panel16
            // 
            this.panel16.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel16.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel16.Location = new System.Drawing.Point(0, 193);
            this.panel16.Name = "panel16";
            this.panel16.Size = new System.Drawing.Size(108, 1);
            this.panel16.TabIndex = 19;
            // 
            // panel13
            // 
            this.panel13.Controls.Add(this.label3);
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 0);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(108, 19);
            this.panel13.TabIndex = 15;
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label3.Location = new System.Drawing.Point(4, 3);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(106, 13);
            this.label3.TabIndex = 0;
            this.label3.Text = "Kölcsönök adatai:";
            this.label3.Click += new System.EventHandler(this.label3_Click);
            // 
            // repeatItemsPage
            // 
            this.repeatItemsPage.Controls.Add(this.splitContainer3);
            this.repeatItemsPage.Location = new System.Drawing.Point(4, 22);
            this.repeatItemsPage.Name = "repeatItemsPage";
            this.repeatItemsPage.Size = new System.Drawing.Size(108, 150);
            this.repeatItemsPage.TabIndex = 4;
            this.repeatItemsPage.Text = "Ismétlődő tételek";
            this.repeatItemsPage.UseVisualStyleBackColor = true;
            // 
            // splitContainer3
            // 
            this.splitContainer3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitContainer3.Location = new System.Drawing.Point(0, 0);
            this.splitContainer3.Name = "splitContainer3";
            this.splitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitContainer3.Panel1
            // 
            this.splitContainer3.Panel1.Controls.Add(this.engagementBrowser);
            this.splitContainer3.Panel1.Controls.Add(this.panel23);
            this.splitContainer3.Panel1.Controls.Add(this.panelMenu);
            this.splitContainer3.Panel1.Controls.Add(this.panel22);
            this.splitContainer3.Panel1.Controls.Add(this.panel26);
            this.splitContainer3.Panel1.Controls.Add(this.panel19);
            // 
            // splitContainer3.Panel2
            // 
            this.splitContainer3.Panel2.Controls.Add(this.engItemBrowser);
            this.splitContainer3.Panel2.Controls.Add(this.panel21);
            this.splitContainer3.Panel2.Controls.Add(this.panel17);
            this.splitContainer3.Panel2.Controls.Add(this.panel29);
            this.splitContainer3.Panel2.Controls.Add(this.panel28);
            this.splitContainer3.Size = new System.Drawing.Size(108, 150);
            this.splitContainer3.SplitterDistance = 62;
            this.splitContainer3.TabIndex = 30;
            // 
            // engagementBrowser
            //
            dataGridViewCellStyle58.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.engagementBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle58;
            this.engagementBrowser.AutoGenerateColumns = false;
            this.engagementBrowser.BackgroundColor = System.Drawing.Color.White;
            this.engagementBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle59.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle59.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle59.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle59.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle59.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.engagementBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle59;
            this.engagementBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.engagementBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.nameColumn,
            this.startMonthColumn,
            this.startDayColumn,
            this.monthRepeatColumn,
            this.amountInEngageColumn,
            this.amountOutEngageColumn,
            this.isColsedColumn,
            this.idEngagementColumn,
            this.sideEngageColumn});
            this.engagementBrowser.DataSource = this.engagementBindingSource;
            this.engagementBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.engagementBrowser.Location = new System.Drawing.Point(0, 19);
            this.engagementBrowser.MultiSelect = false;
            this.engagementBrowser.Name = "engagementBrowser";
            this.engagementBrowser.ShowOpenMulti = true;
            this.engagementBrowser.ShowRefresh = false;
            this.engagementBrowser.Size = new System.Drawing.Size(108, 7);
            this.engagementBrowser.TabIndex = 20;
            this.engagementBrowser.RecInsertCommand += new System.EventHandler(this.engagementBrowser_RecInsertCommand);
            this.engagementBrowser.RecOpenCommand += new System.EventHandler(this.engagementBrowser_RecOpenCommand);
            this.engagementBrowser.RecDeleteCommand += new System.EventHandler(this.engagementBrowser_RecDeleteCommand);
            // 
            // nameColumn
            // 
            this.nameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.nameColumn.DataPropertyName = "Name";
            this.nameColumn.HeaderText = "Megnevezés";
            this.nameColumn.Name = "nameColumn";
            // 
            // startMonthColumn
            // 
            this.startMonthColumn.DataPropertyName = "StartMonth";
            this.startMonthColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing;
            this.startMonthColumn.DisplayStyleForCurrentCellOnly = true;
            this.startMonthColumn.HeaderText = "Hónap";
            this.startMonthColumn.Name = "startMonthColumn";
            this.startMonthColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.startMonthColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.startMonthColumn.Width = 90;
            // 
            // startDayColumn
            // 
            this.startDayColumn.DataPropertyName = "StartDay";
            this.startDayColumn.HeaderText = "Nap";
            this.startDayColumn.Name = "startDayColumn";
            this.startDayColumn.Width = 35;
            // 
            // monthRepeatColumn
            // 
            this.monthRepeatColumn.DataPropertyName = "MonthRepeat";
            this.monthRepeatColumn.HeaderText = "Ism";
            this.monthRepeatColumn.Name = "monthRepeatColumn";
            this.monthRepeatColumn.ToolTipText = "Havi ismétlődés";
            this.monthRepeatColumn.Width = 35;
            // 
            // amountInEngageColumn
            // 
            this.amountInEngageColumn.DataPropertyName = "AmountIn";
            dataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountInEngageColumn.DefaultCellStyle = dataGridViewCellStyle60;
            this.amountInEngageColumn.HeaderText = "Bevétel";
            this.amountInEngageColumn.Name = "amountInEngageColumn";
            this.amountInEngageColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.amountInEngageColumn.Width = 80;
            // 
            // amountOutEngageColumn
            // 
            this.amountOutEngageColumn.DataPropertyName = "AmountOut";
            dataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountOutEngageColumn.DefaultCellStyle = dataGridViewCellStyle61;
            this.amountOutEngageColumn.HeaderText = "Kiadás";
            this.amountOutEngageColumn.Name = "amountOutEngageColumn";
            this.amountOutEngageColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.amountOutEngageColumn.Width = 80;
            // 
            // isColsedColumn
            // 
            this.isColsedColumn.DataPropertyName = "IsClosed";
            dataGridViewCellStyle62.NullValue = false;
            this.isColsedColumn.DefaultCellStyle = dataGridViewCellStyle62;
            this.isColsedColumn.HeaderText = "L";
            this.isColsedColumn.Name = "isColsedColumn";
            this.isColsedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.isColsedColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic;
            this.isColsedColumn.ToolTipText = "Lezárva";
            this.isColsedColumn.Width = 20;
            // 
            // idEngagementColumn
            // 
            this.idEngagementColumn.DataPropertyName = "Id";
            dataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idEngagementColumn.DefaultCellStyle = dataGridViewCellStyle63;
            this.idEngagementColumn.HeaderText = "Id";
            this.idEngagementColumn.Name = "idEngagementColumn";
            this.idEngagementColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idEngagementColumn.Visible = false;
            this.idEngagementColumn.Width = 30;
            // 
            // sideEngageColumn
            // 
            this.sideEngageColumn.DataPropertyName = "Side";
            this.sideEngageColumn.HeaderText = "Side";
            this.sideEngageColumn.Name = "sideEngageColumn";
            this.sideEngageColumn.Visible = false;
            this.sideEngageColumn.Width = 30;
            // 
            // engagementBindingSource
            // 
            this.engagementBindingSource.DataMember = "Engagement";
            this.engagementBindingSource.DataSource = this.engagementDialogDataSet;
            // 
            // engagementDialogDataSet
            // 
            this.engagementDialogDataSet.DataSetName = "EngagementDialogDataSet";
            this.engagementDialogDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // panel23
            // 
            this.panel23.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel23.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel23.Location = new System.Drawing.Point(0, 26);
            this.panel23.Name = "panel23";
            this.panel23.Size = new System.Drawing.Size(108, 1);
            this.panel23.TabIndex = 28;
            // 
            // panelMenu
            // 
            this.panelMenu.Controls.Add(this.browserToolStrip3);
            this.panelMenu.Controls.Add(this.panel18);
            this.panelMenu.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelMenu.Location = new System.Drawing.Point(0, 27);
            this.panelMenu.Name = "panelMenu";
            this.panelMenu.Size = new System.Drawing.Size(108, 26);
            this.panelMenu.TabIndex = 29;
            // 
            // browserToolStrip3
            // 
            this.browserToolStrip3.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip3.BrowserGrid = this.engagementBrowser;
            this.browserToolStrip3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.browserToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip3.Location = new System.Drawing.Point(0, 0);
            this.browserToolStrip3.Name = "browserToolStrip3";
            this.browserToolStrip3.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip3.Size = new System.Drawing.Size(0, 26);
            this.browserToolStrip3.TabIndex = 21;
            this.browserToolStrip3.Text = "browserToolStrip3";
            // 
            // panel18
            // 
            this.panel18.Controls.Add(this.toolStrip4);
            this.panel18.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel18.Location = new System.Drawing.Point(-87, 0);
            this.panel18.Name = "panel18";
            this.panel18.Size = new System.Drawing.Size(195, 26);
            this.panel18.TabIndex = 30;
            // 
            // toolStrip4
            // 
            this.toolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStrip4.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripSeparator13,
            this.engagementPayBtn,
            this.toolStripSeparator15,
            this.engagementCloseBtn});
            this.toolStrip4.Location = new System.Drawing.Point(0, 0);
            this.toolStrip4.Name = "toolStrip4";
            this.toolStrip4.Size = new System.Drawing.Size(195, 25);
            this.toolStrip4.TabIndex = 0;
            this.toolStrip4.Text = "toolStrip4";
            // 
            // toolStripSeparator13
            // 
            this.toolStripSeparator13.Name = "toolStripSeparator13";
            this.toolStripSeparator13.Size = new System.Drawing.Size(6, 25);
            // 
            // engagementPayBtn
            // 
            this.engagementPayBtn.Image = global::FamilyBudget.Properties.Resources.repayment;
            this.engagementPayBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.engagementPayBtn.Name = "engagementPayBtn";
            this.engagementPayBtn.Size = new System.Drawing.Size(62, 22);
            this.engagementPayBtn.Text = "Fizetés";
            this.engagementPayBtn.Click += new System.EventHandler(this.engagementPayBtn_Click);
            // 
            // toolStripSeparator15
            // 
            this.toolStripSeparator15.Name = "toolStripSeparator15";
            this.toolStripSeparator15.Size = new System.Drawing.Size(6, 25);
            // 
            // engagementCloseBtn
            // 
            this.engagementCloseBtn.Image = global::FamilyBudget.Properties.Resources.Doc_Lock;
            this.engagementCloseBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.engagementCloseBtn.Name = "engagementCloseBtn";
            this.engagementCloseBtn.Size = new System.Drawing.Size(65, 22);
            this.engagementCloseBtn.Text = "Lezárás";
            this.engagementCloseBtn.Click += new System.EventHandler(this.engagementCloseBtn_Click);
            // 
            // panel22
            // 
            this.panel22.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel22.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel22.Location = new System.Drawing.Point(0, 53);
            this.panel22.Name = "panel22";
            this.panel22.Size = new System.Drawing.Size(108, 1);
            this.panel22.TabIndex = 27;
            // 
            // panel26
            // 
            this.panel26.BackgroundImage = global::FamilyBudget.Properties.Resources.down;
            this.panel26.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.panel26.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel26.Location = new System.Drawing.Point(0, 54);
            this.panel26.Name = "panel26";
            this.panel26.Size = new System.Drawing.Size(108, 8);
            this.panel26.TabIndex = 30;
            // 
            // panel19
            // 
            this.panel19.Controls.Add(this.label7);
            this.panel19.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel19.Location = new System.Drawing.Point(0, 0);
            this.panel19.Name = "panel19";
            this.panel19.Size = new System.Drawing.Size(108, 19);
            this.panel19.TabIndex = 23;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label7.Location = new System.Drawing.Point(4, 3);
            this.label7.Name = "label7";
            this.label7.Size = new System.Drawing.Size(127, 13);
            this.label7.TabIndex = 0;
            this.label7.Text = "Pénzmozgási adatok:";
            // 
            // engItemBrowser
            // 
            dataGridViewCellStyle64.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.engItemBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle64;
            this.engItemBrowser.AutoGenerateColumns = false;
            this.engItemBrowser.BackgroundColor = System.Drawing.Color.White;
            this.engItemBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle65.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle65.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle65.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle65.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle65.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.engItemBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle65;
            this.engItemBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.engItemBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.paidDateEngageColumn,
            this.paidAmountEngageColumn,
            this.idEngageColumn,
            this.engagementIdColumn,
            this.dataGridViewTextBoxColumn3});
            this.engItemBrowser.DataSource = this.engagementItemBindingSource;
            this.engItemBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.engItemBrowser.Location = new System.Drawing.Point(0, 28);
            this.engItemBrowser.MultiSelect = false;
            this.engItemBrowser.Name = "engItemBrowser";
            this.engItemBrowser.ShowOpen = false;
            this.engItemBrowser.ShowOpenMulti = true;
            this.engItemBrowser.ShowRefresh = false;
            this.engItemBrowser.Size = new System.Drawing.Size(108, 55);
            this.engItemBrowser.TabIndex = 24;
            // 
            // paidDateEngageColumn
            // 
            this.paidDateEngageColumn.DataPropertyName = "PaidDate";
            this.paidDateEngageColumn.HeaderText = "Fizetve";
            this.paidDateEngageColumn.Name = "paidDateEngageColumn";
            this.paidDateEngageColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // paidAmountEngageColumn
            // 
            this.paidAmountEngageColumn.DataPropertyName = "PaidAmount";
            dataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.paidAmountEngageColumn.DefaultCellStyle = dataGridViewCellStyle66;
            this.paidAmountEngageColumn.HeaderText = "Összeg";
            this.paidAmountEngageColumn.Name = "paidAmountEngageColumn";
            this.paidAmountEngageColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // idEngageColumn
            // 
            this.idEngageColumn.DataPropertyName = "Id";
            dataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idEngageColumn.DefaultCellStyle = dataGridViewCellStyle67;
            this.idEngageColumn.HeaderText = "Id";
            this.idEngageColumn.Name = "idEngageColumn";
            this.idEngageColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idEngageColumn.Visible = false;
            this.idEngageColumn.Width = 35;
            // 
            // engagementIdColumn
            // 
            this.engagementIdColumn.DataPropertyName = "EngagementId";
            dataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.engagementIdColumn.DefaultCellStyle = dataGridViewCellStyle68;
            this.engagementIdColumn.HeaderText = "EngagementId";
            this.engagementIdColumn.Name = "engagementIdColumn";
            this.engagementIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.engagementIdColumn.Visible = false;
            this.engagementIdColumn.Width = 34;
            // 
            // dataGridViewTextBoxColumn3
            // 
            this.dataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dataGridViewTextBoxColumn3.HeaderText = "";
            this.dataGridViewTextBoxColumn3.Name = "dataGridViewTextBoxColumn3";
            // 
            // engagementItemBindingSource
            // 
            this.engagementItemBindingSource.DataMember = "FK_Engagement_EngagementItem";
            this.engagementItemBindingSource.DataSource = this.engagementBindingSource;
            // 
            // panel21
            // 
            this.panel21.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel21.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel21.Location = new System.Drawing.Point(0, 83);
            this.panel21.Name = "panel21";
            this.panel21.Size = new System.Drawing.Size(108, 1);
            this.panel21.TabIndex = 26;
            // 
            // panel17
            // 
            this.panel17.Controls.Add(this.label5);
            this.panel17.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel17.Location = new System.Drawing.Point(0, 9);
            this.panel17.Name = "panel17";
            this.panel17.Size = new System.Drawing.Size(108, 19);
            this.panel17.TabIndex = 22;
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.label5.Location = new System.Drawing.Point(4, 3);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(212, 13);
            this.label5.TabIndex = 0;
            this.label5.Text = "Ismétlődő bevételi / kiadási adatok:";
            // 
            // panel29
            // 
            this.panel29.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel29.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel29.Location = new System.Drawing.Point(0, 8);
            this.panel29.Name = "panel29";
            this.panel29.Size = new System.Drawing.Size(108, 1);
            this.panel29.TabIndex = 29;
            // 
            // panel28
            // 
            this.panel28.BackgroundImage = global::FamilyBudget.Properties.Resources.up;
            this.panel28.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.panel28.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel28.Location = new System.Drawing.Point(0, 0);
            this.panel28.Name = "panel28";
            this.panel28.Size = new System.Drawing.Size(108, 8);
            this.panel28.TabIndex = 27;
            // 
            // expextedItemsPage
            // 
            this.expextedItemsPage.Controls.Add(this.expectedBrowser);
            this.expextedItemsPage.Controls.Add(this.panel34);
            this.expextedItemsPage.Controls.Add(this.expectedSumPanel);
            this.expextedItemsPage.Controls.Add(this.panel32);
            this.expextedItemsPage.Controls.Add(this.browserToolStrip4);
            this.expextedItemsPage.Controls.Add(this.panel33);
            this.expextedItemsPage.Controls.Add(this.panel30);
            this.expextedItemsPage.Location = new System.Drawing.Point(4, 22);
            this.expextedItemsPage.Name = "expextedItemsPage";
            this.expextedItemsPage.Size = new System.Drawing.Size(108, 150);
            this.expextedItemsPage.TabIndex = 5;
            this.expextedItemsPage.Text = "Egyszeri (várható) tételek";
            this.expextedItemsPage.UseVisualStyleBackColor = true;
            // 
            // expectedBrowser
            // 
            dataGridViewCellStyle69.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.expectedBrowser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle69;
            this.expectedBrowser.AutoGenerateColumns = false;
            this.expectedBrowser.BackgroundColor = System.Drawing.Color.White;
            this.expectedBrowser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle70.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle70.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle70.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle70.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle70.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.expectedBrowser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle70;
            this.expectedBrowser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.expectedBrowser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dateExpectedColumn,
            this.partnerExpectedColumn,
            this.amountInExpectedColumn,
            this.amountOutExpectedColumn,
            this.idexpectedColumn,
            this.expectedSideColumn});
            this.expectedBrowser.DataSource = this.expectedBindingSource;
            this.expectedBrowser.Dock = System.Windows.Forms.DockStyle.Fill;
            this.expectedBrowser.Location = new System.Drawing.Point(0, 0);
            this.expectedBrowser.MultiSelect = false;
            this.expectedBrowser.Name = "expectedBrowser";
            this.expectedBrowser.ShowOpen = false;
            this.expectedBrowser.ShowOpenMulti = true;
            this.expectedBrowser.ShowRefresh = false;
            this.expectedBrowser.Size = new System.Drawing.Size(108, 30);
            this.expectedBrowser.TabIndex = 9;
            this.expectedBrowser.RecInsertCommand += new System.EventHandler(this.expectedBrowser_RecInsertCommand);
            this.expectedBrowser.RecDeleteCommand += new System.EventHandler(this.expectedBrowser_RecDeleteCommand);
            // 
            // dateExpectedColumn
            // 
            this.dateExpectedColumn.DataPropertyName = "Date";
            this.dateExpectedColumn.HeaderText = "Dátum";
            this.dateExpectedColumn.Name = "dateExpectedColumn";
            this.dateExpectedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.dateExpectedColumn.Width = 80;
            // 
            // partnerExpectedColumn
            // 
            this.partnerExpectedColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.partnerExpectedColumn.DataPropertyName = "Partner";
            this.partnerExpectedColumn.HeaderText = "Megnevezés";
            this.partnerExpectedColumn.Name = "partnerExpectedColumn";
            // 
            // amountInExpectedColumn
            // 
            this.amountInExpectedColumn.DataPropertyName = "AmountIn";
            dataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountInExpectedColumn.DefaultCellStyle = dataGridViewCellStyle71;
            this.amountInExpectedColumn.HeaderText = "Bevétel";
            this.amountInExpectedColumn.Name = "amountInExpectedColumn";
            this.amountInExpectedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.amountInExpectedColumn.Width = 90;
            // 
            // amountOutExpectedColumn
            // 
            this.amountOutExpectedColumn.DataPropertyName = "AmountOut";
            dataGridViewCellStyle72.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountOutExpectedColumn.DefaultCellStyle = dataGridViewCellStyle72;
            this.amountOutExpectedColumn.HeaderText = "Kiadás";
            this.amountOutExpectedColumn.Name = "amountOutExpectedColumn";
            this.amountOutExpectedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.amountOutExpectedColumn.Width = 90;
            // 
            // idexpectedColumn
            // 
            this.idexpectedColumn.DataPropertyName = "Id";
            dataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idexpectedColumn.DefaultCellStyle = dataGridViewCellStyle73;
            this.idexpectedColumn.HeaderText = "Id";
            this.idexpectedColumn.Name = "idexpectedColumn";
            this.idexpectedColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idexpectedColumn.Visible = false;
            this.idexpectedColumn.Width = 35;
            // 
            // expectedSideColumn
            // 
            this.expectedSideColumn.DataPropertyName = "Side";
            this.expectedSideColumn.HeaderText = "Side";
            this.expectedSideColumn.Name = "expectedSideColumn";
            this.expectedSideColumn.Visible = false;
            this.expectedSideColumn.Width = 30;
            // 
            // expectedBindingSource
            // 
            this.expectedBindingSource.DataMember = "Expected";
            this.expectedBindingSource.DataSource = this.expectedDialogDataSet;
            // 
            // expectedDialogDataSet
            // 
            this.expectedDialogDataSet.DataSetName = "ExpectedDialogDataSet";
            this.expectedDialogDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
            // 
            // panel34
            // 
            this.panel34.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel34.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel34.Location = new System.Drawing.Point(0, 30);
            this.panel34.Name = "panel34";
            this.panel34.Size = new System.Drawing.Size(108, 1);
            this.panel34.TabIndex = 25;
            // 
            // expectedSumPanel
            // 
            this.expectedSumPanel.Controls.Add(this.expectedOutDecimalLabel);
            this.expectedSumPanel.Controls.Add(this.expectedInecimalLabel);
            this.expectedSumPanel.Controls.Add(this.sumLabel);
            this.expectedSumPanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.expectedSumPanel.Location = new System.Drawing.Point(0, 31);
            this.expectedSumPanel.Name = "expectedSumPanel";
            this.expectedSumPanel.Size = new System.Drawing.Size(108, 25);
            this.expectedSumPanel.TabIndex = 24;
            // 
            // expectedOutDecimalLabel
            //
            this.expectedOutDecimalLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.expectedOutDecimalLabel.AutoSize = false;
            this.expectedOutDecimalLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.expectedOutDecimalLabel.ForeColor = System.Drawing.Color.Red;
            this.expectedOutDecimalLabel.Location = new System.Drawing.Point(20, 6);
            this.expectedOutDecimalLabel.Name = "expectedOutDecimalLabel";
            this.expectedOutDecimalLabel.Size = new System.Drawing.Size(87, 13);
            this.expectedOutDecimalLabel.TabIndex = 4;
            this.expectedOutDecimalLabel.Text = "-";
            this.expectedOutDecimalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.expectedOutDecimalLabel.ZeroString = "-";
            // 
            // expectedInecimalLabel
            //
            this.expectedInecimalLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.expectedInecimalLabel.AutoSize = false;
            this.expectedInecimalLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.expectedInecimalLabel.ForeColor = System.Drawing.Color.Green;
            this.expectedInecimalLabel.Location = new System.Drawing.Point(-76, 6);
            this.expectedInecimalLabel.Name = "expectedInecimalLabel";
            this.expectedInecimalLabel.Size = new System.Drawing.Size(90, 13);
            this.expectedInecimalLabel.TabIndex = 3;
            this.expectedInecimalLabel.Text = "-";
            this.expectedInecimalLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.expectedInecimalLabel.ZeroString = "-";
            // 
            // sumLabel
            // 
            this.sumLabel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.sumLabel.AutoSize = true;
            this.sumLabel.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
            this.sumLabel.Location = new System.Drawing.Point(-149, 6);
            this.sumLabel.Name = "sumLabel";
            this.sumLabel.Size = new System.Drawing.Size(57, 13);
            this.sumLabel.TabIndex = 1;
            this.sumLabel.Text = "Összesen:";
            // 
            // panel32
            // 
            this.panel32.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel32.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel32.Location = new System.Drawing.Point(0, 56);
            this.panel32.Name = "panel32";
            this.panel32.Size = new System.Drawing.Size(108, 1);
            this.panel32.TabIndex = 10;
            // 
            // browserToolStrip4
            // 
            this.browserToolStrip4.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.browserToolStrip4.BrowserGrid = this.expectedBrowser;
            this.browserToolStrip4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.browserToolStrip4.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.browserToolStrip4.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripSeparator10,
            this.expectedPerformBtn});
            this.browserToolStrip4.Location = new System.Drawing.Point(0, 57);
            this.browserToolStrip4.Name = "browserToolStrip4";
            this.browserToolStrip4.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.browserToolStrip4.Size = new System.Drawing.Size(108, 25);
            this.browserToolStrip4.TabIndex = 22;
            this.browserToolStrip4.Text = "browserToolStrip4";
            // 
            // toolStripSeparator10
            // 
            this.toolStripSeparator10.Name = "toolStripSeparator10";
            this.toolStripSeparator10.Size = new System.Drawing.Size(6, 25);
            // 
            // expectedPerformBtn
            // 
            this.expectedPerformBtn.Image = global::FamilyBudget.Properties.Resources.repayment;
            this.expectedPerformBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.expectedPerformBtn.Name = "expectedPerformBtn";
            this.expectedPerformBtn.Size = new System.Drawing.Size(75, 22);
            this.expectedPerformBtn.Text = "Teljesítés";
            this.expectedPerformBtn.Click += new System.EventHandler(this.expectedPerformBtn_Click);
            // 
            // panel33
            // 
            this.panel33.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel33.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel33.Location = new System.Drawing.Point(0, 82);
            this.panel33.Name = "panel33";
            this.panel33.Size = new System.Drawing.Size(108, 1);
            this.panel33.TabIndex = 23;
            // 
            // panel30
            // 
            this.panel30.Controls.Add(this.expectedNoteTextBox);
            this.panel30.Controls.Add(this.panel31);
            this.panel30.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel30.Location = new System.Drawing.Point(0, 83);
            this.panel30.Name = "panel30";
            this.panel30.Padding = new System.Windows.Forms.Padding(0, 0, 0, 6);
            this.panel30.Size = new System.Drawing.Size(108, 67);
            this.panel30.TabIndex = 8;
            // 
            // expectedNoteTextBox
            // 
            this.expectedNoteTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.expectedBindingSource, "Note", true));
            this.expectedNoteTextBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.expectedNoteTextBox.Enabled = false;
            this.expectedNoteTextBox.Location = new System.Drawing.Point(0, 19);
            this.expectedNoteTextBox.Multiline = true;
            this.expectedNoteTextBox.Name = "expectedNoteTextBox";
            this.expectedNoteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.expectedNoteTextBox.Size = new System.Drawing.Size(108, 42);
            this.expectedNoteTextBox.TabIndex = 1;
            // 
            // panel31
            // 
            this.panel31.Controls.Add(this.label6);
            this.panel31.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel31.Location = new System.Drawing.Point(0, 0);
            this.panel31.Name = "panel31";
            this.panel31.Size = new System.Drawing.Size(108, 19);
            this.panel31.TabIndex = 0;
            //
            // label6
            //
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(4, 3);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(68, 13);
            this.label6.TabIndex = 0;
            this.label6.Text = "Megjegyzés:";
            // 
            // rangeContextMenuStrip
            // 
            this.rangeContextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.currentMonthBtn,
            this.currentYearBtn,
            this.toolStripSeparator7,
            this.prevMonthBtn,
            this.prevYearBtn});
            this.rangeContextMenuStrip.Name = "contextMenuStrip";
            this.rangeContextMenuStrip.Size = new System.Drawing.Size(140, 98);
            // 
            // currentMonthBtn
            // 
            this.currentMonthBtn.Image = global::FamilyBudget.Properties.Resources.dm_act;
            this.currentMonthBtn.Name = "currentMonthBtn";
            this.currentMonthBtn.Size = new System.Drawing.Size(139, 22);
            this.currentMonthBtn.Text = "Tárgy hó";
            this.currentMonthBtn.Click += new System.EventHandler(this.currentMonthBtn_Click);
            // 
            // currentYearBtn
            // 
            this.currentYearBtn.Image = global::FamilyBudget.Properties.Resources.dy_act;
            this.currentYearBtn.Name = "currentYearBtn";
            this.currentYearBtn.Size = new System.Drawing.Size(139, 22);
            this.currentYearBtn.Text = "Tárgy év";
            this.currentYearBtn.Click += new System.EventHandler(this.currentYearBtn_Click);
            // 
            // toolStripSeparator7
            // 
            this.toolStripSeparator7.Name = "toolStripSeparator7";
            this.toolStripSeparator7.Size = new System.Drawing.Size(136, 6);
            // 
            // prevMonthBtn
            // 
            this.prevMonthBtn.Image = global::FamilyBudget.Properties.Resources.dm_last;
            this.prevMonthBtn.Name = "prevMonthBtn";
            this.prevMonthBtn.Size = new System.Drawing.Size(139, 22);
            this.prevMonthBtn.Text = "Előző hónap";
            this.prevMonthBtn.Click += new System.EventHandler(this.prevMonthBtn_Click);
            // 
            // prevYearBtn
            // 
            this.prevYearBtn.Image = global::FamilyBudget.Properties.Resources.dy_last;
            this.prevYearBtn.Name = "prevYearBtn";
            this.prevYearBtn.Size = new System.Drawing.Size(139, 22);
            this.prevYearBtn.Text = "Előző év";
            this.prevYearBtn.Click += new System.EventHandler(this.prevYearBtn_Click);
            // 
            // summaryContextMenuStrip
            // 
            this.summaryContextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.monthlyBookingBtn,
            this.repeadlyBookingBtn,
            this.loadBookingBtn});
            this.summaryContextMenuStrip.Name = "summaryContextMenuStrip";
            this.summaryContextMenuStrip.Size = new System.Drawing.Size(183, 70);
            // 
            // monthlyBookingBtn
            // 
            this.monthlyBookingBtn.Image = global::FamilyBudget.Properties.Resources.Summary;
            this.monthlyBookingBtn.Name = "monthlyBookingBtn";
            this.monthlyBookingBtn.Size = new System.Drawing.Size(182, 22);
            this.monthlyBookingBtn.Text = "Időszaki formalom";
            this.monthlyBookingBtn.Click += new System.EventHandler(this.monthlyBookingBtn_Click);
            // 
            // repeadlyBookingBtn
            // 
            this.repeadlyBookingBtn.Image = global::FamilyBudget.Properties.Resources.Summary;
            this.repeadlyBookingBtn.Name = "repeadlyBookingBtn";
            this.repeadlyBookingBtn.Size = new System.Drawing.Size(182, 22);
            this.repeadlyBookingBtn.Text = "Havi kötelezettségek";
            this.repeadlyBookingBtn.Click += new System.EventHandler(this.repeadlyBookingBtn_Click);
            // 
            // loadBookingBtn
            // 
            this.loadBookingBtn.Image = global::FamilyBudget.Properties.Resources.Summary;
            this.loadBookingBtn.Name = "loadBookingBtn";
            this.loadBookingBtn.Size = new System.Drawing.Size(182, 22);
            this.loadBookingBtn.Text = "Kölcsön ügyletetek";
            this.loadBookingBtn.Click += new System.EventHandler(this.loadBookingBtn_Click);
            // 
            // BudgetDialog
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(751, 681);
            this.MinimumSize = new System.Drawing.Size(263, 94);
            this.Name = "BudgetDialog";
            this.ShowFormStateMenu = false;
            this.ShowSettingsBtn = true;
            this.Text = "Családi költségvetés";
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Budget_FormClosing);
            this.Load += new System.EventHandler(this.Budget_Load);
            this.Shown += new System.EventHandler(this.Budget_Shown);
            this.Controls.SetChildIndex(this.MainPanel, 0);
            this.MainPanel.ResumeLayout(false);
            this.MainPanel.PerformLayout();
            this.mainMenuToolStrip.ResumeLayout(false);
            this.mainMenuToolStrip.PerformLayout();
            this.splitContainer1.Panel1.ResumeLayout(false);
            this.splitContainer1.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
            this.splitContainer1.ResumeLayout(false);
            this.photoGroupBox.ResumeLayout(false);
            this.monthlyChartPanel.ResumeLayout(false);
            this.monthlyChartPanel.PerformLayout();
            this.reklamGroupBox.ResumeLayout(false);
            this.orderPanel.ResumeLayout(false);
            this.oderLinkPanel.ResumeLayout(false);
            this.summaryGroupBox.ResumeLayout(false);
            this.summaryGroupBox.PerformLayout();
            this.calendarGroupBox.ResumeLayout(false);
            this.contextMenuStrip.ResumeLayout(false);
            this.tabControl.ResumeLayout(false);
            this.bookingPage.ResumeLayout(false);
            this.rovatLogPanel.ResumeLayout(false);
            this.splitContainer2.Panel1.ResumeLayout(false);
            this.splitContainer2.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer2)).EndInit();
            this.splitContainer2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.rovatLogBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingItemsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.budgetDialogDataSet)).EndInit();
            this.menuPanel.ResumeLayout(false);
            this.menuPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip1)).EndInit();
            this.panel5.ResumeLayout(false);
            this.panel5.PerformLayout();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.notePanel.ResumeLayout(false);
            this.notePanel.PerformLayout();
            this.noteLabelPanel.ResumeLayout(false);
            this.noteLabelPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.rovatLogSubBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingSubColumnDataSet)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingSubItemsBindingSource)).EndInit();
            this.itemPage.ResumeLayout(false);
            this.rovatTabControl.ResumeLayout(false);
            this.rovatKivonatPage.ResumeLayout(false);
            this.chartPanel.ResumeLayout(false);
            this.chartPanel.PerformLayout();
            this.toolStrip3.ResumeLayout(false);
            this.toolStrip3.PerformLayout();
            this.extractPanel.ResumeLayout(false);
            this.extractPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.extractOutBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.budgetExtractOutBindingSource)).EndInit();
            this.middlePanel.ResumeLayout(false);
            this.middlePanel.PerformLayout();
            this.toolStrip2.ResumeLayout(false);
            this.toolStrip2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.extractInBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.budgetExtractInBindingSource)).EndInit();
            this.topPanel.ResumeLayout(false);
            this.topPanel.PerformLayout();
            this.rovatPage.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.itemBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.columnItemBindingSource)).EndInit();
            this.filterPanel.ResumeLayout(false);
            this.filterPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.columnsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingColumnDataSet)).EndInit();
            this.alrovatPage.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.alrovatBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnItemBindingSource)).EndInit();
            this.alrovatNotePanel.ResumeLayout(false);
            this.alrovatNotePanel.PerformLayout();
            this.panel27.ResumeLayout(false);
            this.panel27.PerformLayout();
            this.panel25.ResumeLayout(false);
            this.panel25.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource1)).EndInit();
            this.loanPage.ResumeLayout(false);
            this.loanPage.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.paidBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.loanItemBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.loanBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.loanDialogDataSet)).EndInit();
            this.panel14.ResumeLayout(false);
            this.panel14.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip2)).EndInit();
            this.browserToolStrip2.ResumeLayout(false);
            this.browserToolStrip2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.loanBrowser)).EndInit();
            this.panel10.ResumeLayout(false);
            this.panel10.PerformLayout();
            this.panel11.ResumeLayout(false);
            this.panel11.PerformLayout();
            this.panel13.ResumeLayout(false);
            this.panel13.PerformLayout();
            this.repeatItemsPage.ResumeLayout(false);
            this.splitContainer3.Panel1.ResumeLayout(false);
            this.splitContainer3.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitContainer3)).EndInit();
            this.splitContainer3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.engagementBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.engagementBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.engagementDialogDataSet)).EndInit();
            this.panelMenu.ResumeLayout(false);
            this.panelMenu.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip3)).EndInit();
            this.panel18.ResumeLayout(false);
            this.panel18.PerformLayout();
            this.toolStrip4.ResumeLayout(false);
            this.toolStrip4.PerformLayout();
            this.panel19.ResumeLayout(false);
            this.panel19.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.engItemBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.engagementItemBindingSource)).EndInit();
            this.panel17.ResumeLayout(false);
            this.panel17.PerformLayout();
            this.expextedItemsPage.ResumeLayout(false);
            this.expextedItemsPage.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.expectedBrowser)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.expectedBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.expectedDialogDataSet)).EndInit();
            this.expectedSumPanel.ResumeLayout(false);
            this.expectedSumPanel.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.browserToolStrip4)).EndInit();
            this.browserToolStrip4.ResumeLayout(false);
            this.browserToolStrip4.PerformLayout();
            this.panel30.ResumeLayout(false);
            this.panel30.PerformLayout();
            this.panel31.ResumeLayout(false);
            this.panel31.PerformLayout();
            this.rangeContextMenuStrip.ResumeLayout(false);
            this.summaryContextMenuStrip.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
