/*
 * Dialog for entering one loan record. On load it fills the direction combo and adds a single new
 * row to its local data set, which the bound editors then edit. Before saving, required fields are
 * checked. Accepting copies the unbound amount into AmountIn or AmountOut, depending on the chosen
 * direction, and saves the row through DataManager; rejecting rolls the data set back.
 */
using System;
using Cobra.Base;
using Cobra.Util;
using Cobra.Custom;

namespace FamilyBudget {
	/// <summary>
	/// Summary description for LoanDialog.
	/// </summary>
	public class LoanDialog : DialogBase {
		private System.Windows.Forms.GroupBox groupBox;
		private Cobra.Custom.DateEdit deadlineDateEdit;
		private System.Windows.Forms.BindingSource loanBindingSource;
		private LoanDialogDataSet loanDialogDataSet;
		private System.Windows.Forms.Label label2;
		private System.Windows.Forms.Label label1;
		private System.Windows.Forms.TextBox partnerTextBox;
		/// <summary>
		/// This editor has no data binding, so its value reaches the row only through
		/// AcceptChanges.
		/// </summary>
		private Cobra.Custom.DecimalEdit amountDecimalEdit;
		private System.Windows.Forms.Label amountLabel;
		private System.Windows.Forms.Label sidelabel;
		private System.Windows.Forms.TextBox noteTextBox;
		private Cobra.Custom.CComboBox sideCombo;
		private System.Windows.Forms.Label noteLabel;
		private Cobra.Custom.DateEdit dateEdit;
		private System.Windows.Forms.Label dateLabel;
		/// <summary>
		/// The row being edited; it stays null until the Load handler creates it, and AcceptChanges
		/// depends on it.
		/// </summary>
		private LoanDialogDataSet.LoanRow crow = null;
		/// <summary>
		/// Default date for the new row.
		/// </summary>
		private DateTime mDate = DateTime.Today;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Konstruktor
		/// </summary>
		public LoanDialog() {
			InitializeComponent();
		}

		private void LoanDialod_Load(object sender, System.EventArgs e) {
			sideCombo.DataSource =
				FamilyBudgetEnums.LoanSide.Names;
			sideCombo.ValueMember = FamilyBudgetEnums.LoanSide.ValueMember;
			sideCombo.DisplayMember = FamilyBudgetEnums.LoanSide.DisplayMember;
			// Starting with no selection keeps SelectedValue null, so OnPreValidate rejects the
			// dialog until a direction is chosen.
			sideCombo.SelectedIndex = -1;

			// Ez azért kell, mert e nélkül az IsNull() mindig hamis, és nem talál semmilyen hibát.
			crow = loanDialogDataSet.Loan.NewLoanRow();
			crow.Id = -1;
			crow.Date = mDate;
			// Both amounts start at 0, so the one AcceptChanges does not set stays zero rather
			// than null.
			crow.AmountIn = 0;
			crow.AmountOut = 0;
			crow.Note = string.Empty;
			// Adding the row makes it the current item of loanBindingSource, so the bound editors
			// write into crow.
			loanDialogDataSet.Loan.AddLoanRow(crow);
		}

		/// <summary>
		/// Dialógus megjelenítése után,
		/// a keretes szerkesztő panel első beviteli mezőjére állunk.
		/// </summary>
		private void LoanDialog_Shown(object sender, EventArgs e) {
			sideCombo.Focus();
		}

		#region Mező validálás

		/// <summary>
		/// Kötelezően kitöltendő mezők és alapérték ellenőrzés, formátumellenőrzés, stb.
		/// </summary>
		protected override void OnPreValidate() {
			// Date, direction, amount and partner are required; the deadline and the note may stay
			// empty.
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
			// Direction 1 stores the amount as AmountIn, and any other direction stores it as
			// AmountOut; for example, direction 1 with 5000 gives AmountIn 5000 and AmountOut 0.
			if ((int)sideCombo.SelectedValue == 1) {
				crow.AmountIn = (decimal)amountDecimalEdit.Value;
			} else
				crow.AmountOut = (decimal)amountDecimalEdit.Value;

			DataManager.SaveLoanRow(crow);
		}

		/// <summary>
		/// Módosítások elvetése.
		/// A később hozzáadott rekordok törlődnek a rekordkészletből.
		/// </summary>
		protected override void RejectChanges() {
			// This also removes the row added in the Load handler.
			loanDialogDataSet.RejectChanges();
		}

		/// <summary>
		/// Vizsgálat arról, hogy történt-e módosítás a kötelező mezőkön, vagy sem.
		/// </summary>
		/// <returns>Igaz, ha módosítottak a rekordon.</returns>
		protected override bool HasChanges() {
			// The pending edit is ended first, so a value still held by the binding source is
			// counted.
			Developer.EndEditBinding(loanBindingSource);
			// Because crow was added as a new row, this is true even if nothing was typed.
			return loanDialogDataSet.HasChanges();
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
			this.loanBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.loanDialogDataSet = new FamilyBudget.LoanDialogDataSet();
			this.noteLabel = new System.Windows.Forms.Label();
			this.sideCombo = new Cobra.Custom.CComboBox();
			this.noteTextBox = new System.Windows.Forms.TextBox();
			this.sidelabel = new System.Windows.Forms.Label();
			this.amountLabel = new System.Windows.Forms.Label();
			this.amountDecimalEdit = new Cobra.Custom.DecimalEdit();
			this.partnerTextBox = new System.Windows.Forms.TextBox();
			this.groupBox = new System.Windows.Forms.GroupBox();
			this.deadlineDateEdit = new Cobra.Custom.DateEdit();
			this.label2 = new System.Windows.Forms.Label();
			this.label1 = new System.Windows.Forms.Label();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.loanBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.loanDialogDataSet)).BeginInit();
			this.groupBox.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 233);
			this.FunctionPanel.Size = new System.Drawing.Size(446, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.groupBox);
			this.DataPanel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
			this.DataPanel.Size = new System.Drawing.Size(446, 233);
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
			this.MainPanel.Size = new System.Drawing.Size(446, 272);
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
			this.dateEdit.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.loanBindingSource, "Date", true));
			this.dateEdit.Location = new System.Drawing.Point(112, 14);
			this.dateEdit.Name = "dateEdit";
			this.dateEdit.Size = new System.Drawing.Size(80, 21);
			this.dateEdit.TabIndex = 0;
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
			// noteLabel
			// 
			this.noteLabel.AutoSize = true;
			this.noteLabel.Location = new System.Drawing.Point(7, 153);
			this.noteLabel.Name = "noteLabel";
			this.noteLabel.Size = new System.Drawing.Size(68, 13);
			this.noteLabel.TabIndex = 2;
			this.noteLabel.Text = "Megjegyzés:";
			// 
			// sideCombo
			// 
			this.sideCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.sideCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
			this.sideCombo.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.loanBindingSource, "Side", true));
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
			this.noteTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.loanBindingSource, "Note", true));
			this.noteTextBox.Location = new System.Drawing.Point(112, 150);
			this.noteTextBox.Multiline = true;
			this.noteTextBox.Name = "noteTextBox";
			this.noteTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.noteTextBox.Size = new System.Drawing.Size(316, 69);
			this.noteTextBox.TabIndex = 5;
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
			this.partnerTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.loanBindingSource, "Partner", true));
			this.partnerTextBox.Location = new System.Drawing.Point(112, 69);
			this.partnerTextBox.Name = "partnerTextBox";
			this.partnerTextBox.Size = new System.Drawing.Size(316, 21);
			this.partnerTextBox.TabIndex = 2;
			// 
			// groupBox
			// 
			this.groupBox.Controls.Add(this.deadlineDateEdit);
			this.groupBox.Controls.Add(this.label2);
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
			this.groupBox.Size = new System.Drawing.Size(434, 227);
			this.groupBox.TabIndex = 0;
			this.groupBox.TabStop = false;
			// 
			// deadlineDateEdit
			// 
			this.deadlineDateEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.deadlineDateEdit.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.loanBindingSource, "Deadline", true));
			this.deadlineDateEdit.Location = new System.Drawing.Point(112, 123);
			this.deadlineDateEdit.Name = "deadlineDateEdit";
			this.deadlineDateEdit.Size = new System.Drawing.Size(80, 21);
			this.deadlineDateEdit.TabIndex = 4;
			// 
			// label2
			// 
			this.label2.AutoSize = true;
			this.label2.Location = new System.Drawing.Point(7, 127);
			this.label2.Name = "label2";
			this.label2.Size = new System.Drawing.Size(52, 13);
			this.label2.TabIndex = 109;
			this.label2.Text = "Határidő:";
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(7, 72);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(99, 13);
			this.label1.TabIndex = 107;
			this.label1.Text = "Kölcsönadó/vevő:*";
			// 
			// LoanDialog
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(446, 327);
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "LoanDialog";
			this.Text = "Kölcsönügylet-tétel";
			this.Load += new System.EventHandler(this.LoanDialod_Load);
			this.Shown += new System.EventHandler(this.LoanDialog_Shown);
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.loanBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.loanDialogDataSet)).EndInit();
			this.groupBox.ResumeLayout(false);
			this.groupBox.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion
	}
}
