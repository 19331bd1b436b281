/*
 * Lets the user keep a list of named budget locations (name, database folder, backup folder,
 * hidden id) in a grid bound to the DataPath table of a typed data set, stored as an XML file with
 * schema in the DataManager.unBuiltInPath folder. On load the table is filled from that file, or,
 * if the file is missing, seeded with one row pointing at that folder. Folder cells are filled by
 * a folder browser opened from each path column's lookup event. On accept, UpdateAll numbers new
 * rows and rewrites the file, and the grid's current row then sets DataManager.CurrentDataPath and
 * DatapathName. Before validation, a grid row count above 2 without a licence raises an error.
 */
using System.IO;
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Linq;

using Cobra.Base;
using Cobra.Util;
using Cobra.Custom;
using Cobra.Profile;

namespace FamilyBudget {
    public class DataPathDialog : Cobra.Base.DialogBase {
		private System.Windows.Forms.Panel explanationPanel;
		private System.Windows.Forms.Label explanationLabel;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label3;
		private System.Windows.Forms.Panel panel4;
		private DataManagerDataSet dataManagerDataSet;
		private System.Windows.Forms.BindingSource dataPathBindingSource;
		private Cobra.Custom.DataGridToolStrip dataGridToolStrip1;
		private Cobra.Custom.CDataGrid Grid;
		private System.Windows.Forms.TabControl tabControl1;
		private System.Windows.Forms.TabPage pathPage;
		private System.Windows.Forms.TabPage descrptionPage;
		private System.Windows.Forms.DataGridViewTextBoxColumn nameColumn;
		private Cobra.Custom.TextColumn databasePathColumn;
		private Cobra.Custom.TextColumn backupPathColumn;
		private Cobra.Custom.IdentityColumn idColumn;
		/// <summary>
		/// Set by AcceptChanges to the chosen row's name, or to an empty string when no saved row
		/// is current.
		/// </summary>
		private string datapathName;
		public string DatapathName
		{
		    get => datapathName;
		    set => datapathName = value;
		}

		#region Construtor and Destructor

		/// <summary>
		/// Konstruktor.
		/// </summary>
		public DataPathDialog() {

			InitializeComponent();
			databasePathColumn.ColumnLookup += new Cobra.Custom.TextColumn.ColumnLookupHandler(databasePathColumn_ColumnLookup);
			backupPathColumn.ColumnLookup += new Cobra.Custom.TextColumn.ColumnLookupHandler(backupPathColumn_ColumnLookup);
		}

		private System.ComponentModel.IContainer components = null;
		#endregion

		#region Form Controll events
		private void DataPathDialog_Load(object sender, System.EventArgs e) {
			DataManagerDataSet.DataPathRow row=null;
			string fileName = DataManager.unBuiltInPath + @"\DataPath.xml";
			// Any failure while reading or writing is ignored, and the dialog opens with whatever
			// the table holds.
			try
			{
				if (File.Exists(fileName))
				{
					StreamReader r = new StreamReader(fileName);
					string xud = r.ReadToEnd();
					r.Close();

					// Clearing first keeps rows already in the table from mixing with the rows
					// read from the file.
					this.dataManagerDataSet.DataPath.Clear();
					PluginParam.ReadXml(this.dataManagerDataSet, xud);
					if (this.dataManagerDataSet.DataPath.Rows.Count > 0)
					{
						row = this.dataManagerDataSet.DataPath.Rows[0] as DataManagerDataSet.DataPathRow;
					}
				}
				else
				{
					row = this.dataManagerDataSet.DataPath.NewDataPathRow();
					row.DatabasePath = DataManager.unBuiltInPath;
					row.Name = "Lokális";
					this.dataManagerDataSet.DataPath.AddDataPathRow(row);
				}
				// The file is written in both branches, so a missing file is created with the
				// seeded row and the schema.
				StringWriter writer = new StringWriter();
				this.dataManagerDataSet.WriteXml(writer, XmlWriteMode.WriteSchema);
				File.WriteAllText(fileName, writer.ToString());
			}
			catch 
			{ }
			
			// With empty-string defaults, rows added through the grid start with empty text
			// instead of DBNull.
			this.dataManagerDataSet.DataPath.NameColumn.DefaultValue = string.Empty;
			this.dataManagerDataSet.DataPath.DatabasePathColumn.DefaultValue = string.Empty;
			this.dataManagerDataSet.DataPath.BackupPathColumn.DefaultValue = string.Empty;
		}

		protected override void OnPreValidate()
		{
			// Több adatbázis kezeléséhez licenc szükséges
			if (!DataManager.IsLicenc && Grid.RowCount > 2)
			{
				throw new InvalidValueException("Több adatbázis kezeléséhez licenc szükséges!");
			}
		}

		#endregion

		#region Control events 
		#region Dialog control events

        private void databasePathColumn_ColumnLookup(int ColumnIndex, int RowIndex, EditBase Sender)
        {
            System.Windows.Forms.FolderBrowserDialog dialog1 = new System.Windows.Forms.FolderBrowserDialog();
            // A cell that already holds a path opens the browser at that folder, and an empty cell
            // opens it at its default location.
            if (this.Grid.CurrentCell.Value.ToString().Length > 0)
                dialog1.SelectedPath = this.Grid.CurrentCell.Value.ToString();
            if (dialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
            {
                this.Grid.CurrentCell.Value = dialog1.SelectedPath;
                // Ending the binding edit copies the chosen path from the cell into the bound
                // DataPath row at once.
                Developer.EndEditBinding(this.dataPathBindingSource);
            };
        }

        /// <summary>
        /// Works like the database path lookup, but for the backup folder cell.
        /// </summary>
        private void backupPathColumn_ColumnLookup(int ColumnIndex, int RowIndex, EditBase Sender)
        {
            System.Windows.Forms.FolderBrowserDialog dialog1 = new System.Windows.Forms.FolderBrowserDialog();
            if (this.Grid.CurrentCell.Value.ToString().Length > 0)
                dialog1.SelectedPath = this.Grid.CurrentCell.Value.ToString();
            if (dialog1.ShowDialog(this) == System.Windows.Forms.DialogResult.OK)
            {
                this.Grid.CurrentCell.Value = dialog1.SelectedPath;
                Developer.EndEditBinding(this.dataPathBindingSource);
            };
        }
		#endregion


		#endregion

		#region Control events called functions
		protected override void AcceptChanges()
		{
			UpdateAll();
			// When no row is current, or only the new-row placeholder is selected, it falls back
			// to the built-in folder with an empty name.
			if (this.Grid.CurrentRow == null || this.Grid.CurrentRow.IsNewRow)
			{
				DataManager.CurrentDataPath = DataManager.unBuiltInPath;
                this.DatapathName = string.Empty;
            }
			else
            {
				DataManager.CurrentDataPath = this.Grid.CurrentRow.Cells[this.databasePathColumn.Index].Value.ToString();
				this.DatapathName = this.Grid.CurrentRow.Cells[this.nameColumn.Index].Value.ToString();
			}
				

		}

		protected void UpdateAll()
		{
			#region Controll process
			 // A cell still being edited is committed first, so its value is included when ids are
			 // assigned and the file is written.
			 Cobra.Util.Developer.EndEditBinding(dataPathBindingSource);
			var ids = (from row in this.dataManagerDataSet.DataPath.AsEnumerable() select row.Id).Distinct().ToList();
			// For example, ids {1, 3, -1} give nextId 4, so the row with -1 becomes 4. On an empty
			// table, DefaultIfEmpty(0) makes the first id 1.
			int nextId = ids.DefaultIfEmpty(0).Max() + 1;
			foreach (DataManagerDataSet.DataPathRow row in this.dataManagerDataSet.DataPath.Rows)
			{
				if (row.Id < 1)
				{
					row.Id = nextId;
					nextId++;

				}
			}
			string fileName = DataManager.unBuiltInPath + @"\DataPath.xml";
			StringWriter writer = new StringWriter();
			this.dataManagerDataSet.WriteXml(writer, XmlWriteMode.WriteSchema);
			try
			{
				File.WriteAllText(fileName, writer.ToString());
			}
			catch (System.Exception ex)
			{
				// Unlike the load path, a write failure here is passed on to the caller, wrapped
				// with the original exception.
				throw new Exception("Adatmentési hiba!", ex);
			}

			#endregion
		}

		protected override void RejectChanges()
		{
			// Only the in-memory rows revert, and the XML file keeps whatever UpdateAll last
			// wrote.
			this.dataManagerDataSet.RejectChanges();
		}

		protected override bool HasChanges()
		{
			// Reports changes unconditionally, whether or not anything was edited.
			return true;
		}
		#endregion

		#region Control events calls
		private void explanationLabel_Click(object sender, System.EventArgs e)
		{

		}
		#endregion

		#region Clean up any resources being used.
		protected override void Dispose( bool disposing ) {
			if( disposing ) {
				if(components != null) {
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}
		#endregion
		#region Windows Form Designer generated code
		/// <summary>
		/// AutoGenerateColumns is off, so the grid shows only the four declared columns, bound to
		/// the DataPath member through dataPathBindingSource, with the id column hidden.
		/// </summary>
		private void InitializeComponent() {
			this.components = new System.ComponentModel.Container();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
			System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(DataPathDialog));
			this.Grid = new Cobra.Custom.CDataGrid();
			this.nameColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.databasePathColumn = new Cobra.Custom.TextColumn();
			this.backupPathColumn = new Cobra.Custom.TextColumn();
			this.idColumn = new Cobra.Custom.IdentityColumn();
			this.dataPathBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.dataManagerDataSet = new FamilyBudget.DataManagerDataSet();
			this.panel4 = new System.Windows.Forms.Panel();
			this.dataGridToolStrip1 = new Cobra.Custom.DataGridToolStrip();
			this.explanationPanel = new System.Windows.Forms.Panel();
			this.explanationLabel = new System.Windows.Forms.Label();
			this.label2 = new System.Windows.Forms.Label();
			this.label3 = new System.Windows.Forms.Label();
			this.tabControl1 = new System.Windows.Forms.TabControl();
			this.pathPage = new System.Windows.Forms.TabPage();
			this.descrptionPage = new System.Windows.Forms.TabPage();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.Grid)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dataPathBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dataManagerDataSet)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.dataGridToolStrip1)).BeginInit();
			this.explanationPanel.SuspendLayout();
			this.tabControl1.SuspendLayout();
			this.pathPage.SuspendLayout();
			this.descrptionPage.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 334);
			this.FunctionPanel.Size = new System.Drawing.Size(684, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.tabControl1);
			this.DataPanel.Size = new System.Drawing.Size(684, 334);
			// 
			// ButtonsPanel
			// 
			this.ButtonsPanel.Location = new System.Drawing.Point(497, 1);
			// 
			// FunctionSeparatorPanel
			// 
			this.FunctionSeparatorPanel.Size = new System.Drawing.Size(684, 1);
			// 
			// MainPanel
			// 
			this.MainPanel.Size = new System.Drawing.Size(684, 373);
			// 
			// Grid
			// 
			dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
			this.Grid.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
			this.Grid.AutoGenerateColumns = false;
			this.Grid.BackgroundColor = System.Drawing.Color.White;
			this.Grid.BorderStyle = System.Windows.Forms.BorderStyle.None;
			dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
			dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
			dataGridViewCellStyle2.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
			dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
			dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
			this.Grid.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
			this.Grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
			this.Grid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.nameColumn,
            this.databasePathColumn,
            this.backupPathColumn,
            this.idColumn});
			this.Grid.DataSource = this.dataPathBindingSource;
			this.Grid.Dock = System.Windows.Forms.DockStyle.Fill;
			this.Grid.Location = new System.Drawing.Point(3, 3);
			this.Grid.MultiSelect = false;
			this.Grid.Name = "Grid";
			this.Grid.Size = new System.Drawing.Size(670, 276);
			this.Grid.TabIndex = 110;
			// 
			// nameColumn
			// 
			this.nameColumn.DataPropertyName = "Name";
			this.nameColumn.HeaderText = "Költségvetés neve";
			this.nameColumn.Name = "nameColumn";
			this.nameColumn.Width = 125;
			// 
			// databasePathColumn
			// 
			this.databasePathColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
			this.databasePathColumn.DataPropertyName = "DatabasePath";
			this.databasePathColumn.HeaderText = "Költségvetés-fájlok (XML) tárolásának helye";
			this.databasePathColumn.Name = "databasePathColumn";
			this.databasePathColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			this.databasePathColumn.Width = 250;
			// 
			// backupPathColumn
			// 
			this.backupPathColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.backupPathColumn.DataPropertyName = "BackupPath";
			this.backupPathColumn.HeaderText = "Költségvetés-fájlok (XML) mentési helye";
			this.backupPathColumn.Name = "backupPathColumn";
			this.backupPathColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			// 
			// idColumn
			// 
			this.idColumn.DataPropertyName = "Id";
			dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight;
			this.idColumn.DefaultCellStyle = dataGridViewCellStyle3;
			this.idColumn.HeaderText = "Id";
			this.idColumn.Name = "idColumn";
			this.idColumn.Resizable = System.Windows.Forms.DataGridViewTriState.True;
			this.idColumn.Visible = false;
			this.idColumn.Width = 35;
			// 
			// dataPathBindingSource
			// 
			this.dataPathBindingSource.DataMember = "DataPath";
			this.dataPathBindingSource.DataSource = this.dataManagerDataSet;
			// 
			// dataManagerDataSet
			// 
			this.dataManagerDataSet.DataSetName = "DataManagerDataSet";
			this.dataManagerDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
			// 
			// panel4
			// 
			this.panel4.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(168)))), ((int)(((byte)(175)))), ((int)(((byte)(150)))));
			this.panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.panel4.Location = new System.Drawing.Point(3, 279);
			this.panel4.Name = "panel4";
			this.panel4.Size = new System.Drawing.Size(670, 1);
			this.panel4.TabIndex = 107;
			// 
			// dataGridToolStrip1
			// 
			this.dataGridToolStrip1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(249)))), ((int)(((byte)(247)))), ((int)(((byte)(242)))));
			this.dataGridToolStrip1.DataGrid = this.Grid;
			this.dataGridToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.dataGridToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
			this.dataGridToolStrip1.Location = new System.Drawing.Point(3, 280);
			this.dataGridToolStrip1.Name = "dataGridToolStrip1";
			this.dataGridToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.dataGridToolStrip1.Size = new System.Drawing.Size(670, 25);
			this.dataGridToolStrip1.TabIndex = 109;
			this.dataGridToolStrip1.Text = "dataGridToolStrip1";
			// 
			// explanationPanel
			// 
			this.explanationPanel.Controls.Add(this.explanationLabel);
			this.explanationPanel.Controls.Add(this.label2);
			this.explanationPanel.Controls.Add(this.label3);
			this.explanationPanel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.explanationPanel.Location = new System.Drawing.Point(3, 3);
			this.explanationPanel.Name = "explanationPanel";
			this.explanationPanel.Size = new System.Drawing.Size(670, 302);
			this.explanationPanel.TabIndex = 105;
			// 
			// explanationLabel
			// 
			this.explanationLabel.Dock = System.Windows.Forms.DockStyle.Fill;
			this.explanationLabel.Location = new System.Drawing.Point(0, 15);
			this.explanationLabel.Name = "explanationLabel";
			this.explanationLabel.Size = new System.Drawing.Size(670, 287);
			this.explanationLabel.TabIndex = 104;
			this.explanationLabel.Text = resources.GetString("explanationLabel.Text");
			this.explanationLabel.Click += new System.EventHandler(this.explanationLabel_Click);
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.Dock = System.Windows.Forms.DockStyle.Left;
			this.label2.Location = new System.Drawing.Point(0, 15);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(0, 13);
			this.label2.TabIndex = 105;
			// 
			// label3
			// 
			this.label3.Dock = System.Windows.Forms.DockStyle.Top;
			this.label3.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(238)));
			this.label3.Location = new System.Drawing.Point(0, 0);
			this.label3.Name = "label3";
			this.label3.Size = new System.Drawing.Size(670, 15);
			this.label3.TabIndex = 106;
			// 
			// tabControl1
			// 
			this.tabControl1.Controls.Add(this.pathPage);
			this.tabControl1.Controls.Add(this.descrptionPage);
			this.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.tabControl1.Location = new System.Drawing.Point(0, 0);
			this.tabControl1.Name = "tabControl1";
			this.tabControl1.SelectedIndex = 0;
			this.tabControl1.Size = new System.Drawing.Size(684, 334);
			this.tabControl1.TabIndex = 111;
			// 
			// pathPage
			// 
			this.pathPage.Controls.Add(this.Grid);
			this.pathPage.Controls.Add(this.panel4);
			this.pathPage.Controls.Add(this.dataGridToolStrip1);
			this.pathPage.Location = new System.Drawing.Point(4, 22);
			this.pathPage.Name = "pathPage";
			this.pathPage.Padding = new System.Windows.Forms.Padding(3);
			this.pathPage.Size = new System.Drawing.Size(676, 308);
			this.pathPage.TabIndex = 0;
			this.pathPage.Text = "Kezelt költségvetések";
			this.pathPage.UseVisualStyleBackColor = true;
			// 
			// descrptionPage
			// 
			this.descrptionPage.Controls.Add(this.explanationPanel);
			this.descrptionPage.Location = new System.Drawing.Point(4, 22);
			this.descrptionPage.Name = "descrptionPage";
			this.descrptionPage.Padding = new System.Windows.Forms.Padding(3);
			this.descrptionPage.Size = new System.Drawing.Size(676, 308);
			this.descrptionPage.TabIndex = 1;
			this.descrptionPage.Text = "Magyarázat";
			this.descrptionPage.UseVisualStyleBackColor = true;
			// 
			// DataPathDialog
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(684, 428);
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "DataPathDialog";
			this.Text = "Költségvetések kiválasztása és mentése";
			this.Load += new System.EventHandler(this.DataPathDialog_Load);
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.Grid)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dataPathBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dataManagerDataSet)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dataGridToolStrip1)).EndInit();
			this.explanationPanel.ResumeLayout(false);
			this.explanationPanel.PerformLayout();
			this.tabControl1.ResumeLayout(false);
			this.pathPage.ResumeLayout(false);
			this.pathPage.PerformLayout();
			this.descrptionPage.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion
	}
}
