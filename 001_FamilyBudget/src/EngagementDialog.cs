/*
 * Records or edits a single recurring income or expense item in a dialog built on DialogBase. The
 * id-taking constructor opens an existing item, while the parameterless one starts a new one. On
 * load, the side and month lists are filled, and then either the item's row is loaded through
 * DataManager or a new row with defaults is added to the dataset. The single amount box is not
 * data-bound, so it is copied in from the row on load and split into AmountIn or AmountOut by side
 * on accept, before the row is saved.
 */
using System;
using Cobra.Base;
using Cobra.Util;
using Cobra.Custom;

namespace FamilyBudget {
	/// <summary>
	/// Ismétlődő bevétel vagy kiadás rögzítése, módosítása.
	/// </summary>
	public class EngagementDialog : DialogBase {
		private System.Windows.Forms.GroupBox groupBox;
		private System.Windows.Forms.BindingSource engagementBindingSource;
		private EngagementDialogDataSet engagementDialogDataSet;
		private System.Windows.Forms.Label nameLabel;
		private System.Windows.Forms.TextBox nameTextBox;
		private Cobra.Custom.DecimalEdit amountDecimalEdit;
		private System.Windows.Forms.Label amountLabel;
		private System.Windows.Forms.Label sidelabel;
		private Cobra.Custom.CComboBox sideCombo;
		private System.Windows.Forms.Label startMonthLabel;
		private Cobra.Custom.CComboBox startMonthCombo;
		private System.Windows.Forms.Label startDayLabel;
		private System.Windows.Forms.NumericUpDown startDayNumericUpDown;
		private System.Windows.Forms.Label monthRepeatLabel;
		private System.Windows.Forms.NumericUpDown monthRepeatNumericUpDown;
		/// <summary>
		/// The row being edited: found by id or newly created in the Load handler, and written in
		/// AcceptChanges.
		/// </summary>
		private EngagementDialogDataSet.EngagementRow crow = null;
		/// <summary>
		/// Zero, or any negative value, means a new item; only a positive id is loaded.
		/// </summary>
		private int mId = 0;
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Konstruktor: új tétel
		/// </summary>
		public EngagementDialog() {
			InitializeComponent();
		}

		/// <summary>
		/// Konstruktor: meglévő tétel
		/// </summary>
		public EngagementDialog(int pId) {
			InitializeComponent();

			mId = pId;
		}

		private void EngagementDialog_Load(object sender, System.EventArgs e) {
			// ValueMember and DisplayMember set here replace the "Id" and "Name" values set in the
			// designer code.
			sideCombo.DataSource = FamilyBudgetEnums.Sides.Names;
			sideCombo.ValueMember = FamilyBudgetEnums.Sides.ValueMember;
			sideCombo.DisplayMember = FamilyBudgetEnums.Sides.DisplayMember;
			startMonthCombo.DataSource = FamilyBudgetEnums.Months.Names;
			startMonthCombo.ValueMember = FamilyBudgetEnums.Months.ValueMember;
			startMonthCombo.DisplayMember = FamilyBudgetEnums.Months.DisplayMember;

			if (mId > 0) {
				engagementDialogDataSet = DataManager.LoadEngagement(engagementDialogDataSet);
				// Only the opened item may reach the bound controls.
				engagementBindingSource.Filter = "Id = " + mId;
				crow = engagementDialogDataSet.Engagement.FindById(mId);
				// The amount box shows one figure, so the two columns are summed; for example,
				// AmountIn 0 and AmountOut 1200 show as 1200.
				amountDecimalEdit.Value = crow.AmountIn + crow.AmountOut;
			} else {
				// Clearing the side leaves it unselected, so OnPreValidate rejects the item until
				// a side is picked.
				sideCombo.SelectedIndex = -1;

				crow = engagementDialogDataSet.Engagement.NewEngagementRow();
				// Defaults for a new item: today's day and month, repeating every month, zero
				// amounts, not closed.
				crow.Id = -1;
				crow.AmountIn = 0;
				crow.AmountOut = 0;
				crow.StartDay = DateTime.Today.Day;
				crow.StartMonth = DateTime.Today.Month;
				crow.MonthRepeat = 1;
				crow.IsClosed = false;
				// The row has to be in the table so the binding source can bind the controls to
				// it.
				engagementDialogDataSet.Engagement.AddEngagementRow(crow);
			}
		}

		/// <summary>
		/// Dialógus megjelenítése után,
		/// a keretes szerkesztő panel első beviteli mezőjére állunk.
		/// </summary>
		private void EngagementDialog_Shown(object sender, EventArgs e) {
			nameTextBox.Focus();
		}

		#region Mező validálás

		/// <summary>
		/// Kötelezően kitöltendő mezők ellenőrzése.
		/// </summary>
		protected override void OnPreValidate() {
			// The amount is checked through its DataField because it has no binding; the day and
			// repeat boxes have a minimum of 1, so they always hold a value.
			if (nameTextBox.TextLength == 0 || sideCombo.SelectedValue == null
				|| amountDecimalEdit.DataField.IsNull || startMonthCombo.SelectedValue == null) {
				throw new InvalidValueException(CMessageBox.MsgErrNotNull);
			}
		}
		#endregion


		#region Módosítás véglegesítése, elvetése

		/// <summary>
		/// Módosítások rögzítése.
		/// </summary>
		protected override void AcceptChanges() {
			// An opened item may have changed side, so the other amount is cleared.
			if ((int)sideCombo.SelectedValue == 1) {
				// Side 1 is stored as income and any other side as expense; the other column is
				// zeroed. For example, side 2 with an amount of 500 gives AmountIn 0 and AmountOut
				// 500.
				crow.AmountIn = (decimal)amountDecimalEdit.Value;
				crow.AmountOut = 0;
			} else {
				crow.AmountIn = 0;
				crow.AmountOut = (decimal)amountDecimalEdit.Value;
			}

			DataManager.SaveEngagementRow(crow);
		}

		/// <summary>
		/// Módosítások elvetése.
		/// </summary>
		protected override void RejectChanges() {
			// A new item's added row is also discarded here, along with any edits.
			engagementDialogDataSet.RejectChanges();
		}

		/// <summary>
		/// Vizsgálat arról, hogy történt-e módosítás, vagy sem.
		/// </summary>
		/// <returns>Igaz, ha módosítottak a rekordon.</returns>
		protected override bool HasChanges() {
			Developer.EndEditBinding(engagementBindingSource);
			return engagementDialogDataSet.HasChanges();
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
			this.engagementBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.engagementDialogDataSet = new FamilyBudget.EngagementDialogDataSet();
			this.nameLabel = new System.Windows.Forms.Label();
			this.nameTextBox = new System.Windows.Forms.TextBox();
			this.sidelabel = new System.Windows.Forms.Label();
			this.sideCombo = new Cobra.Custom.CComboBox();
			this.amountLabel = new System.Windows.Forms.Label();
			this.amountDecimalEdit = new Cobra.Custom.DecimalEdit();
			this.startMonthLabel = new System.Windows.Forms.Label();
			this.startMonthCombo = new Cobra.Custom.CComboBox();
			this.startDayLabel = new System.Windows.Forms.Label();
			this.startDayNumericUpDown = new System.Windows.Forms.NumericUpDown();
			this.monthRepeatLabel = new System.Windows.Forms.Label();
			this.monthRepeatNumericUpDown = new System.Windows.Forms.NumericUpDown();
			this.groupBox = new System.Windows.Forms.GroupBox();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.engagementBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.engagementDialogDataSet)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.startDayNumericUpDown)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.monthRepeatNumericUpDown)).BeginInit();
			this.groupBox.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 191);
			this.FunctionPanel.Size = new System.Drawing.Size(446, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.groupBox);
			this.DataPanel.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
			this.DataPanel.Size = new System.Drawing.Size(446, 191);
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
			this.MainPanel.Size = new System.Drawing.Size(446, 230);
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
			// nameLabel
			// 
			this.nameLabel.AutoSize = true;
			this.nameLabel.Location = new System.Drawing.Point(7, 18);
			this.nameLabel.Name = "nameLabel";
			this.nameLabel.Size = new System.Drawing.Size(74, 13);
			this.nameLabel.TabIndex = 100;
			this.nameLabel.Text = "Megnevezés:*";
			// 
			// nameTextBox
			// 
			this.nameTextBox.DataBindings.Add(new System.Windows.Forms.Binding("Text", this.engagementBindingSource, "Name", true));
			this.nameTextBox.Location = new System.Drawing.Point(112, 14);
			this.nameTextBox.Name = "nameTextBox";
			this.nameTextBox.Size = new System.Drawing.Size(316, 21);
			this.nameTextBox.TabIndex = 0;
			// 
			// sidelabel
			// 
			this.sidelabel.AutoSize = true;
			this.sidelabel.Location = new System.Drawing.Point(7, 44);
			this.sidelabel.Name = "sidelabel";
			this.sidelabel.Size = new System.Drawing.Size(43, 13);
			this.sidelabel.TabIndex = 101;
			this.sidelabel.Text = "Irány:*";
			// 
			// sideCombo
			// 
			this.sideCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.sideCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
			this.sideCombo.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.engagementBindingSource, "Side", true));
			this.sideCombo.DisplayMember = "Name";
			this.sideCombo.FormattingEnabled = true;
			this.sideCombo.Location = new System.Drawing.Point(112, 41);
			this.sideCombo.Name = "sideCombo";
			this.sideCombo.Size = new System.Drawing.Size(121, 21);
			this.sideCombo.TabIndex = 1;
			this.sideCombo.ValueMember = "Id";
			// 
			// amountLabel
			// 
			this.amountLabel.AutoSize = true;
			this.amountLabel.Location = new System.Drawing.Point(7, 72);
			this.amountLabel.Name = "amountLabel";
			this.amountLabel.Size = new System.Drawing.Size(52, 13);
			this.amountLabel.TabIndex = 102;
			this.amountLabel.Text = "Összeg:*";
			// 
			// amountDecimalEdit
			// 
			this.amountDecimalEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.amountDecimalEdit.Location = new System.Drawing.Point(112, 68);
			this.amountDecimalEdit.Name = "amountDecimalEdit";
			this.amountDecimalEdit.Size = new System.Drawing.Size(80, 21);
			this.amountDecimalEdit.TabIndex = 2;
			// 
			// startMonthLabel
			// 
			this.startMonthLabel.AutoSize = true;
			this.startMonthLabel.Location = new System.Drawing.Point(7, 98);
			this.startMonthLabel.Name = "startMonthLabel";
			this.startMonthLabel.Size = new System.Drawing.Size(70, 13);
			this.startMonthLabel.TabIndex = 103;
			this.startMonthLabel.Text = "Kezdő hónap:*";
			// 
			// startMonthCombo
			// 
			this.startMonthCombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.startMonthCombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems;
			this.startMonthCombo.DataBindings.Add(new System.Windows.Forms.Binding("SelectedValue", this.engagementBindingSource, "StartMonth", true));
			this.startMonthCombo.DisplayMember = "Name";
			this.startMonthCombo.FormattingEnabled = true;
			this.startMonthCombo.Location = new System.Drawing.Point(112, 95);
			this.startMonthCombo.Name = "startMonthCombo";
			this.startMonthCombo.Size = new System.Drawing.Size(121, 21);
			this.startMonthCombo.TabIndex = 3;
			this.startMonthCombo.ValueMember = "Id";
			// 
			// startDayLabel
			// 
			this.startDayLabel.AutoSize = true;
			this.startDayLabel.Location = new System.Drawing.Point(7, 125);
			this.startDayLabel.Name = "startDayLabel";
			this.startDayLabel.Size = new System.Drawing.Size(33, 13);
			this.startDayLabel.TabIndex = 104;
			this.startDayLabel.Text = "Nap:*";
			// 
			// startDayNumericUpDown
			// 
			this.startDayNumericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.engagementBindingSource, "StartDay", true));
			this.startDayNumericUpDown.Location = new System.Drawing.Point(112, 122);
			this.startDayNumericUpDown.Maximum = new decimal(new int[] {
            31,
            0,
            0,
            0});
			this.startDayNumericUpDown.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
			this.startDayNumericUpDown.Name = "startDayNumericUpDown";
			this.startDayNumericUpDown.Size = new System.Drawing.Size(50, 21);
			this.startDayNumericUpDown.TabIndex = 4;
			this.startDayNumericUpDown.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
			// 
			// monthRepeatLabel
			// 
			this.monthRepeatLabel.AutoSize = true;
			this.monthRepeatLabel.Location = new System.Drawing.Point(7, 152);
			this.monthRepeatLabel.Name = "monthRepeatLabel";
			this.monthRepeatLabel.Size = new System.Drawing.Size(99, 13);
			this.monthRepeatLabel.TabIndex = 105;
			this.monthRepeatLabel.Text = "Ismétlődés (hó):*";
			// 
			// monthRepeatNumericUpDown
			// 
			this.monthRepeatNumericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.engagementBindingSource, "MonthRepeat", true));
			this.monthRepeatNumericUpDown.Location = new System.Drawing.Point(112, 149);
			this.monthRepeatNumericUpDown.Maximum = new decimal(new int[] {
            12,
            0,
            0,
            0});
			this.monthRepeatNumericUpDown.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
			this.monthRepeatNumericUpDown.Name = "monthRepeatNumericUpDown";
			this.monthRepeatNumericUpDown.Size = new System.Drawing.Size(50, 21);
			this.monthRepeatNumericUpDown.TabIndex = 5;
			this.monthRepeatNumericUpDown.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
			// 
			// groupBox
			// 
			this.groupBox.Controls.Add(this.monthRepeatNumericUpDown);
			this.groupBox.Controls.Add(this.monthRepeatLabel);
			this.groupBox.Controls.Add(this.startDayNumericUpDown);
			this.groupBox.Controls.Add(this.startDayLabel);
			this.groupBox.Controls.Add(this.startMonthCombo);
			this.groupBox.Controls.Add(this.startMonthLabel);
			this.groupBox.Controls.Add(this.amountDecimalEdit);
			this.groupBox.Controls.Add(this.amountLabel);
			this.groupBox.Controls.Add(this.sideCombo);
			this.groupBox.Controls.Add(this.sidelabel);
			this.groupBox.Controls.Add(this.nameTextBox);
			this.groupBox.Controls.Add(this.nameLabel);
			this.groupBox.Dock = System.Windows.Forms.DockStyle.Fill;
			this.groupBox.Location = new System.Drawing.Point(6, 0);
			this.groupBox.Name = "groupBox";
			this.groupBox.Size = new System.Drawing.Size(434, 185);
			this.groupBox.TabIndex = 0;
			this.groupBox.TabStop = false;
			// 
			// EngagementDialog
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(446, 285);
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "EngagementDialog";
			this.Text = "Ismétlődő tétel";
			this.Load += new System.EventHandler(this.EngagementDialog_Load);
			this.Shown += new System.EventHandler(this.EngagementDialog_Shown);
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.engagementBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.engagementDialogDataSet)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.startDayNumericUpDown)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.monthRepeatNumericUpDown)).EndInit();
			this.groupBox.ResumeLayout(false);
			this.groupBox.PerformLayout();
			this.ResumeLayout(false);

		}
		#endregion
	}
}
