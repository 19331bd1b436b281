// Stand-in for the vendor's library (Cobra.Custom): grids, grid columns, tool strips and edit controls.
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Text;
using System.Windows.Forms;
using Cobra.Util;

namespace Cobra.Custom
{
    /// <summary>
    /// Read-only record grid. Double-click or Enter selects (RecSelectCommand) or else opens the
    /// record. The BrowserToolStrip bound to the grid raises its commands as the Show* flags allow.
    /// </summary>
    public class CBrowserGrid : DataGridView
    {
        private bool mShowDelete = true, mShowInsert = true, mShowOpen = true, mShowOpenMulti, mShowRefresh = true;

        public CBrowserGrid()
        {
            ReadOnly = true;
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            RowHeadersVisible = false;
        }

        public event EventHandler RecOpenCommand;
        public event EventHandler RecOpenMultiCommand;
        public event EventHandler RecDeleteCommand;
        public event EventHandler RecInsertCommand;
        public event EventHandler RecRefreshCommand;
        public event EventHandler RecSelectCommand;
        internal event EventHandler CommandsChanged;

        public bool ShowDelete { get { return mShowDelete; } set { mShowDelete = value; OnCommandsChanged(); } }
        public bool ShowInsert { get { return mShowInsert; } set { mShowInsert = value; OnCommandsChanged(); } }
        public bool ShowOpen { get { return mShowOpen; } set { mShowOpen = value; OnCommandsChanged(); } }
        public bool ShowOpenMulti { get { return mShowOpenMulti; } set { mShowOpenMulti = value; OnCommandsChanged(); } }
        public bool ShowRefresh { get { return mShowRefresh; } set { mShowRefresh = value; OnCommandsChanged(); } }
        public bool DataExport { get; set; }

        public bool ClipboardCopy
        {
            get { return ClipboardCopyMode != DataGridViewClipboardCopyMode.Disable; }
            set { ClipboardCopyMode = value ? DataGridViewClipboardCopyMode.EnableWithAutoHeaderText : DataGridViewClipboardCopyMode.Disable; }
        }

        /// <summary>
        /// How many records a browse query is to fetch at most.
        /// </summary>
        public int TopCount { get; set; }

        private void OnCommandsChanged()
        {
            if (CommandsChanged != null) CommandsChanged(this, EventArgs.Empty);
        }

        internal void RaiseOpen() { if (mShowOpen && RecOpenCommand != null) RecOpenCommand(this, EventArgs.Empty); }
        internal void RaiseOpenMulti() { if (mShowOpenMulti && RecOpenMultiCommand != null) RecOpenMultiCommand(this, EventArgs.Empty); }
        internal void RaiseDelete() { if (mShowDelete && RecDeleteCommand != null) RecDeleteCommand(this, EventArgs.Empty); }
        internal void RaiseInsert() { if (mShowInsert && RecInsertCommand != null) RecInsertCommand(this, EventArgs.Empty); }
        internal void RaiseRefresh() { if (mShowRefresh && RecRefreshCommand != null) RecRefreshCommand(this, EventArgs.Empty); }

        private void RaiseSelect()
        {
            if (RecSelectCommand != null) RecSelectCommand(this, EventArgs.Empty);
            else RaiseOpen();
        }

        protected override void OnColumnAdded(DataGridViewColumnEventArgs e)
        {
            LookupComboBoxCell.Attach(e.Column);
            base.OnColumnAdded(e);
        }

        protected override void OnCellDoubleClick(DataGridViewCellEventArgs e)
        {
            base.OnCellDoubleClick(e);
            if (e.RowIndex >= 0) RaiseSelect();
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            switch (e.KeyCode)
            {
                case Keys.Enter: if (CurrentRow != null) RaiseSelect(); break;
                default: base.OnKeyDown(e); return;
            }
            e.Handled = true;
        }

        /// <summary>
        /// The current record's visible values, one "header: value" line each.
        /// </summary>
        public string GetCurrentRecInfo()
        {
            if (CurrentRow == null) return string.Empty;
            StringBuilder info = new StringBuilder();
            foreach (DataGridViewCell cell in CurrentRow.Cells)
            {
                if (!cell.OwningColumn.Visible || cell.OwningColumn is DataGridViewImageColumn) continue;
                if (info.Length > 0) info.AppendLine();
                info.Append(cell.OwningColumn.HeaderText).Append(": ").Append(Convert.ToString(cell.FormattedValue));
            }
            return info.ToString();
        }
    }

    /// <summary>
    /// Editable grid; double-click or F4 in a TextColumn cell raises the column's lookup. New rows
    /// come from the tool strip's new-row button: the grid's own new-row line stays off, as Mono's
    /// DataGridView adds phantom rows from it and fails when it commits one.
    /// </summary>
    public class CDataGrid : DataGridView
    {
        public CDataGrid()
        {
            base.AllowUserToAddRows = false;
        }

        /// <summary>
        /// Whether the tool strip's new-row button may add rows.
        /// </summary>
        public new bool AllowUserToAddRows { get; set; } = true;

        /// <summary>
        /// Counts the new-row line that the new-row button stands for, as DataGridView's RowCount does.
        /// </summary>
        public new int RowCount
        {
            get { return base.RowCount + (AllowUserToAddRows ? 1 : 0); }
        }

        protected override void OnColumnAdded(DataGridViewColumnEventArgs e)
        {
            LookupComboBoxCell.Attach(e.Column);
            base.OnColumnAdded(e);
        }

        protected override void OnCellDoubleClick(DataGridViewCellEventArgs e)
        {
            base.OnCellDoubleClick(e);
            if (e.RowIndex >= 0 && e.ColumnIndex >= 0) Lookup(e.ColumnIndex, e.RowIndex);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.F4 && CurrentCell != null) Lookup(CurrentCell.ColumnIndex, CurrentCell.RowIndex);
        }

        private void Lookup(int pColumnIndex, int pRowIndex)
        {
            TextColumn column = Columns[pColumnIndex] as TextColumn;
            if (column != null && !column.ReadOnly) column.RaiseLookup(pColumnIndex, pRowIndex);
        }
    }

    /// <summary>
    /// Combo cell that shows the item's display member for the value and takes the chosen item's
    /// value back: Mono's own shows the bare value and converts the shown text to the value's type.
    /// </summary>
    internal class LookupComboBoxCell : DataGridViewComboBoxCell
    {
        internal static void Attach(DataGridViewColumn pColumn)
        {
            if (pColumn is DataGridViewComboBoxColumn && !(pColumn.CellTemplate is LookupComboBoxCell))
                pColumn.CellTemplate = new LookupComboBoxCell();
        }

        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle, TypeConverter valueTypeConverter, TypeConverter formattedValueTypeConverter, DataGridViewDataErrorContexts context)
        {
            object text = Lookup(ValueMember, value, DisplayMember);
            return text != null ? text.ToString() : base.GetFormattedValue(value, rowIndex, ref cellStyle, valueTypeConverter, formattedValueTypeConverter, context);
        }

        public override object ParseFormattedValue(object formattedValue, DataGridViewCellStyle cellStyle, TypeConverter formattedValueTypeConverter, TypeConverter valueTypeConverter)
        {
            return Lookup(DisplayMember, formattedValue, ValueMember) ?? base.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter);
        }

        private object Lookup(string pFromMember, object pValue, string pToMember)
        {
            IList list = DataSource as IList ?? (DataSource is IListSource ? ((IListSource)DataSource).GetList() : null);
            if (list == null || pValue == null || Convert.IsDBNull(pValue) || ValueMember.Length == 0 || DisplayMember.Length == 0) return null;
            foreach (object item in list)
            {
                PropertyDescriptorCollection properties = TypeDescriptor.GetProperties(item);
                if (Convert.ToString(properties[pFromMember].GetValue(item)) == Convert.ToString(pValue))
                    return properties[pToMember].GetValue(item);
            }
            return null;
        }
    }

    public class DateColumn : DataGridViewTextBoxColumn
    {
        private CDateTimeField.DisplayFormats mDisplayFormat;

        public DateColumn()
        {
            DisplayFormat = CDateTimeField.DisplayFormats.d;
        }

        public CDateTimeField.DisplayFormats DisplayFormat
        {
            get { return mDisplayFormat; }
            set
            {
                mDisplayFormat = value;
                DefaultCellStyle.Format = value == CDateTimeField.DisplayFormats.k ? "yyyy.MM.dd HH:mm" : "yyyy.MM.dd";
            }
        }
    }

    public class DecimalColumn : DataGridViewTextBoxColumn
    {
        public DecimalColumn()
        {
            DefaultCellStyle.Format = "N2";
            DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight;
        }
    }

    public class IdentityColumn : DataGridViewTextBoxColumn
    {
        public IdentityColumn()
        {
            ReadOnly = true;
        }
    }

    public class TextColumn : DataGridViewTextBoxColumn
    {
        public delegate void ColumnLookupHandler(int ColumnIndex, int RowIndex, EditBase Sender);

        /// <summary>
        /// Asks the form to look up the cell's value (for example in a folder browser).
        /// </summary>
        public event ColumnLookupHandler ColumnLookup;

        internal void RaiseLookup(int pColumnIndex, int pRowIndex)
        {
            if (ColumnLookup != null) ColumnLookup(pColumnIndex, pRowIndex, null);
        }
    }

    /// <summary>
    /// Buttons for new, open, open-many, delete and refresh that raise the bound
    /// grid's commands; each shows as the grid's flags allow.
    /// </summary>
    public class BrowserToolStrip : ToolStrip, ISupportInitialize
    {
        private CBrowserGrid mGrid;
        private ToolStripButton insertBtn, openBtn, openMultiBtn, deleteBtn, refreshBtn;

        public BrowserToolStrip()
        {
            insertBtn = Glyphs.Button("Új", "+", (s, e) => { if (mGrid != null) mGrid.RaiseInsert(); });
            openBtn = Glyphs.Button("Megnyitás", "»", (s, e) => { if (mGrid != null) mGrid.RaiseOpen(); });
            openMultiBtn = Glyphs.Button("Sorozatos megnyitás", "»»", (s, e) => { if (mGrid != null) mGrid.RaiseOpenMulti(); });
            deleteBtn = Glyphs.Button("Törlés", "×", (s, e) => { if (mGrid != null) mGrid.RaiseDelete(); });
            refreshBtn = Glyphs.Button("Frissítés", "↻", (s, e) => { if (mGrid != null) mGrid.RaiseRefresh(); });
            Items.AddRange(new ToolStripItem[] { insertBtn, openBtn, openMultiBtn, deleteBtn, refreshBtn });
            UpdateButtons(this, EventArgs.Empty);
        }

        public CBrowserGrid BrowserGrid
        {
            get { return mGrid; }
            set
            {
                if (mGrid != null) mGrid.CommandsChanged -= UpdateButtons;
                mGrid = value;
                if (mGrid != null) mGrid.CommandsChanged += UpdateButtons;
                UpdateButtons(this, EventArgs.Empty);
            }
        }

        private void UpdateButtons(object sender, EventArgs e)
        {
            insertBtn.Visible = mGrid != null && mGrid.ShowInsert;
            openBtn.Visible = mGrid != null && mGrid.ShowOpen;
            openMultiBtn.Visible = mGrid != null && mGrid.ShowOpenMulti;
            deleteBtn.Visible = mGrid != null && mGrid.ShowDelete;
            refreshBtn.Visible = mGrid != null && mGrid.ShowRefresh;
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
            UpdateButtons(this, EventArgs.Empty);
        }
    }

    /// <summary>
    /// New-row and delete-row buttons for the bound editable grid.
    /// </summary>
    public class DataGridToolStrip : ToolStrip, ISupportInitialize
    {
        private ToolStripButton newBtn, deleteBtn;
        private bool mImagesOnly;

        public DataGridToolStrip()
        {
            newBtn = Glyphs.Button("Új sor", "+", newBtn_Click);
            deleteBtn = Glyphs.Button("Sor törlése", "×", deleteBtn_Click);
            Items.AddRange(new ToolStripItem[] { newBtn, deleteBtn });
        }

        public CDataGrid DataGrid { get; set; }

        public bool ImagesOnly
        {
            get { return mImagesOnly; }
            set
            {
                mImagesOnly = value;
                newBtn.DisplayStyle = deleteBtn.DisplayStyle = value ? ToolStripItemDisplayStyle.Image : ToolStripItemDisplayStyle.ImageAndText;
            }
        }

        private void newBtn_Click(object sender, EventArgs e)
        {
            if (DataGrid == null || !DataGrid.AllowUserToAddRows) return;
            BindingSource source = DataGrid.DataSource as BindingSource;
            int index;
            if (source != null)
            {
                // Added to the table at once: Mono's DataView announces a row begun with AddNew
                // again when it is committed, and the grid then shows it twice.
                DataView view = source.List as DataView;
                if (view == null) return;
                DataRow row = view.Table.NewRow();
                view.Table.Rows.Add(row);
                for (index = 0; index < view.Count && view[index].Row != row; index++) { }
                if (index == view.Count) return;
                source.Position = index;
            }
            else if (DataGrid.DataSource == null)
                index = DataGrid.Rows.Add();
            else
                return;
            foreach (DataGridViewColumn column in DataGrid.Columns)
            {
                if (!column.Visible || column.ReadOnly) continue;
                DataGrid.CurrentCell = DataGrid.Rows[index].Cells[column.Index];
                break;
            }
            DataGrid.Focus();
        }

        private void deleteBtn_Click(object sender, EventArgs e)
        {
            if (DataGrid == null || DataGrid.CurrentRow == null || DataGrid.CurrentRow.IsNewRow) return;
            DataGrid.EndEdit();
            BindingSource source = DataGrid.DataSource as BindingSource;
            if (source != null)
                source.RemoveAt(DataGrid.CurrentRow.Index);
            else
                DataGrid.Rows.Remove(DataGrid.CurrentRow);
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
            newBtn.Visible = DataGrid == null || DataGrid.AllowUserToAddRows;
        }
    }

    internal static class Glyphs
    {
        /// <summary>
        /// A tool strip button whose image is its glyph drawn in code.
        /// </summary>
        public static ToolStripButton Button(string pText, string pGlyph, EventHandler pClick)
        {
            Bitmap image = new Bitmap(16, 16);
            using (Graphics g = Graphics.FromImage(image))
            using (Font font = new Font(FontFamily.GenericSansSerif, 9f, FontStyle.Bold))
            {
                StringFormat format = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center };
                g.DrawString(pGlyph, font, Brushes.DarkSlateBlue, new RectangleF(0, 0, 16, 16), format);
            }
            ToolStripButton button = new ToolStripButton(pText, image, pClick);
            button.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
            return button;
        }
    }

    /// <summary>
    /// Text box that edits a typed value; the text is parsed when the user leaves the box or
    /// presses Enter. An empty box holds null.
    /// </summary>
    public abstract class EditBase : TextBox
    {
        private readonly CField mField;
        private bool mWarning;

        protected EditBase(CField pField)
        {
            mField = pField;
        }

        public CField DataField
        {
            get { return mField; }
        }

        [Bindable(true)]
        public object Value
        {
            get { return mField.Value; }
            set
            {
                SetValue(value == DBNull.Value ? null : value);
            }
        }

        /// <summary>
        /// Raised when the user has changed the value and left the box or pressed Enter.
        /// </summary>
        public event EventHandler DataChangeCommitted;

        protected abstract string FormatValue(object pValue);

        /// <summary>
        /// The value of the text; throws FormatException when it is not one.
        /// </summary>
        protected abstract object ParseText(string pText);

        private void SetValue(object pValue)
        {
            mField.Value = pValue;
            Text = pValue == null ? string.Empty : FormatValue(pValue);
        }

        private bool CommitText()
        {
            object value;
            try
            {
                value = Text.Trim().Length == 0 ? null : ParseText(Text.Trim());
            }
            catch (FormatException)
            {
                return false;
            }
            bool changed = !Equals(mField.Value, value);
            SetValue(value);
            if (changed && DataChangeCommitted != null) DataChangeCommitted(this, EventArgs.Empty);
            return true;
        }

        protected override void OnValidating(CancelEventArgs e)
        {
            if (!CommitText())
            {
                e.Cancel = true;
                SelectAll();
                // Said once per click, Tab or Enter that leaves the box (Mono validates a clicked text box twice), after focus settles.
                // OK's and closing's ValidateChildren leave this the active control: OK says it itself, closing stays silent.
                if (!mWarning && GetContainerControl().ActiveControl != this)
                {
                    mWarning = true;
                    BeginInvoke((MethodInvoker)(() => { Cobra.Base.CMessageBox.Warning(FindForm(), Cobra.Base.CMessageBox.MsgErrValue); mWarning = false; }));
                }
                // Not passed on: a binding would write the old value back and clear the cancel.
                return;
            }
            base.OnValidating(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter && !CommitText()) SelectAll();
            base.OnKeyDown(e);
        }
    }

    public class DateEdit : EditBase
    {
        private static readonly string[] Formats = { "yyyy.MM.dd", "yyyy.MM.dd.", "yyyy.M.d", "yyyy.M.d.", "yyyy-MM-dd", "yyyyMMdd" };

        public DateEdit() : base(new CDateTimeField())
        {
        }

        protected override string FormatValue(object pValue)
        {
            return ((DateTime)pValue).ToString("yyyy.MM.dd", CultureInfo.InvariantCulture);
        }

        protected override object ParseText(string pText)
        {
            DateTime date;
            if (DateTime.TryParseExact(pText, Formats, CultureInfo.InvariantCulture, DateTimeStyles.None, out date)
                || DateTime.TryParse(pText, CultureInfo.CurrentCulture, DateTimeStyles.None, out date))
                return date.Date;
            throw new FormatException(pText);
        }
    }

    public class DecimalEdit : EditBase
    {
        public DecimalEdit() : base(new CField())
        {
            TextAlign = HorizontalAlignment.Right;
        }

        protected override string FormatValue(object pValue)
        {
            return Convert.ToDecimal(pValue).ToString("#,##0.##", CultureInfo.CurrentCulture);
        }

        protected override object ParseText(string pText)
        {
            string text = pText.Replace(" ", string.Empty).Replace("\u00A0", string.Empty);
            return decimal.Parse(text, NumberStyles.Number, CultureInfo.CurrentCulture);
        }
    }

    /// <summary>
    /// Shows a number with digit grouping, or ZeroString when it is zero.
    /// </summary>
    public class DecimalLabel : System.Windows.Forms.Label
    {
        public string ZeroString { get; set; }

        public override string Text
        {
            get { return base.Text; }
            set
            {
                decimal number;
                if (value != null && decimal.TryParse(value, NumberStyles.Number, CultureInfo.CurrentCulture, out number))
                    value = number == 0 && ZeroString != null ? ZeroString : number.ToString("#,##0.##", CultureInfo.CurrentCulture);
                base.Text = value;
            }
        }
    }

    public class CComboBox : ComboBox
    {
    }

    /// <summary>
    /// Picks how a text filter matches: beginning, containing, end or exact.
    /// </summary>
    public class FComboBox : ComboBox
    {
        public FComboBox()
        {
            DropDownStyle = ComboBoxStyle.DropDownList;
            Items.AddRange(new object[] { "Kezdete", "Tartalmazza", "Vége", "Egyezik" });
            SelectedIndex = 0;
        }

        public SqlFilter.FilterTypes FilterType
        {
            get { return SelectedIndex < 0 ? SqlFilter.FilterTypes.Begins : (SqlFilter.FilterTypes)SelectedIndex; }
        }
    }
}
