/*
 * Edits the list of photo file paths used by the slide show. The Load handler fills the list
 * through DataManager.LoadPhotoPath. New paths are added as rows from a multi-select file dialog.
 * Accepting writes the whole data set back with DataManager.SavePhotoPath, and rejecting rolls it
 * back in memory.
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
	/// A diavetítés fotóinak listája: felvétel fájlválasztóval, törlés.
	/// </summary>
	public class PhotosPathForm : DialogBase
	{
		private System.Windows.Forms.Panel panel1;
		private DataGridToolStrip dataGridToolStrip1;
		private CDataGrid Grid;
		private System.Windows.Forms.DataGridViewTextBoxColumn pathColumn;
		private System.Windows.Forms.ToolStripButton addPhotoBtn;
		private IdentityColumn idColumn;
		private System.Windows.Forms.BindingSource photoPathBindingSource;
		private PhotosPathDataSet photosPathDataSet;
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Konstruktor
		/// </summary>
		public PhotosPathForm()
		{
			InitializeComponent();
		}

		private void PhotosPathForm_Load(object sender, EventArgs e)
		{
			// The returned data set is kept in the field, and later adds, saves and rollbacks work
			// on it.
			photosPathDataSet = DataManager.LoadPhotoPath(photosPathDataSet);
		}

		private void addPhotoBtn_Click(object sender, EventArgs e)
		{
			OpenFileDialog dialog = new OpenFileDialog();
			dialog.Multiselect = true;
			dialog.Filter = "Képek|*.jpg;*.jpeg;*.png;*.bmp;*.gif";
			// Cancelling the file dialog adds nothing.
			if (dialog.ShowDialog(this) != DialogResult.OK) return;

			foreach (string fileName in dialog.FileNames)
			{
				PhotosPathDataSet.PhotoPathRow row = photosPathDataSet.PhotoPath.NewPhotoPathRow();
				// Each new id is one above the highest id among rows that are not deleted, or 1
				// when there are none. For example, ids 1 and 4 give 5, and two files picked
				// together get 5 and 6, because each row is added before the next id is computed.
				// Deleted rows are filtered out because reading their Id throws.
				row.Id = photosPathDataSet.PhotoPath.AsEnumerable()
					.Where(rr => rr.RowState != DataRowState.Deleted).Select(rr => rr.Id).DefaultIfEmpty(0).Max() + 1;
				row.Path = fileName;
				photosPathDataSet.PhotoPath.AddPhotoPathRow(row);
			}
		}

		#region overrides

		protected override void AcceptChanges()
		{
			DataManager.SavePhotoPath(photosPathDataSet);
		}

		protected override void RejectChanges()
		{
			photosPathDataSet.RejectChanges();
		}

		protected override bool HasChanges()
		{
			// Commits a pending grid edit so that HasChanges counts it.
			Developer.EndEditBinding(photoPathBindingSource);
			return photosPathDataSet.HasChanges();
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
			this.pathColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
			this.idColumn = new Cobra.Custom.IdentityColumn();
			this.photoPathBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.photosPathDataSet = new FamilyBudget.PhotosPathDataSet();
			this.panel1 = new System.Windows.Forms.Panel();
			this.dataGridToolStrip1 = new Cobra.Custom.DataGridToolStrip();
			this.addPhotoBtn = new System.Windows.Forms.ToolStripButton();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.Grid)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.photoPathBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.photosPathDataSet)).BeginInit();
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
            this.pathColumn,
            this.idColumn});
			this.Grid.DataSource = this.photoPathBindingSource;
			this.Grid.Dock = System.Windows.Forms.DockStyle.Fill;
			this.Grid.Location = new System.Drawing.Point(6, 0);
			this.Grid.MultiSelect = false;
			this.Grid.Name = "Grid";
			this.Grid.Size = new System.Drawing.Size(372, 264);
			this.Grid.TabIndex = 0;
			// 
			// pathColumn
			// 
			this.pathColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
			this.pathColumn.DataPropertyName = "Path";
			this.pathColumn.HeaderText = "Fotó";
			this.pathColumn.Name = "pathColumn";
			this.pathColumn.ReadOnly = true;
			// 
			// idColumn
			// 
			this.idColumn.DataPropertyName = "Id";
			this.idColumn.HeaderText = "Id";
			this.idColumn.Name = "idColumn";
			this.idColumn.Visible = false;
			this.idColumn.Width = 35;
			// 
			// photoPathBindingSource
			// 
			this.photoPathBindingSource.DataMember = "PhotoPath";
			this.photoPathBindingSource.DataSource = this.photosPathDataSet;
			// 
			// photosPathDataSet
			// 
			this.photosPathDataSet.DataSetName = "PhotosPathDataSet";
			this.photosPathDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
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
            this.addPhotoBtn});
			this.dataGridToolStrip1.Location = new System.Drawing.Point(6, 265);
			this.dataGridToolStrip1.Name = "dataGridToolStrip1";
			this.dataGridToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.dataGridToolStrip1.Size = new System.Drawing.Size(372, 25);
			this.dataGridToolStrip1.TabIndex = 2;
			this.dataGridToolStrip1.Text = "dataGridToolStrip1";
			// 
			// addPhotoBtn
			// 
			this.addPhotoBtn.Image = global::FamilyBudget.Properties.Resources.open;
			this.addPhotoBtn.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.addPhotoBtn.Name = "addPhotoBtn";
			this.addPhotoBtn.Size = new System.Drawing.Size(110, 22);
			this.addPhotoBtn.Text = "Fotók hozzáadása";
			this.addPhotoBtn.Click += new System.EventHandler(this.addPhotoBtn_Click);
			// 
			// PhotosPathForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(384, 390);
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "PhotosPathForm";
			this.Text = "Fotók";
			this.Load += new System.EventHandler(this.PhotosPathForm_Load);
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.DataPanel.PerformLayout();
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.Grid)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.photoPathBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.photosPathDataSet)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.dataGridToolStrip1)).EndInit();
			this.dataGridToolStrip1.ResumeLayout(false);
			this.dataGridToolStrip1.PerformLayout();
			this.ResumeLayout(false);

		}

		#endregion
	}
}
