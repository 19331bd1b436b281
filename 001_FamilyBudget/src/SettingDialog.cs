/*
 * Edits the program settings through a typed dataset row that the dialog builds itself. On load,
 * the stored settings from DataManager.LoadSettings are copied field by field into a new row, with
 * defaults for null columns. The row is then added to the table behind the binding source, so the
 * checkboxes, numeric box, decimal edit and photo radio button bind to it. The chart-scale radio
 * buttons are unbound, so the load handler sets them from IncomeMax and UpdateAll writes the
 * choice back. Accepting writes the whole dataset, with its schema, to Settings.xml in the current
 * data directory; rejecting rolls the dataset back.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Windows.Forms;
using LorlaLiaLicence.Licence;
using Cobra.Base;
using Cobra.Util;

namespace FamilyBudget
{
	/// <summary>
	/// Interface to set the program parameters
	/// </summary>
	public class SettingDialog : DialogBase
	{
		///<summary>
		///Licence adatok
		///</summary>
		private LicenceInformation li = new LicenceInformation();

		///<summary>
		///A manipulált adatrekord
		///</summary>
		private SettingDataSet.SettingsRow row = null;

		///<summary>Groupbox a beállítások feltüntetéséhez</summary>
		private GroupBox groupBox;

		///<summary>NumericUpDow idő beállítások</summary>
		private NumericUpDown numericUpDown;

		///<summary>SetingsDataset típusegység</summary>
		private BindingSource settingsBindingSource;
		/// <summary>
		/// In-memory dataset that holds the edited row; it is both the binding source's data and
		/// what UpdateAll serializes to XML.
		/// </summary>
		private SettingDataSet settingDataSet;

		///<summary>Címke a fotók közötti váltási idő megadásához</summary>
		private Label timerLabel;

		///<summary>Checkbox a kölcsönügyletek lefiltereléséhez</summary>
		private CheckBox isLoanPageCheckBox;

		///<summary>Checkbox az ismétlődő könyvelési sorok eltüntetéséhez</summary>
		private CheckBox hideRepeatPageCheckBox;

		///<summary>Groupbox az oszlopdiagram méretezéséhez</summary>
		private GroupBox bottomGroupBox;

		///<summary>Csoportgomb az oszlopdiagram méretezéséhez</summary>
		private RadioButton m2RadioBtn;

		///<summary>Csoportgomb az oszlopdiagram méretezéséhez</summary>
		private RadioButton m1RadioBtn;

		///<summary>Csoportgomb az oszlopdiagram méretezéséhez</summary>
		private RadioButton e500RadioBtn;

		///<summary>Csoportgomb az oszlopdiagram méretezéséhez</summary>
		private RadioButton e200RadioBtn;

		///<summary>Csoportgomb az oszlopdiagram megjelenítéséhez</summary>
		private RadioButton showChartRadioBtn;

		///<summary>Csoportgomb a fotók megjelenítéséhez</summary>
		private RadioButton showPhotoRadioBtn;

		///<summary>Checkbox a kültségek kizárása tárgyhónapból</summary>
		private CheckBox isInsideMonthCheckBox;

		///<summary>Csoportgomb az egyedi diagrammagasság kiválasztásához</summary>
		private RadioButton chartMaxRadioBtn;

		///<summary>Beviteli mező a diagram magasság megadásához</summary>
		private Cobra.Custom.DecimalEdit chartMaxDecimalEdit;
		/// <summary>
		/// Splits the data panel: the left side holds the filter checkboxes and display-mode group,
		/// the right side holds the chart-scale group.
		/// </summary>
		private SplitContainer splitContainer1;
		private GroupBox groupBox1;
		/// <summary>
		/// Currency suffix shown beside the custom chart height field.
		/// </summary>
		private Label label1;
		/// <summary>
		/// Owns the binding source, which is created with it, and is disposed in Dispose.
		/// </summary>
		private System.ComponentModel.IContainer components = null; // Required designer variable.

		/// <summary>
		/// Constructor
		/// </summary>
		public SettingDialog()
		{
			// Builds the controls and data bindings and wires the Load and Shown handlers, so
			// binding targets exist before SettingsDialog_Load adds the row.
			InitializeComponent();
		}

		/// <summary>
		/// LicenceId gets no default, so a null stored value stays null in the new row.
		/// </summary>
		private void SettingsDialog_Load(object sender, EventArgs e)
		{
			//Az alaptáblából a legutóbb használt adatok visszatöltése
			SettingDataSet.SettingsRow settingsRow = DataManager.LoadSettings();

			//Az alaptábla adatrekord létrehozása
			row = settingDataSet.Settings.NewSettingsRow();

			//TimerLoop beállítása
			if (!settingsRow.IsTimerLoopNull()) row.TimerLoop = settingsRow.TimerLoop;
			else row.TimerLoop = 10;

			//IsSubColumn beállítása
			if (!settingsRow.IsIsSubColumnNull()) row.IsSubColumn = settingsRow.IsSubColumn;
			else row.IsSubColumn = false;

			//BackupPath beállítása 
			if (!settingsRow.IsBackupPathNull()) row.BackupPath = settingsRow.BackupPath;
			else row.BackupPath = string.Empty;

			//LicenceId beállítása
			if (!settingsRow.IsLicenceIdNull())
				row.LicenceId = settingsRow.LicenceId;

			//HideLoanPage beállítása
			if (!settingsRow.IsHideLoanPageNull())
				row.HideLoanPage = settingsRow.HideLoanPage;
			else row.HideLoanPage = false;

			//HideRepeatPage beállítása
			if (!settingsRow.IsHideRepeatPageNull())
				row.HideRepeatPage = settingsRow.HideRepeatPage;
			else row.HideRepeatPage = false;

			//IncomeMax beálítása
			if (!settingsRow.IsIncomeMaxNull()) row.IncomeMax = settingsRow.IncomeMax;
			else row.IncomeMax = 2;

			//IsPhotoPanel beállítása
			if (!settingsRow.IsIsPhotoPanelNull()) row.IsPhotoPanel = settingsRow.IsPhotoPanel;
			else row.IsPhotoPanel = false;

			//IsCheckNewVersion beállítása
			if (!settingsRow.IsIsCheckNewVersionNull()) row.IsCheckNewVersion = settingsRow.IsCheckNewVersion;
			else row.IsCheckNewVersion = false;

			//IsInside beállítása
			if (!settingsRow.IsIsInsideMonthNull()) row.IsInsideMonth = settingsRow.IsInsideMonth;
			else row.IsInsideMonth = false;

			//ChartMaxValue beállítása
			if (!settingsRow.IsChartMaxValueNull()) row.ChartMaxValue = settingsRow.ChartMaxValue;
			else row.ChartMaxValue = 500000;

			// Adding the row only after every column is filled means the bound controls first see
			// complete values.
			settingDataSet.Settings.AddSettingsRow(row);

			// Codes 1 to 5 select the 250 eFt, 500 eFt, 1 mFt, 2 mFt and custom buttons in that
			// order; any other code leaves all five unchecked.
			switch (row.IncomeMax)
			{
				case 1:
					e200RadioBtn.Checked = true;
					break;
				case 2:
					e500RadioBtn.Checked = true;
					break;
				case 3:
					m1RadioBtn.Checked = true;
					break;
				case 4:
					m2RadioBtn.Checked = true;
					break;
				case 5:
					chartMaxRadioBtn.Checked = true;
					break;
			}

			// Only showPhotoRadioBtn is bound to IsPhotoPanel, so the chart button is set here
			// explicitly to keep the pair consistent.
			if (row.IsPhotoPanel)
			{
				showChartRadioBtn.Checked = false;
				showPhotoRadioBtn.Checked = true;
			}
			else
			{
				showChartRadioBtn.Checked = true;
				showPhotoRadioBtn.Checked = false;
			}
		}

		/// <summary>
		/// Wired in InitializeComponent but does nothing.
		/// </summary>
		private void SettingDialog_Shown(object sender, EventArgs e)
		{
		}

		#region Modifying functions

		/// <summary>Save data
		/// </summary>
		protected override void AcceptChanges()
		{
			// Runs the radio-to-code mapping and the file write; the binding sync happens in
			// HasChanges, not here.
			UpdateAll(); // Save data to dataset + file
		}

		/// <summary>
		/// Beilleszti a recordot és a fájalt is létrehozza
		/// </summary>
		protected void UpdateAll()
		{
			//IncomeMax értékének beállítása
			if (e200RadioBtn.Checked)
			{
				// Inverse of the mapping in SettingsDialog_Load; if no scale button is checked,
				// IncomeMax keeps its loaded value.
				row.IncomeMax = 1;
			}
			else if (e500RadioBtn.Checked)
			{
				row.IncomeMax = 2;
			}
			else if (m1RadioBtn.Checked)
			{
				row.IncomeMax = 3;
			}
			else if (m2RadioBtn.Checked)
			{
				row.IncomeMax = 4;
			}
			
			// Radio buttons in one group are exclusive, so this separate test cannot override a
			// code chosen above.
			if (chartMaxRadioBtn.Checked)
			{
				row.IncomeMax = 5;
			}

			//string adatkonyvtár rögzítése
			string filename = DataManager.CurrentDataPath + "\\Settings.xml";
			
			StringWriter stringWriter = new StringWriter();

			// WriteSchema stores the table layout with the data; the serialization happens outside
			// the try, so its errors are not wrapped.
			settingDataSet.WriteXml(stringWriter, XmlWriteMode.WriteSchema);

			try
			{
				// Replaces any existing Settings.xml completely; a failure is rethrown with the
				// original exception kept as the inner one.
				File.WriteAllText(filename, stringWriter.ToString());

			}
			catch (Exception ex)
			{
				throw new Exception("Adatmentési hiba!", ex);
			}
		}

		/// <summary> 
		/// Megszakítja a szerkesztést
		/// </summary>
		protected override void RejectChanges()
		{
			// The row was added on load and never accepted, so rolling back removes it rather than
			// restoring old values; nothing is written to disk.
			settingDataSet.RejectChanges();
		}

		/// <summary> 
		/// Lezárja a függő szerkesztést, és mindig true értékkel tér vissza
		/// </summary>
		/// <returns></returns>
		protected override bool HasChanges()
		{
			//Végrehajtja a pending beíró műveleteket és a binding sort
			Developer.EndEditBinding(settingsBindingSource);

			// Always reports pending changes, whatever the values.
			return true; // HasChanges
		}

		/// <summary>
		/// 30 napos próbaverzió
		/// </summary>
		private void CheckLicenceFile()
		{
			String licDate = (row.LicenceId / 5.0).ToString();
			licDate = licDate.Substring(0, 4) + "." + licDate.Substring(4, 2) + "." + licDate.Substring(6, 2);

			if (!li.Loaded() || li.Loaded() && (li.ProductId != 21 || li.ProductId != 99))
			{
				if ((DateTime.Today - Convert.ToDateTime(licDate)).TotalDays > 30)
				{
					showPhotoRadioBtn.Enabled = showPhotoRadioBtn.Checked = false;
					UpdateAll();
				}
			}
		}

		#endregion Modifying functions
		#region Windows Form Designer generated code

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// The components container is disposed only on an explicit dispose, not from a
			// finalizer.
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}

			base.Dispose( disposing );
		}

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.groupBox = new System.Windows.Forms.GroupBox();
			this.isInsideMonthCheckBox = new System.Windows.Forms.CheckBox();
			this.settingsBindingSource = new System.Windows.Forms.BindingSource(this.components);
			this.settingDataSet = new FamilyBudget.SettingDataSet();
			this.hideRepeatPageCheckBox = new System.Windows.Forms.CheckBox();
			this.isLoanPageCheckBox = new System.Windows.Forms.CheckBox();
			this.numericUpDown = new System.Windows.Forms.NumericUpDown();
			this.timerLabel = new System.Windows.Forms.Label();
			this.bottomGroupBox = new System.Windows.Forms.GroupBox();
			this.label1 = new System.Windows.Forms.Label();
			this.chartMaxDecimalEdit = new Cobra.Custom.DecimalEdit();
			this.chartMaxRadioBtn = new System.Windows.Forms.RadioButton();
			this.m2RadioBtn = new System.Windows.Forms.RadioButton();
			this.m1RadioBtn = new System.Windows.Forms.RadioButton();
			this.e500RadioBtn = new System.Windows.Forms.RadioButton();
			this.e200RadioBtn = new System.Windows.Forms.RadioButton();
			this.showPhotoRadioBtn = new System.Windows.Forms.RadioButton();
			this.showChartRadioBtn = new System.Windows.Forms.RadioButton();
			this.splitContainer1 = new System.Windows.Forms.SplitContainer();
			this.groupBox1 = new System.Windows.Forms.GroupBox();
			this.FunctionPanel.SuspendLayout();
			this.DataPanel.SuspendLayout();
			this.ButtonsPanel.SuspendLayout();
			this.MainPanel.SuspendLayout();
			this.groupBox.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.settingsBindingSource)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.settingDataSet)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.numericUpDown)).BeginInit();
			this.bottomGroupBox.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).BeginInit();
			this.splitContainer1.Panel1.SuspendLayout();
			this.splitContainer1.Panel2.SuspendLayout();
			this.splitContainer1.SuspendLayout();
			this.groupBox1.SuspendLayout();
			this.SuspendLayout();
			// 
			// FunctionPanel
			// 
			this.FunctionPanel.Location = new System.Drawing.Point(0, 173);
			this.FunctionPanel.Size = new System.Drawing.Size(469, 39);
			// 
			// DataPanel
			// 
			this.DataPanel.Controls.Add(this.splitContainer1);
			this.DataPanel.Size = new System.Drawing.Size(469, 173);
			// 
			// ButtonsPanel
			// 
			this.ButtonsPanel.Location = new System.Drawing.Point(282, 1);
			// 
			// FunctionSeparatorPanel
			// 
			this.FunctionSeparatorPanel.Size = new System.Drawing.Size(469, 1);
			// 
			// MainPanel
			// 
			this.MainPanel.Size = new System.Drawing.Size(469, 212);
			// 
			// groupBox
			// 
			this.groupBox.Controls.Add(this.isInsideMonthCheckBox);
			this.groupBox.Controls.Add(this.hideRepeatPageCheckBox);
			this.groupBox.Controls.Add(this.isLoanPageCheckBox);
			this.groupBox.Dock = System.Windows.Forms.DockStyle.Top;
			this.groupBox.Location = new System.Drawing.Point(6, 0);
			this.groupBox.Name = "groupBox";
			this.groupBox.Size = new System.Drawing.Size(239, 80);
			this.groupBox.TabIndex = 0;
			this.groupBox.TabStop = false;
			// 
			// isInsideMonthCheckBox
			// 
			this.isInsideMonthCheckBox.AutoSize = true;
			this.isInsideMonthCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.settingsBindingSource, "IsInsideMonth", true));
			this.isInsideMonthCheckBox.Location = new System.Drawing.Point(6, 59);
			this.isInsideMonthCheckBox.Name = "isInsideMonthCheckBox";
			this.isInsideMonthCheckBox.Size = new System.Drawing.Size(223, 17);
			this.isInsideMonthCheckBox.TabIndex = 106;
			this.isInsideMonthCheckBox.Text = "Kiadás / bevétel csak tárgyhónapon belül";
			this.isInsideMonthCheckBox.UseVisualStyleBackColor = true;
			// 
			// settingsBindingSource
			// 
			this.settingsBindingSource.DataMember = "Settings";
			this.settingsBindingSource.DataSource = this.settingDataSet;
			// 
			// settingDataSet
			// 
			this.settingDataSet.DataSetName = "SettingDataSet";
			this.settingDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema;
			// 
			// hideRepeatPageCheckBox
			// 
			this.hideRepeatPageCheckBox.AutoSize = true;
			this.hideRepeatPageCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.settingsBindingSource, "HideRepeatPage", true));
			this.hideRepeatPageCheckBox.Location = new System.Drawing.Point(6, 36);
			this.hideRepeatPageCheckBox.Name = "hideRepeatPageCheckBox";
			this.hideRepeatPageCheckBox.Size = new System.Drawing.Size(233, 17);
			this.hideRepeatPageCheckBox.TabIndex = 105;
			this.hideRepeatPageCheckBox.Text = "Ismétlődő kiadás / bevétel adatok elrejtése";
			this.hideRepeatPageCheckBox.UseVisualStyleBackColor = true;
			// 
			// isLoanPageCheckBox
			// 
			this.isLoanPageCheckBox.AutoSize = true;
			this.isLoanPageCheckBox.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.settingsBindingSource, "HideLoanPage", true));
			this.isLoanPageCheckBox.Location = new System.Drawing.Point(6, 13);
			this.isLoanPageCheckBox.Name = "isLoanPageCheckBox";
			this.isLoanPageCheckBox.Size = new System.Drawing.Size(174, 17);
			this.isLoanPageCheckBox.TabIndex = 104;
			this.isLoanPageCheckBox.Text = "Kölcsönügylet-adatok elrejtése";
			this.isLoanPageCheckBox.UseVisualStyleBackColor = true;
			// 
			// numericUpDown
			// 
			this.numericUpDown.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.settingsBindingSource, "TimerLoop", true));
			this.numericUpDown.Location = new System.Drawing.Point(174, 58);
			this.numericUpDown.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
			this.numericUpDown.Name = "numericUpDown";
			this.numericUpDown.Size = new System.Drawing.Size(50, 21);
			this.numericUpDown.TabIndex = 1;
			this.numericUpDown.Value = new decimal(new int[] {
            10,
            0,
            0,
            0});
			// 
			// timerLabel
			// 
			this.timerLabel.AutoSize = true;
			this.timerLabel.Location = new System.Drawing.Point(26, 60);
			this.timerLabel.Name = "timerLabel";
			this.timerLabel.Size = new System.Drawing.Size(135, 13);
			this.timerLabel.TabIndex = 0;
			this.timerLabel.Text = "Váltás a fotók között (mp):";
			// 
			// bottomGroupBox
			// 
			this.bottomGroupBox.Controls.Add(this.label1);
			this.bottomGroupBox.Controls.Add(this.chartMaxDecimalEdit);
			this.bottomGroupBox.Controls.Add(this.chartMaxRadioBtn);
			this.bottomGroupBox.Controls.Add(this.m2RadioBtn);
			this.bottomGroupBox.Controls.Add(this.m1RadioBtn);
			this.bottomGroupBox.Controls.Add(this.e500RadioBtn);
			this.bottomGroupBox.Controls.Add(this.e200RadioBtn);
			this.bottomGroupBox.Dock = System.Windows.Forms.DockStyle.Fill;
			this.bottomGroupBox.Location = new System.Drawing.Point(6, 0);
			this.bottomGroupBox.Name = "bottomGroupBox";
			this.bottomGroupBox.Size = new System.Drawing.Size(202, 167);
			this.bottomGroupBox.TabIndex = 106;
			this.bottomGroupBox.TabStop = false;
			this.bottomGroupBox.Text = "Oszlopdiagram méretezése";
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.Location = new System.Drawing.Point(179, 116);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(17, 13);
			this.label1.TabIndex = 6;
			this.label1.Text = "Ft";
			// 
			// chartMaxDecimalEdit
			// 
			this.chartMaxDecimalEdit.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append;
			this.chartMaxDecimalEdit.DataBindings.Add(new System.Windows.Forms.Binding("Value", this.settingsBindingSource, "ChartMaxValue", true));
			this.chartMaxDecimalEdit.Location = new System.Drawing.Point(97, 112);
			this.chartMaxDecimalEdit.Name = "chartMaxDecimalEdit";
			this.chartMaxDecimalEdit.Size = new System.Drawing.Size(77, 21);
			this.chartMaxDecimalEdit.TabIndex = 110;
			// 
			// chartMaxRadioBtn
			// 
			this.chartMaxRadioBtn.AutoSize = true;
			this.chartMaxRadioBtn.Location = new System.Drawing.Point(6, 114);
			this.chartMaxRadioBtn.Name = "chartMaxRadioBtn";
			this.chartMaxRadioBtn.Size = new System.Drawing.Size(85, 17);
			this.chartMaxRadioBtn.TabIndex = 109;
			this.chartMaxRadioBtn.Text = "Egyedi érték";
			this.chartMaxRadioBtn.UseVisualStyleBackColor = true;
			// 
			// m2RadioBtn
			// 
			this.m2RadioBtn.AutoSize = true;
			this.m2RadioBtn.Location = new System.Drawing.Point(6, 91);
			this.m2RadioBtn.Name = "m2RadioBtn";
			this.m2RadioBtn.Size = new System.Drawing.Size(52, 17);
			this.m2RadioBtn.TabIndex = 108;
			this.m2RadioBtn.Text = "2 mFt";
			this.m2RadioBtn.UseVisualStyleBackColor = true;
			// 
			// m1RadioBtn
			// 
			this.m1RadioBtn.AutoSize = true;
			this.m1RadioBtn.Location = new System.Drawing.Point(6, 68);
			this.m1RadioBtn.Name = "m1RadioBtn";
			this.m1RadioBtn.Size = new System.Drawing.Size(52, 17);
			this.m1RadioBtn.TabIndex = 107;
			this.m1RadioBtn.Text = "1 mFt";
			this.m1RadioBtn.UseVisualStyleBackColor = true;
			// 
			// e500RadioBtn
			// 
			this.e500RadioBtn.AutoSize = true;
			this.e500RadioBtn.Location = new System.Drawing.Point(6, 43);
			this.e500RadioBtn.Name = "e500RadioBtn";
			this.e500RadioBtn.Size = new System.Drawing.Size(62, 17);
			this.e500RadioBtn.TabIndex = 106;
			this.e500RadioBtn.Text = "500 eFt";
			this.e500RadioBtn.UseVisualStyleBackColor = true;
			// 
			// e200RadioBtn
			// 
			this.e200RadioBtn.AutoSize = true;
			this.e200RadioBtn.Location = new System.Drawing.Point(6, 20);
			this.e200RadioBtn.Name = "e200RadioBtn";
			this.e200RadioBtn.Size = new System.Drawing.Size(62, 17);
			this.e200RadioBtn.TabIndex = 105;
			this.e200RadioBtn.Text = "250 eFt";
			this.e200RadioBtn.UseVisualStyleBackColor = true;
			// 
			// showPhotoRadioBtn
			// 
			this.showPhotoRadioBtn.AutoSize = true;
			this.showPhotoRadioBtn.DataBindings.Add(new System.Windows.Forms.Binding("Checked", this.settingsBindingSource, "IsPhotoPanel", true));
			this.showPhotoRadioBtn.Location = new System.Drawing.Point(6, 35);
			this.showPhotoRadioBtn.Name = "showPhotoRadioBtn";
			this.showPhotoRadioBtn.Size = new System.Drawing.Size(121, 17);
			this.showPhotoRadioBtn.TabIndex = 106;
			this.showPhotoRadioBtn.Text = "Fotók megjelenítése";
			this.showPhotoRadioBtn.UseVisualStyleBackColor = true;
			// 
			// showChartRadioBtn
			// 
			this.showChartRadioBtn.AutoSize = true;
			this.showChartRadioBtn.Checked = true;
			this.showChartRadioBtn.Location = new System.Drawing.Point(6, 12);
			this.showChartRadioBtn.Name = "showChartRadioBtn";
			this.showChartRadioBtn.Size = new System.Drawing.Size(212, 17);
			this.showChartRadioBtn.TabIndex = 107;
			this.showChartRadioBtn.TabStop = true;
			this.showChartRadioBtn.Text = "Havi összesítő oszlopdiagram mutatása";
			this.showChartRadioBtn.UseVisualStyleBackColor = true;
			// 
			// splitContainer1
			// 
			this.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
			this.splitContainer1.Location = new System.Drawing.Point(0, 0);
			this.splitContainer1.Name = "splitContainer1";
			// 
			// splitContainer1.Panel1
			// 
			this.splitContainer1.Panel1.Controls.Add(this.groupBox1);
			this.splitContainer1.Panel1.Controls.Add(this.groupBox);
			this.splitContainer1.Panel1.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
			// 
			// splitContainer1.Panel2
			// 
			this.splitContainer1.Panel2.Controls.Add(this.bottomGroupBox);
			this.splitContainer1.Panel2.Padding = new System.Windows.Forms.Padding(6, 0, 6, 6);
			this.splitContainer1.Size = new System.Drawing.Size(469, 173);
			this.splitContainer1.SplitterDistance = 251;
			this.splitContainer1.TabIndex = 111;
			// 
			// groupBox1
			// 
			this.groupBox1.Controls.Add(this.numericUpDown);
			this.groupBox1.Controls.Add(this.timerLabel);
			this.groupBox1.Controls.Add(this.showChartRadioBtn);
			this.groupBox1.Controls.Add(this.showPhotoRadioBtn);
			this.groupBox1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.groupBox1.Location = new System.Drawing.Point(6, 80);
			this.groupBox1.Name = "groupBox1";
			this.groupBox1.Size = new System.Drawing.Size(239, 87);
			this.groupBox1.TabIndex = 108;
			this.groupBox1.TabStop = false;
			// 
			// SettingDialog
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(469, 267);
			this.MaximizeBox = false;
			this.MinimumSize = new System.Drawing.Size(263, 132);
			this.Name = "SettingDialog";
			this.Text = " Beállítások";
			this.Load += new System.EventHandler(this.SettingsDialog_Load);
			this.Shown += new System.EventHandler(this.SettingDialog_Shown);
			this.FunctionPanel.ResumeLayout(false);
			this.DataPanel.ResumeLayout(false);
			this.ButtonsPanel.ResumeLayout(false);
			this.MainPanel.ResumeLayout(false);
			this.groupBox.ResumeLayout(false);
			this.groupBox.PerformLayout();
			((System.ComponentModel.ISupportInitialize)(this.settingsBindingSource)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.settingDataSet)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.numericUpDown)).EndInit();
			this.bottomGroupBox.ResumeLayout(false);
			this.bottomGroupBox.PerformLayout();
			this.splitContainer1.Panel1.ResumeLayout(false);
			this.splitContainer1.Panel2.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.splitContainer1)).EndInit();
			this.splitContainer1.ResumeLayout(false);
			this.groupBox1.ResumeLayout(false);
			this.groupBox1.PerformLayout();
			this.ResumeLayout(false);
		}
		#endregion Windows Form Designer generated code
	}
}
