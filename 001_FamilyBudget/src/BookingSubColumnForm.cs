/*
 * Edits the BookingSubColumnDataSet rows in a grid with no filter, so every row is shown. Load
 * fills the data set through DataManager.LoadSubColumn, and the toolbar button adds a row and
 * opens its name for editing. The DialogBase overrides reject unnamed rows, save through
 * DataManager.SaveSubColumn, discard edits or report pending changes.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Cobra.Base;
using Cobra.Custom;
using Cobra.Util;

namespace FamilyBudget
{
	/// <summary>
	/// Gyűjtő rovatok karbantartása: felvétel, átnevezés, törlés.
	/// </summary>
	public class BookingSubColumnForm : DialogBase
	{
		private System.Windows.Forms.Panel panel1;
		private DataGridToolStrip dataGridToolStrip1;
		private CDataGrid Grid;
		private System.Windows.Forms.DataGridViewTextBoxColumn nameColumn;
		private IdentityColumn idColumn;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
		private System.Windows.Forms.ToolStripButton newBtn;
		private System.Windows.Forms.BindingSource subColumnBindingSource;
		private BookingSubColumnDataSet bookingSubColumnDataSet;
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Konstruktor
		/// </summary>
		public BookingSubColumnForm()
		{
			InitializeComponent();
		}

		private void BookingSubColumnForm_Load(object sender, EventArgs e)
		{
			// The field takes whatever LoadSubColumn returns, and every later method works on that
			// object.
			bookingSubColumnDataSet = DataManager.LoadSubColumn(bookingSubColumnDataSet);
		}

		/// <summary>
		/// Új gyűjtő rovat a következő azonosítóval; a neve szerkeszthető.
		/// The grid's own new-row line is off: Mono's DataGridView fails when it commits it.
		/// </summary>
		private void newBtn_Click(object sender, EventArgs e)
		{
			BookingSubColumnDataSet.SubColumnRow row = bookingSubColumnDataSet.SubColumn.NewSubColumnRow();
			// Deleted rows are excluded, as their fields cannot be read; ids 1 and 4 give 5, and
			// an empty table gives 1.
			row.Id = bookingSubColumnDataSet.SubColumn.AsEnumerable()
				.Where(rr => rr.RowState != DataRowState.Deleted).Select(rr => rr.Id).DefaultIfEmpty(0).Max() + 1;
			// Added before the grid lookup below, which searches the binding source for it.
			bookingSubColumnDataSet.SubColumn.AddSubColumnRow(row);

			Grid.Focus();
			// Find's index in the binding source serves as the grid row index.
			Grid.CurrentCell = Grid.Rows[subColumnBindingSource.Find("Id", row.Id)].Cells[nameColumn.Index];
			Grid.BeginEdit(true);
		}

		#region overrides

		/// <summary>
		/// Névtelen gyűjtő rovat nem menthető.
		/// </summary>
		protected override void OnPreValidate()
		{
			Developer.EndEditBinding(subColumnBindingSource);
			foreach (BookingSubColumnDataSet.SubColumnRow row in bookingSubColumnDataSet.SubColumn.Rows)
			{
				// Whitespace-only names count as empty; deleted rows are skipped.
				if (row.RowState != DataRowState.Deleted && (row.IsNameNull() || row.Name.Trim().Length == 0))
				{
					throw new InvalidValueException(CMessageBox.MsgErrNotNull);
				}
			}
		}

		protected override void AcceptChanges()
		{
			// Passes the whole data set to DataManager.
			DataManager.SaveSubColumn(bookingSubColumnDataSet);
		}

		protected override void RejectChanges()
		{
			// Undoes added, edited and deleted rows since the last accept.
			bookingSubColumnDataSet.RejectChanges();
		}

		protected override bool HasChanges()
		{
			Developer.EndEditBinding(subColumnBindingSource);
			return bookingSubColumnDataSet.HasChanges();
		}
		#endregion

		/// <summary>Clean up any resources being used.</summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		/// <summary> Required method for Designer support - do not modify
		/// the contents of this method with the code editor.</summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			this.Grid = new Cobra.Custom.CDataGrid();
			this.nameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.idColumn = new Cobra.Custom.IdentityColumn();
			this.subColumnBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.bookingSubColumnDataSet = new FamilyBudget.BookingSubColumnDataSet();
			this.panel1 = new System.Windows.Forms.Panel();
			this.dataGridToolStrip1 = new Cobra.Custom.DataGridToolStrip();
			this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.newBtn = new System.Windows.Forms.ToolStripButton();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.Grid)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.bookingSubColumnDataSet)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dataGridToolStrip1)).BeginInit();
			this.dataGridToolStrip1.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 296);
			this.FunctionPanel.Size = new System.Drawing.Size(384, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.Grid);
			this.DataPanel.Controls.Add(this.panel1);
			this.DataPanel.Controls.Add(this.dataGridToolStrip1);
			this.DataPanel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
			this.DataPanel.Size = new System.Drawing.Size(384, 296);
			// 
			// ButtonsPanel
			// 
			this.ButtonsPanel.Location = new System.Drawing.Point(197, 1);
			// 
			// FunctionSeparatorPanel
			// 
			this.FunctionSeparatorPanel.Size = new System.Drawing.Size(384, 1);
			// 
			// MainPanel
			// 
			this.MainPanel.Size = new System.Drawing.Size(384, 335);
			// 
			// Grid
			// 
			dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
			this.Grid.AllowUserToAddRows = false;
			this.Grid.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
			this.Grid.AutoGenerateColumns = false;
			this.Grid.BackgroundColor = System.Drawing.Color.White;
			this.Grid.BorderStyle = System.Windows.Forms.BorderStyle.None;
			dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle2.Font = new System.Drawing.Font("Tahoma", 8.25F);
			dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			this.Grid.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
			this.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.Grid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.nameColumn,
            this.idColumn});
			this.Grid.DataSource = this.subColumnBindingSource;
			this.Grid.Dock = System.Windows.Forms.DockStyle.Fill;
			this.Grid.Location = new System.Drawing.Point(6, 0);
			this.Grid.MultiSelect = false;
			this.Grid.Name = "Grid";
			this.Grid.Size = new System.Drawing.Size(372, 264);
			this.Grid.TabIndex = 0;
			// 
			// nameColumn
			// 
			this.nameColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.nameColumn.DataPropertyName = "Name";
			this.nameColumn.HeaderText = "Gyűjtő rovat";
			this.nameColumn.Name = "nameColumn";
			// 
			// idColumn
			// 
			this.idColumn.DataPropertyName = "Id";
			this.idColumn.HeaderText = "Id";
			this.idColumn.Name = "idColumn";
			this.idColumn.Visible = false;
			this.idColumn.Width = 35;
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
			// panel1
			// 
			this.panel1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
			this.panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel1.Location = new System.Drawing.Point(6, 264);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(372, 1);
			this.panel1.TabIndex = 1;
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
            this.newBtn});
			this.dataGridToolStrip1.Location = new System.Drawing.Point(6, 265);
			this.dataGridToolStrip1.Name = "dataGridToolStrip1";
			this.dataGridToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.dataGridToolStrip1.Size = new System.Drawing.Size(372, 25);
			this.dataGridToolStrip1.TabIndex = 2;
			this.dataGridToolStrip1.Text = "dataGridToolStrip1";
			// 
			// toolStripSeparator1
			// 
			this.toolStripSeparator1.Name = "toolStripSeparator1";
			this.toolStripSeparator1.Size = new System.Drawing.Size(6, 25);
			// 
			// newBtn
			// 
			this.newBtn.Image = global::FamilyBudget.Properties.Resources.gear;
			this.newBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.newBtn.Name = "newBtn";
			this.newBtn.Size = new System.Drawing.Size(110, 22);
			this.newBtn.Text = "Új gyűjtő rovat";
			this.newBtn.Click += new System.EventHandler(this.newBtn_Click);
			// 
			// BookingSubColumnForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(384, 390);
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "BookingSubColumnForm";
			this.Text = "Gyűjtő rovatok";
			this.Load += new System.EventHandler(this.BookingSubColumnForm_Load);
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.DataPanel.PerformLayout();
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.Grid)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.subColumnBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.bookingSubColumnDataSet)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dataGridToolStrip1)).EndInit();
			this.dataGridToolStrip1.ResumeLayout(false);
			this.dataGridToolStrip1.PerformLayout();
			this.ResumeLayout(false);

		}

		#endregion
	}
}
