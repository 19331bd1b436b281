/*
 * A dialog that creates or edits one booking entry (a ColumnLog row) together with its split items
 * (SubColumnLog rows shown in the grid). On load, an existing entry's items are filtered out of
 * all stored items and rebuilt in the table, and the entry row fills the date, amount, column and
 * note controls. A new entry instead gets a blank row with Id -1. FillColumnsTable limits the
 * column list to the current side, so mSide must be settled before it runs. When saving, the
 * overrides check the required fields, then AcceptChanges writes the entry and then each filled
 * item under the id DataManager returns.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Cobra.Context;
using Cobra.Base;
using Cobra.Custom;
using Cobra.Util;

namespace FamilyBudget
{
    public class BookingDialog: DialogBase
    {
        /// <summary>
        /// The entry being edited: loaded through DataManager for an existing id, or a new row
        /// added to bookingDialogDataSet for a new entry.
        /// </summary>
        private BookingDialogDataSet.ColumnLogRow crow = null;
        private BookingDialogDataSet.SubColumnLogRow srow = null;
        private SettingDataSet.SettingsRow settingRow = null;
        /// <summary>
        /// Parallel lists where index i across these and subAmount describes one stored item of the
        /// entry; they are filled only when loading an existing entry.
        /// </summary>
        private List<int> subId = new List<int>(), subColumnLogId = new List<int>(), subSubColumnId = new List<int>();
        private List<decimal> subAmount = new List<decimal>();

        private DateTime mDate = DateTime.Today;
        /// <summary>
        /// 1 or -1 in this code; it decides which columns are listed and whether the amount is
        /// saved as IncomeAmount (1) or CostAmount (otherwise).
        /// </summary>
        private int mSide = 1;
        /// <summary>
        /// 0 means a new entry; after AcceptChanges it holds the id returned by DataManager, which
        /// the Id property exposes.
        /// </summary>
        private int mId = 0;

        public int Id
        {
            get { return mId; }
        }


        public decimal Amount
        {
            get
            {
                return (decimal)amountDecimalEdit.Value;
            }
        }

        public DateTime Date
        {
            get
            {
                return (DateTime)dateEdit.Value;
            }
        }

        // new columnlog entry
        public BookingDialog(int pSide, DateTime pDate)
        {
            InitializeComponent();
            RuntimePolicyHelper.Initialize();

            mSide = pSide;
            mDate = pDate;
        }

        // existing columnlog entry
        public BookingDialog(int pId)
        {
            InitializeComponent();
            RuntimePolicyHelper.Initialize();

            mId = pId;
        }

        private void BookingColumnForm_Load(object sender, EventArgs e)
        {
            // Mono's BindingSource refuses a Sort while its DataSet is still being initialized.
            columnsBindingSource.Sort = "SequenceNr";
            subColumnBindingSource.Sort = "Name";
            settingRow = DataManager.LoadSettings();

            sideCombo.DataSource = FamilyBudgetEnums.Sides.Names;
            sideCombo.ValueMember = FamilyBudgetEnums.Sides.ValueMember;
            sideCombo.DisplayMember = FamilyBudgetEnums.Sides.DisplayMember;

            bookingColumnDataSet = DataManager.LoadColumn(bookingColumnDataSet);
            bookingSubColumnDataSet = DataManager.LoadSubColumn(bookingSubColumnDataSet);
            DataView subColumnView = new DataView(bookingSubColumnDataSet.SubColumn);
            subColumnView.Sort = "Name ASC";
            bookingColumnDataSet.Columns.DefaultView.Sort = "Name ASC";

            if (mId > 0)
            {
                bookingDialogDataSet = DataManager.LoadSubColumnLog(bookingDialogDataSet);
                // Only items whose ColumnLogId matches are kept, e.g. stored rows with ColumnLogId
                // 3, 5, 5 and mId 5 give two entries in the lists.
                foreach (BookingDialogDataSet.SubColumnLogRow row in bookingDialogDataSet.SubColumnLog.Rows)
                {
                    if (row.ColumnLogId == mId)
                    {
                        subId.Add(row.Id);
                        subSubColumnId.Add(row.SubColumnId);
                        subColumnLogId.Add(row.ColumnLogId);
                        subAmount.Add(row.Amount);
                    }
                }
                // The table is emptied and refilled with copies of just this entry's items, so the
                // grid bound to it shows nothing else.
                bookingDialogDataSet.SubColumnLog.Clear();

                for (int i = 0; i < subId.Count; i++)
                {
                    srow = bookingDialogDataSet.SubColumnLog.NewSubColumnLogRow();
                    srow.Id = subId[i];
                    srow.SubColumnId = subSubColumnId[i];
                    srow.ColumnLogId = subColumnLogId[i];
                    srow.Amount = subAmount[i];

                    bookingDialogDataSet.SubColumnLog.AddSubColumnLogRow(srow);
                }



                    crow = DataManager.LoadColumnLogRow(mId);
                    columnLogBindingSource.Position = columnLogBindingSource.Find("Id", mId);

                    dateEdit.Value = crow.Date;
                    // Only one of the two amounts is expected to be non-zero, so their sum is the
                    // shown amount, e.g. income 0 and cost 1200 shows 1200 and sets the side to
                    // -1. The side must be set here, before FillColumnsTable filters by it.
                    amountDecimalEdit.Value = crow.IncomeAmount + crow.CostAmount;
                    if (crow.IncomeAmount > 0) mSide = 1;
                    else mSide = -1;
                    FillColumnsTable();
                    // Selected after filtering, because the combo's list is reset inside
                    // FillColumnsTable.
                    rovatCombo.SelectedValue = crow.ColumnId;
                    if (!crow.IsNoteNull()) noteTextBox.Text = crow.Note;
            }
            else
            {
                FillColumnsTable();
                crow = bookingDialogDataSet.ColumnLog.NewColumnLogRow();
                // Id -1 marks an unsaved entry; adding the row gives the bound date, note and
                // column controls a current row to edit.
                crow.Id = -1;
                crow.Date = mDate;
                crow.IncomeAmount = 0;
                crow.CostAmount = 0;
                crow.Note = String.Empty;
                bookingDialogDataSet.ColumnLog.AddColumnLogRow(crow);
            
                rovatCombo.SelectedIndex = -1;
            }
        }

        private void FillColumnsTable()
        {
            // Runs backwards so deleting a row does not shift the rows still to be checked; rows
            // of the other side are deleted only in this in-memory dataset, e.g. with side -1
            // every column whose Side is 1 is removed from the list.
            for (int i = bookingColumnDataSet.Columns.Rows.Count - 1; i > -1; i--)
            {
                if ((int)bookingColumnDataSet.Columns.Rows[i][bookingColumnDataSet.Columns.SideColumn] != mSide)
                {
                    bookingColumnDataSet.Columns.Rows[i].Delete();
                }
            }

            DataView columnView = new DataView(bookingColumnDataSet.Columns);
            columnView.Sort = "Name ASC";
            bookingColumnDataSet.Columns.DefaultView.Sort = "Name ASC";
            // Mono's ComboBox keeps the deleted rows among its items until the list is reset,
            // and their text in its edit box.
            columnsBindingSource.ResetBindings(false);
            // Clears the selection so no column from before the filter stays chosen.
            rovatCombo.SelectedIndex = -1;
            rovatCombo.Text = string.Empty;
        }

        private void BookingDialog_Shown(object sender, EventArgs e)
        {
            rovatCombo.Focus();
        }

        #region overrides
        protected override void OnPreValidate()
        {
            // All four required values must be present; otherwise InvalidValueException stops the
            // save.
            if (dateEdit.DataField.IsNull || sideCombo.SelectedValue == null ||amountDecimalEdit.DataField.IsNull || rovatCombo.SelectedValue == null)
            {
                throw new InvalidValueException(CMessageBox.MsgErrNotNull);
            }
        }

        protected override void AcceptChanges()
        {
            // All stored items of the entry are removed first, so the grid's current rows are
            // written fresh below and items deleted in the grid do not survive.
            if (mId > 0) DataManager.DeleteSubColumnLogRow(mId);

            // The side chooses which amount field receives the edited value; the other field is
            // not touched here.
            if (mSide == 1) crow.IncomeAmount = (decimal)amountDecimalEdit.Value;
            else crow.CostAmount = (decimal)amountDecimalEdit.Value;
            crow.Date = (DateTime)dateEdit.Value;
            crow.Note = noteTextBox.Text;
            crow.ColumnId = (int)rovatCombo.SelectedValue;
            crow.ColumnName = rovatCombo.Text;

            // The id returned for the saved entry is kept in mId as well, so Id reports it after
            // the dialog closes.
            int newId = mId = DataManager.UdateColumnLogRow(crow);
            foreach (BookingDialogDataSet.SubColumnLogRow row in bookingDialogDataSet.SubColumnLog.Rows)
            {
                // A row added with the grid's new-row button and left empty is not saved.
                if (row.IsSubColumnIdNull() || row.IsAmountNull()) continue;
                // Each item is linked to the saved entry's id, which for a new entry is known only
                // now.
                row.ColumnLogId = newId;
                DataManager.UpdateSubColumnLogRow(row, newId);
            }

        }

        protected override void RejectChanges()
        {
            this.bookingDialogDataSet.RejectChanges();
        }

        protected override bool HasChanges()
        {
            // Ends pending edits on both binding sources so values still being typed reach their
            // rows before saving; the method then reports changes in every case.
            Developer.EndEditBinding(columnLogBindingSource);
            Developer.EndEditBinding(subColumnLogBindingSource);
            return true;
        }
        #endregion

        private void rovatLinkLabel_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // Opens the column editor for the current side; after OK the columns are reloaded and
            // filtered again.
            BookingColumnForm form = new BookingColumnForm(mSide);
            if (form.ShowDialog() == DialogResult.OK)
            {
                bookingColumnDataSet = DataManager.LoadColumn(bookingColumnDataSet);
                FillColumnsTable();
                rovatCombo.SelectedIndex = -1;
            }
        }

        private void subColumnBtn_Click(object sender, EventArgs e)
        {
            BookingSubColumnForm form = new BookingSubColumnForm();
            if (form.ShowDialog() == DialogResult.OK)
            {
                // Reloads the item columns that feed the grid's item combo, so a newly created one
                // can be picked at once.
                bookingSubColumnDataSet = DataManager.LoadSubColumn(bookingSubColumnDataSet);
                DataView subColumnView = new DataView(bookingSubColumnDataSet.SubColumn);
                subColumnView.Sort = "Name ASC";
                bookingColumnDataSet.Columns.DefaultView.Sort = "Name ASC";
            }
        }

        private void Grid_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            // If amount edit is empty and the user enters a subitem,
            // fill the amount with the budget amount
            if (Grid.CurrentCell.ColumnIndex == subColumnIdColumn.Index)
            {
                // When an item is picked in a row with no amount yet and the main amount is
                // filled, the row takes the main amount, e.g. main 5000 and an empty item amount
                // becomes 5000.
                if (Grid.CurrentRow.Cells[amountColumn.Index].Value is decimal == false &&
                    !amountDecimalEdit.DataField.IsNull)
                {
                    Grid.CurrentRow.Cells[amountColumn.Index].Value = (decimal)amountDecimalEdit.Value;
                }
            }
        }

        #region Generated code

        private System.Windows.Forms.GroupBox groupBox;
        private DateEdit dateEdit;
        private System.Windows.Forms.BindingSource columnLogBindingSource;
        private FamilyBudget.BookingDialogDataSet bookingDialogDataSet;
        private System.Windows.Forms.Label dateLabel;
        private System.Windows.Forms.Label noteLabel;
        private CComboBox sideCombo;
        private System.Windows.Forms.TextBox noteTextBox;
        private DecimalEdit amountDecimalEdit;
        private System.Windows.Forms.Label amountLabel;
        private System.Windows.Forms.Label sidelabel;
        private CComboBox rovatCombo;
        private System.Windows.Forms.BindingSource columnsBindingSource;
        private FamilyBudget.BookingColumnDataSet bookingColumnDataSet;
        private System.Windows.Forms.LinkLabel rovatLinkLabel;
        private System.Windows.Forms.GroupBox itemroupBox;
        private DataGridToolStrip dataGridToolStrip1;
        private System.Windows.Forms.Panel panel1;
        private CDataGrid Grid;
        private System.Windows.Forms.BindingSource subColumnLogBindingSource;
        private System.Windows.Forms.DataGridViewComboBoxColumn subColumnIdColumn;
        private System.Windows.Forms.BindingSource subColumnBindingSource;
        private FamilyBudget.BookingSubColumnDataSet bookingSubColumnDataSet;
        private DecimalColumn amountColumn;
        private IdentityColumn idColumn;
        private IdentityColumn columnIdColumn;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripButton subColumnBtn;
        private System.ComponentModel.IContainer components = null;

        /// <summary>Clean up any resources being used.</summary>
        protected override void Dispose(bool disposing)
        {
            // The components container owns the binding sources created with it, so disposing it
            // releases them.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary> Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.</summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle8 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle9 = new System.Windows.Forms.DataGridViewCellStyle();
            this.groupBox = new System.Windows.Forms.GroupBox();
            this.rovatLinkLabel = new System.Windows.Forms.LinkLabel();
            this.rovatCombo = new Cobra.Custom.CComboBox();
            this.columnLogBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.bookingDialogDataSet = new FamilyBudget.BookingDialogDataSet();
            this.columnsBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.bookingColumnDataSet = new FamilyBudget.BookingColumnDataSet();
            this.amountDecimalEdit = new Cobra.Custom.DecimalEdit();
            this.amountLabel = new System.Windows.Forms.Label();
            this.noteTextBox = new System.Windows.Forms.TextBox();
            this.noteLabel = new System.Windows.Forms.Label();
            this.dateEdit = new Cobra.Custom.DateEdit();
            this.dateLabel = new System.Windows.Forms.Label();
            this.sideCombo = new Cobra.Custom.CComboBox();
            this.sidelabel = new System.Windows.Forms.Label();
            this.itemroupBox = new System.Windows.Forms.GroupBox();
            this.Grid = new Cobra.Custom.CDataGrid();
            this.subColumnIdColumn = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.subColumnBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.bookingSubColumnDataSet = new FamilyBudget.BookingSubColumnDataSet();
            this.amountColumn = new Cobra.Custom.DecimalColumn();
            this.idColumn = new Cobra.Custom.IdentityColumn();
            this.subColumnLogBindingSource = new System.Windows.Forms.BindingSource(this.components);
            this.panel1 = new System.Windows.Forms.Panel();
            this.dataGridToolStrip1 = new Cobra.Custom.DataGridToolStrip();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.subColumnBtn = new System.Windows.Forms.ToolStripButton();
            this.FunctionPanel.SuspendLayout();
            this.DataPanel.SuspendLayout();
            this.ButtonsPanel.SuspendLayout();
            this.MainPanel.SuspendLayout();
            this.groupBox.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.columnLogBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingDialogDataSet)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.columnsBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingColumnDataSet)).BeginInit();
            this.itemroupBox.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Grid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingSubColumnDataSet)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnLogBindingSource)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridToolStrip1)).BeginInit();
            this.dataGridToolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // FunctionPanel
            // 
            this.FunctionPanel.Controls.Add(this.sidelabel);
            this.FunctionPanel.Controls.Add(this.sideCombo);
            this.FunctionPanel.Location = new System.Drawing.Point(0, 396);
            this.FunctionPanel.Size = new System.Drawing.Size(414, 39);
            this.FunctionPanel.Controls.SetChildIndex(this.sideCombo, 0);
            this.FunctionPanel.Controls.SetChildIndex(this.sidelabel, 0);
            this.FunctionPanel.Controls.SetChildIndex(this.FunctionSeparatorPanel, 0);
            this.FunctionPanel.Controls.SetChildIndex(this.ButtonsPanel, 0);
            // 
            // DataPanel
            // 
            this.DataPanel.Controls.Add(this.itemroupBox);
            this.DataPanel.Controls.Add(this.groupBox);
            this.DataPanel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
            this.DataPanel.Size = new System.Drawing.Size(414, 396);
            // 
            // ButtonsPanel
            // 
            this.ButtonsPanel.Location = new System.Drawing.Point(227, 1);
            // 
            // FunctionSeparatorPanel
            // 
            this.FunctionSeparatorPanel.Size = new System.Drawing.Size(414, 1);
            // 
            // MainPanel
            // 
            this.MainPanel.Size = new System.Drawing.Size(414, 435);
            // 
            // groupBox
            // 
            this.groupBox.Controls.Add(this.rovatLinkLabel);
            this.groupBox.Controls.Add(this.rovatCombo);
            this.groupBox.Controls.Add(this.amountDecimalEdit);
            this.groupBox.Controls.Add(this.amountLabel);
            this.groupBox.Controls.Add(this.noteTextBox);
            this.groupBox.Controls.Add(this.noteLabel);
            this.groupBox.Controls.Add(this.dateEdit);
            this.groupBox.Controls.Add(this.dateLabel);
            this.groupBox.Dock = System.Windows.Forms.DockStyle.Top;
            this.groupBox.Location = new System.Drawing.Point(6, 0);
            this.groupBox.Name = "groupBox";
            this.groupBox.Size = new System.Drawing.Size(402, 173);
            this.groupBox.TabIndex = 0;
            this.groupBox.TabStop = false;
            // 
            // rovatLinkLabel
            // 
            this.rovatLinkLabel.AutoSize = true;
            this.rovatLinkLabel.Location = new System.Drawing.Point(6, 44);
            this.rovatLinkLabel.Name = "rovatLinkLabel";
            this.rovatLinkLabel.Size = new System.Drawing.Size(46, 13);
            this.rovatLinkLabel.TabIndex = 105;
            this.rovatLinkLabel.TabStop = true;
            this.rovatLinkLabel.Text = "Rovat:*";
            this.rovatLinkLabel.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.rovatLinkLabel_LinkClicked);
            // 
            // rovatCombo
            // 
            this.rovatCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.rovatCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.rovatCombo.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.columnLogBindingSource, "ColumnId", true));
            this.rovatCombo.DataSource = this.columnsBindingSource;
            this.rovatCombo.DisplayMember = "Name";
            this.rovatCombo.FormattingEnabled = true;
            this.rovatCombo.Location = new System.Drawing.Point(81, 41);
            this.rovatCombo.Name = "rovatCombo";
            this.rovatCombo.Size = new System.Drawing.Size(313, 21);
            this.rovatCombo.TabIndex = 1;
            this.rovatCombo.ValueMember = "Id";
            // 
            // columnLogBindingSource
            // 
            this.columnLogBindingSource.DataMember = "ColumnLog";
            this.columnLogBindingSource.DataSource = this.bookingDialogDataSet;
            // 
            // bookingDialogDataSet
            // 
            this.bookingDialogDataSet.DataSetName = "BookingDialogDataSet";
            this.bookingDialogDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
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
            // amountDecimalEdit
            // 
            this.amountDecimalEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.amountDecimalEdit.Location = new System.Drawing.Point(81, 68);
            this.amountDecimalEdit.Name = "amountDecimalEdit";
            this.amountDecimalEdit.Size = new System.Drawing.Size(80, 21);
            this.amountDecimalEdit.TabIndex = 2;
            // 
            // amountLabel
            // 
            this.amountLabel.AutoSize = true;
            this.amountLabel.Location = new System.Drawing.Point(7, 72);
            this.amountLabel.Name = "amountLabel";
            this.amountLabel.Size = new System.Drawing.Size(52, 13);
            this.amountLabel.TabIndex = 104;
            this.amountLabel.Text = "Összeg:*";
            // 
            // noteTextBox
            // 
            this.noteTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.columnLogBindingSource, "Note", true));
            this.noteTextBox.Location = new System.Drawing.Point(81, 95);
            this.noteTextBox.Multiline = true;
            this.noteTextBox.Name = "noteTextBox";
            this.noteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.noteTextBox.Size = new System.Drawing.Size(313, 69);
            this.noteTextBox.TabIndex = 3;
            // 
            // noteLabel
            // 
            this.noteLabel.AutoSize = true;
            this.noteLabel.Location = new System.Drawing.Point(7, 98);
            this.noteLabel.Name = "noteLabel";
            this.noteLabel.Size = new System.Drawing.Size(69, 13);
            this.noteLabel.TabIndex = 2;
            this.noteLabel.Text = "Tétel leírása:";
            // 
            // dateEdit
            // 
            this.dateEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.dateEdit.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.columnLogBindingSource, "Date", true));
            this.dateEdit.Location = new System.Drawing.Point(81, 14);
            this.dateEdit.Name = "dateEdit";
            this.dateEdit.Size = new System.Drawing.Size(80, 21);
            this.dateEdit.TabIndex = 0;
            // 
            // dateLabel
            // 
            this.dateLabel.AutoSize = true;
            this.dateLabel.Location = new System.Drawing.Point(7, 18);
            this.dateLabel.Name = "dateLabel";
            this.dateLabel.Size = new System.Drawing.Size(48, 13);
            this.dateLabel.TabIndex = 0;
            this.dateLabel.Text = "Dátum:*";
            // 
            // sideCombo
            // 
            this.sideCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
            this.sideCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
            this.sideCombo.DisplayMember = "Name";
            this.sideCombo.FormattingEnabled = true;
            this.sideCombo.Location = new System.Drawing.Point(61, 9);
            this.sideCombo.Name = "sideCombo";
            this.sideCombo.Size = new System.Drawing.Size(121, 21);
            this.sideCombo.TabIndex = 102;
            this.sideCombo.ValueMember = "Id";
            this.sideCombo.Visible = false;
            // 
            // sidelabel
            // 
            this.sidelabel.AutoSize = true;
            this.sidelabel.Location = new System.Drawing.Point(12, 12);
            this.sidelabel.Name = "sidelabel";
            this.sidelabel.Size = new System.Drawing.Size(43, 13);
            this.sidelabel.TabIndex = 103;
            this.sidelabel.Text = "Irány:*";
            this.sidelabel.Visible = false;
            // 
            // itemroupBox
            // 
            this.itemroupBox.Controls.Add(this.Grid);
            this.itemroupBox.Controls.Add(this.panel1);
            this.itemroupBox.Controls.Add(this.dataGridToolStrip1);
            this.itemroupBox.Dock = System.Windows.Forms.DockStyle.Fill;
            this.itemroupBox.Location = new System.Drawing.Point(6, 173);
            this.itemroupBox.Name = "itemroupBox";
            this.itemroupBox.Size = new System.Drawing.Size(402, 217);
            this.itemroupBox.TabIndex = 106;
            this.itemroupBox.TabStop = false;
            // 
            // Grid
            // 
            dataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.Grid.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle6;
            this.Grid.AutoGenerateColumns = false;
            this.Grid.BackgroundColor = System.Drawing.Color.White;
            this.Grid.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle7.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.Grid.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle7;
            this.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.Grid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.subColumnIdColumn,
            this.amountColumn,
            this.idColumn});
            this.Grid.DataSource = this.subColumnLogBindingSource;
            this.Grid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Grid.Location = new System.Drawing.Point(3, 17);
            this.Grid.MultiSelect = false;
            this.Grid.Name = "Grid";
            this.Grid.Size = new System.Drawing.Size(396, 171);
            this.Grid.TabIndex = 5;
            this.Grid.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.Grid_CellValidated);
            // 
            // subColumnIdColumn
            // 
            this.subColumnIdColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.subColumnIdColumn.DataPropertyName = "SubColumnId";
            this.subColumnIdColumn.DataSource = this.subColumnBindingSource;
            this.subColumnIdColumn.DisplayMember = "Name";
            this.subColumnIdColumn.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing;
            this.subColumnIdColumn.DisplayStyleForCurrentCellOnly = true;
            this.subColumnIdColumn.HeaderText = "Gyűjtő rovat";
            this.subColumnIdColumn.Name = "subColumnIdColumn";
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
            // amountColumn
            // 
            this.amountColumn.DataPropertyName = "Amount";
            dataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.amountColumn.DefaultCellStyle = dataGridViewCellStyle8;
            this.amountColumn.HeaderText = "Összeg";
            this.amountColumn.Name = "amountColumn";
            this.amountColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            // 
            // idColumn
            // 
            this.idColumn.DataPropertyName = "Id";
            dataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
            this.idColumn.DefaultCellStyle = dataGridViewCellStyle9;
            this.idColumn.HeaderText = "Id";
            this.idColumn.Name = "idColumn";
            this.idColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
            this.idColumn.Visible = false;
            this.idColumn.Width = 35;
            // 
            // subColumnLogBindingSource
            // 
            this.subColumnLogBindingSource.DataMember = "SubColumnLog";
            this.subColumnLogBindingSource.DataSource = this.bookingDialogDataSet;
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
            this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel1.Location = new System.Drawing.Point(3, 188);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(396, 1);
            this.panel1.TabIndex = 4;
            // 
            // dataGridToolStrip1
            // 
            this.dataGridToolStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
            this.dataGridToolStrip1.DataGrid = this.Grid;
            this.dataGridToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.dataGridToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.dataGridToolStrip1.ImagesOnly = true;
            this.dataGridToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripSeparator1,
            this.subColumnBtn});
            this.dataGridToolStrip1.Location = new System.Drawing.Point(3, 189);
            this.dataGridToolStrip1.Name = "dataGridToolStrip1";
            this.dataGridToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
            this.dataGridToolStrip1.Size = new System.Drawing.Size(396, 25);
            this.dataGridToolStrip1.TabIndex = 2;
            this.dataGridToolStrip1.Text = "dataGridToolStrip1";
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
            // 
            // subColumnBtn
            // 
            this.subColumnBtn.Image = global::FamilyBudget.Properties.Resources.gear;
            this.subColumnBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.subColumnBtn.Name = "subColumnBtn";
            this.subColumnBtn.Size = new System.Drawing.Size(167, 22);
            this.subColumnBtn.Text = "Új gyűjtő rovat létrehozása";
            this.subColumnBtn.Click += new System.EventHandler(this.subColumnBtn_Click);
            // 
            // BookingDialog
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(414, 490);
            this.MinimumSize = new System.Drawing.Size(263, 132);
            this.Name = "BookingDialog";
            this.Text = "Könyvelési tétel rögzítése vagy módosítása";
            this.Load += new System.EventHandler(this.BookingColumnForm_Load);
            this.Shown += new System.EventHandler(this.BookingDialog_Shown);
            this.FunctionPanel.ResumeLayout(false);
            this.FunctionPanel.PerformLayout();
            this.DataPanel.ResumeLayout(false);
            this.ButtonsPanel.ResumeLayout(false);
            this.MainPanel.ResumeLayout(false);
            this.groupBox.ResumeLayout(false);
            this.groupBox.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.columnLogBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingDialogDataSet)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.columnsBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingColumnDataSet)).EndInit();
            this.itemroupBox.ResumeLayout(false);
            this.itemroupBox.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Grid)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.bookingSubColumnDataSet)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.subColumnLogBindingSource)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dataGridToolStrip1)).EndInit();
            this.dataGridToolStrip1.ResumeLayout(false);
            this.dataGridToolStrip1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
