/*
 * Records one expected one-off income or expense as a single row in a typed data set that is bound
 * to most of the edit controls. The Load handler fills the side combo and adds one blank row.
 * Date, side, partner and note reach that row through the binding source. The amount edit is not
 * bound and is copied into the row only in AcceptChanges. The DialogBase overrides check the
 * required fields, report changes, and either save the row through DataManager.SaveExpectedRow or
 * roll the data set back.
 */
using System;
using Cobra.Base;
using Cobra.Util;
using Cobra.Custom;

namespace FamilyBudget {
	/// <summary>
	/// Várható egyszeri bevétel vagy kiadás rögzítése.
	/// </summary>
	public class ExpectedDialog : DialogBase {
		private System.Windows.Forms.GroupBox groupBox;
		private System.Windows.Forms.BindingSource expectedBindingSource;
		private ExpectedDialogDataSet expectedDialogDataSet;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.TextBox partnerTextBox;
		private Cobra.Custom.DecimalEdit amountDecimalEdit;
		private System.Windows.Forms.Label amountLabel;
		private System.Windows.Forms.Label sidelabel;
		private System.Windows.Forms.TextBox noteTextBox;
		private Cobra.Custom.CComboBox sideCombo;
		private System.Windows.Forms.Label noteLabel;
		private Cobra.Custom.DateEdit dateEdit;
		private System.Windows.Forms.Label dateLabel;
		/// <summary>
		/// The single row this dialog edits. It stays null until the Load handler creates it, so
		/// AcceptChanges relies on Load having run.
		/// </summary>
		private ExpectedDialogDataSet.ExpectedRow crow = null;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Konstruktor
		/// </summary>
		public ExpectedDialog() {
			InitializeComponent();
		}

		private void ExpectedDialog_Load(object sender, System.EventArgs e) {
			sideCombo.DataSource = FamilyBudgetEnums.Sides.Names;
			sideCombo.ValueMember = FamilyBudgetEnums.Sides.ValueMember;
			sideCombo.DisplayMember = FamilyBudgetEnums.Sides.DisplayMember;
			// Index -1 leaves no side selected, so OnPreValidate rejects the dialog until the user
			// picks one.
			sideCombo.SelectedIndex = -1;

			crow = expectedDialogDataSet.Expected.NewExpectedRow();
			// Id -1 marks a row that is not stored yet; both amounts start at 0 so the side not
			// chosen stays 0 after saving.
			crow.Id = -1;
			crow.Date = DateTime.Today;
			crow.AmountIn = 0;
			crow.AmountOut = 0;
			crow.Note = string.Empty;
			// Adding the row gives the binding source a current item for the bound controls.
			// Because the row stays in Added state, HasChanges reports true even before any edit.
			expectedDialogDataSet.Expected.AddExpectedRow(crow);
		}

		/// <summary>
		/// Dialógus megjelenítése után,
		/// a keretes szerkesztő panel első beviteli mezőjére állunk.
		/// </summary>
		private void ExpectedDialog_Shown(object sender, EventArgs e) {
			sideCombo.Focus();
		}

		#region Mező validálás

		/// <summary>
		/// Kötelezően kitöltendő mezők és alapérték ellenőrzés, formátumellenőrzés, stb.
		/// </summary>
		protected override void OnPreValidate() {
			// Date, side, amount and partner are required; the note may stay empty.
			if (dateEdit.DataField.IsNull || sideCombo.SelectedValue == null
				|| amountDecimalEdit.DataField.IsNull || partnerTextBox.TextLength == 0) {
				throw new InvalidValueException(CMessageBox.MsgErrNotNull);
			}
		}
		#endregion


		#region Módosítás véglegesítése, elvetése

		/// <summary>
		/// Módosított módosítások rögzítése.
		/// </summary>
		protected override void AcceptChanges() {
			// Side value 1 stores the amount as income, and any other value stores it as expense.
			// For example, side 1 with 5000 gives AmountIn 5000 and AmountOut 0.
			if ((int)sideCombo.SelectedValue == 1) {
				crow.AmountIn = (decimal)amountDecimalEdit.Value;
			} else
				crow.AmountOut = (decimal)amountDecimalEdit.Value;

			DataManager.SaveExpectedRow(crow);
		}

		/// <summary>
		/// Módosítások elvetése.
		/// A később hozzáadott rekordok törlődnek a rekordkészletből.
		/// </summary>
		protected override void RejectChanges() {
			// Rolling back removes the row added in Load, since it was never accepted.
			expectedDialogDataSet.RejectChanges();
		}

		/// <summary>
		/// Vizsgálat arról, hogy történt-e módosítás a kötelező mezőkön, vagy sem.
		/// </summary>
		/// <returns>Igaz, ha módosítottak a rekordon.</returns>
		protected override bool HasChanges() {
			// Ends a pending control edit first, so a value still being typed counts as a change.
			Developer.EndEditBinding(expectedBindingSource);
			return expectedDialogDataSet.HasChanges();
		}
		#endregion

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose(bool disposing) {
			if (disposing) {
				if (components != null) {
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		#region Windows Form Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent() {
			this.components = new System.ComponentModel.Container();
			this.dateLabel = new System.Windows.Forms.Label();
			this.dateEdit = new Cobra.Custom.DateEdit();
			this.expectedBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.expectedDialogDataSet = new FamilyBudget.ExpectedDialogDataSet();
			this.noteLabel = new System.Windows.Forms.Label();
			this.sideCombo = new Cobra.Custom.CComboBox();
			this.noteTextBox = new System.Windows.Forms.TextBox();
			this.sidelabel = new System.Windows.Forms.Label();
			this.amountLabel = new System.Windows.Forms.Label();
			this.amountDecimalEdit = new Cobra.Custom.DecimalEdit();
			this.partnerTextBox = new System.Windows.Forms.TextBox();
			this.groupBox = new System.Windows.Forms.GroupBox();
			this.label1 = new System.Windows.Forms.Label();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.expectedBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.expectedDialogDataSet)).BeginInit();
			this.groupBox.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 206);
			this.FunctionPanel.Size = new System.Drawing.Size(446, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.groupBox);
			this.DataPanel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
			this.DataPanel.Size = new System.Drawing.Size(446, 206);
			// 
			// ButtonsPanel
			// 
			this.ButtonsPanel.Location = new System.Drawing.Point(259, 1);
			// 
			// FunctionSeparatorPanel
			// 
			this.FunctionSeparatorPanel.Size = new System.Drawing.Size(446, 1);
			// 
			// MainPanel
			// 
			this.MainPanel.Size = new System.Drawing.Size(446, 245);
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
			// dateEdit
			// 
			this.dateEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.dateEdit.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.expectedBindingSource, "Date", true));
			this.dateEdit.Location = new System.Drawing.Point(112, 14);
			this.dateEdit.Name = "dateEdit";
			this.dateEdit.Size = new System.Drawing.Size(80, 21);
			this.dateEdit.TabIndex = 0;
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
			// noteLabel
			// 
			this.noteLabel.AutoSize = true;
			this.noteLabel.Location = new System.Drawing.Point(7, 126);
			this.noteLabel.Name = "noteLabel";
			this.noteLabel.Size = new System.Drawing.Size(68, 13);
			this.noteLabel.TabIndex = 2;
			this.noteLabel.Text = "Megjegyzés:";
			// 
			// sideCombo
			// 
			this.sideCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.sideCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
			this.sideCombo.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.expectedBindingSource, "Side", true));
			this.sideCombo.DisplayMember = "Name";
			this.sideCombo.FormattingEnabled = true;
			this.sideCombo.Location = new System.Drawing.Point(112, 41);
			this.sideCombo.Name = "sideCombo";
			this.sideCombo.Size = new System.Drawing.Size(121, 21);
			this.sideCombo.TabIndex = 1;
			this.sideCombo.ValueMember = "Id";
			// 
			// noteTextBox
			// 
			this.noteTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.expectedBindingSource, "Note", true));
			this.noteTextBox.Location = new System.Drawing.Point(112, 123);
			this.noteTextBox.Multiline = true;
			this.noteTextBox.Name = "noteTextBox";
			this.noteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.noteTextBox.Size = new System.Drawing.Size(316, 69);
			this.noteTextBox.TabIndex = 4;
			// 
			// sidelabel
			// 
			this.sidelabel.AutoSize = true;
			this.sidelabel.Location = new System.Drawing.Point(7, 44);
			this.sidelabel.Name = "sidelabel";
			this.sidelabel.Size = new System.Drawing.Size(43, 13);
			this.sidelabel.TabIndex = 103;
			this.sidelabel.Text = "Irány:*";
			// 
			// amountLabel
			// 
			this.amountLabel.AutoSize = true;
			this.amountLabel.Location = new System.Drawing.Point(7, 100);
			this.amountLabel.Name = "amountLabel";
			this.amountLabel.Size = new System.Drawing.Size(52, 13);
			this.amountLabel.TabIndex = 104;
			this.amountLabel.Text = "Összeg:*";
			// 
			// amountDecimalEdit
			// 
			this.amountDecimalEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.amountDecimalEdit.Location = new System.Drawing.Point(112, 96);
			this.amountDecimalEdit.Name = "amountDecimalEdit";
			this.amountDecimalEdit.Size = new System.Drawing.Size(80, 21);
			this.amountDecimalEdit.TabIndex = 3;
			// 
			// partnerTextBox
			// 
			this.partnerTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.expectedBindingSource, "Partner", true));
			this.partnerTextBox.Location = new System.Drawing.Point(112, 69);
			this.partnerTextBox.Name = "partnerTextBox";
			this.partnerTextBox.Size = new System.Drawing.Size(316, 21);
			this.partnerTextBox.TabIndex = 2;
			// 
			// groupBox
			// 
			this.groupBox.Controls.Add(this.label1);
			this.groupBox.Controls.Add(this.partnerTextBox);
			this.groupBox.Controls.Add(this.amountDecimalEdit);
			this.groupBox.Controls.Add(this.amountLabel);
			this.groupBox.Controls.Add(this.sidelabel);
			this.groupBox.Controls.Add(this.noteTextBox);
			this.groupBox.Controls.Add(this.sideCombo);
			this.groupBox.Controls.Add(this.noteLabel);
			this.groupBox.Controls.Add(this.dateEdit);
			this.groupBox.Controls.Add(this.dateLabel);
			this.groupBox.Dock = System.Windows.Forms.DockStyle.Fill;
			this.groupBox.Location = new System.Drawing.Point(6, 0);
			this.groupBox.Name = "groupBox";
			this.groupBox.Size = new System.Drawing.Size(434, 200);
			this.groupBox.TabIndex = 0;
			this.groupBox.TabStop = false;
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(7, 72);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(99, 13);
			this.label1.TabIndex = 107;
			this.label1.Text = "Megnevezés:*";
			// 
			// ExpectedDialog
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(446, 300);
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "ExpectedDialog";
			this.Text = "Várható tétel";
			this.Load += new System.EventHandler(this.ExpectedDialog_Load);
			this.Shown += new System.EventHandler(this.ExpectedDialog_Shown);
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.expectedBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.expectedDialogDataSet)).EndInit();
			this.groupBox.ResumeLayout(false);
			this.groupBox.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion
	}
}
