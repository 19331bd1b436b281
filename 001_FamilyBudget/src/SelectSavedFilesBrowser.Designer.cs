namespace FamilyBudget
{
    partial class SelectSavedFilesBrowser
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(FamilyBudget.SelectSavedFilesBrowser));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            this.Browser = new Cobra.Custom.CBrowserGrid();
            this.dateColumn = new Cobra.Custom.DateColumn();
            this.columnColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.photosPathColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.settingColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.journalColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.loanColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.engagementColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.expectedColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.subColumnColumn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.FunctionPanel.SuspendLayout();
            this.DataPanel.SuspendLayout();
            this.ButtonsPanel.SuspendLayout();
            this.MainPanel.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.Browser)).BeginInit();
            this.SuspendLayout();
            // 
            // FunctionPanel
            // 
            resources.ApplyResources(this.FunctionPanel, "FunctionPanel");
            // 
            // DataPanel
            // 
            this.DataPanel.Controls.Add(this.Browser);
            resources.ApplyResources(this.DataPanel, "DataPanel");
            // 
            // ButtonsPanel
            // 
            resources.ApplyResources(this.ButtonsPanel, "ButtonsPanel");
            // 
            // FilterPanel
            // 
            resources.ApplyResources(this.FilterPanel, "FilterPanel");
            // 
            // SelectPanel
            // 
            resources.ApplyResources(this.SelectPanel, "SelectPanel");
            // 
            // MainPanel
            // 
            resources.ApplyResources(this.MainPanel, "MainPanel");
            // 
            // Browser
            // 
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(237)))), ((int)(((byte)(232)))), ((int)(((byte)(216)))));
            this.Browser.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.Browser.BackgroundColor = System.Drawing.Color.White;
            this.Browser.BorderStyle = System.Windows.Forms.BorderStyle.None;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Tahoma", 8.25F);
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.Browser.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.Browser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.Browser.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dateColumn,
            this.columnColumn,
            this.photosPathColumn,
            this.settingColumn,
            this.journalColumn,
            this.loanColumn,
            this.engagementColumn,
            this.expectedColumn,
            this.subColumnColumn});
            resources.ApplyResources(this.Browser, "Browser");
            this.Browser.MultiSelect = false;
            this.Browser.Name = "Browser";
            this.Browser.ShowDelete = false;
            this.Browser.ShowInsert = false;
            this.Browser.ShowOpen = false;
            this.Browser.ShowRefresh = false;
            this.Browser.RecSelectCommand += new System.EventHandler(this.Browser_RecSelectCommand);
            // 
            // dateColumn
            // 
            this.dateColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.dateColumn.DisplayFormat = Cobra.Util.CDateTimeField.DisplayFormats.k;
            resources.ApplyResources(this.dateColumn, "dateColumn");
            this.dateColumn.Name = "dateColumn";
            // 
            // columnColumn
            // 
            resources.ApplyResources(this.columnColumn, "columnColumn");
            this.columnColumn.Name = "columnColumn";
            // 
            // photosPathColumn
            // 
            resources.ApplyResources(this.photosPathColumn, "photosPathColumn");
            this.photosPathColumn.Name = "photosPathColumn";
            // 
            // settingColumn
            // 
            resources.ApplyResources(this.settingColumn, "settingColumn");
            this.settingColumn.Name = "settingColumn";
            // 
            // journalColumn
            // 
            resources.ApplyResources(this.journalColumn, "journalColumn");
            this.journalColumn.Name = "journalColumn";
            // 
            // loanColumn
            // 
            resources.ApplyResources(this.loanColumn, "loanColumn");
            this.loanColumn.Name = "loanColumn";
            // 
            // engagementColumn
            // 
            resources.ApplyResources(this.engagementColumn, "engagementColumn");
            this.engagementColumn.Name = "engagementColumn";
            // 
            // expectedColumn
            // 
            resources.ApplyResources(this.expectedColumn, "expectedColumn");
            this.expectedColumn.Name = "expectedColumn";
            // 
            // subColumnColumn
            // 
            resources.ApplyResources(this.subColumnColumn, "subColumnColumn");
            this.subColumnColumn.Name = "subColumnColumn";
            // 
            // SelectSavedFilesBrowser
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.KeyPreview = true;
            this.Name = "SelectSavedFilesBrowser";
            this.ShowInfoLabel = false;
            this.Load += new System.EventHandler(this.SelectDataBaseBrowser_Load);
            this.FunctionPanel.ResumeLayout(false);
            this.DataPanel.ResumeLayout(false);
            this.ButtonsPanel.ResumeLayout(false);
            this.MainPanel.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.Browser)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion
        private Cobra.Custom.CBrowserGrid Browser;
        private Cobra.Custom.DateColumn dateColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn columnColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn photosPathColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn settingColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn journalColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn loanColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn engagementColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn expectedColumn;
        private System.Windows.Forms.DataGridViewTextBoxColumn subColumnColumn;

    }
}
