/*
 * Lets the user pick one saved backup set from a folder. On load it lists the backup XML files as
 * grid rows, and after the dialog closes the caller reads the chosen row's file paths through the
 * string properties. Each property returns the full path stored in its column for the current row,
 * or an empty string when no row is current. Selecting a record acts like pressing OK when that
 * button is shown.
 */
using System;
using System.Windows.Forms;
using System.IO;
using Cobra.Context;

namespace FamilyBudget
{
    public partial class SelectSavedFilesBrowser : Cobra.Base.BrowserBase
    {
        public string Column
        {
            get
            {
                // No current row, for example when the folder held no Column files, gives an empty
                // string instead of an exception; every property below uses the same guard.
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                // Cells are filled only by Load, which first sets each one to an empty string, so
                // a row whose file kind was missing returns empty here.
                return this.Browser.CurrentRow.Cells[this.columnColumn.Index].Value.ToString();
            }
        }
        public string PhotosPath
        {
            get
            {
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                return this.Browser.CurrentRow.Cells[this.photosPathColumn.Index].Value.ToString();
            }
        }
        public string Journal
        {
            get
            {
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                return this.Browser.CurrentRow.Cells[this.journalColumn.Index].Value.ToString();
            }
        }
        public string Setting
        {
            get
            {
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                return this.Browser.CurrentRow.Cells[this.settingColumn.Index].Value.ToString();
            }
        }
        public string Loan
        {
            get
            {
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                return this.Browser.CurrentRow.Cells[this.loanColumn.Index].Value.ToString();
            }
        }
        public string Engagement
        {
            get
            {
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                return this.Browser.CurrentRow.Cells[this.engagementColumn.Index].Value.ToString();
            }
        }
        public string SubColumn
        {
            get
            {
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                return this.Browser.CurrentRow.Cells[this.subColumnColumn.Index].Value.ToString();
            }
        }
        public string Expected
        {
            get
            {
                if (this.Browser.CurrentRow == null)
                {
                    return string.Empty;
                }
                return this.Browser.CurrentRow.Cells[this.expectedColumn.Index].Value.ToString();
            }
        }
        
        /// <summary>
        /// Folder searched by Load; it is set in the constructor, before the form is shown and Load
        /// runs.
        /// </summary>
        private string mBackupPath = string.Empty;
 
        public SelectSavedFilesBrowser(string pBackupPath)
        {
            InitializeComponent();
            mBackupPath = pBackupPath;
        }

        /// <summary>
        /// Builds one row per Column*.xml file and fills the other file kinds into the same rows by
        /// position. The nth file of each kind is matched with the nth Column file in
        /// name order, so a set is only consistent if every kind exists for each
        /// backup.
        /// </summary>
        private void SelectDataBaseBrowser_Load(object sender, EventArgs e)
        {
            string[] files;
            int max = 0;
            int dateMax = 0;

            // Full paths sorted by name, so row i ends up holding the ith Column file.
            files = Directory.GetFiles(mBackupPath,"Column*.xml");
            Array.Sort(files);
            for (int i = 0; i < files.Length; i++)
            {
                Browser.Rows.Add(1);
                // Indexing by i assumes the grid had no rows before this loop, so the row just
                // appended is row i.
                Browser.Rows[i].Cells[this.dateColumn.Index].Value = File.GetLastWriteTime(files[i]);
                Browser.Rows[i].Cells[this.columnColumn.Index].Value = files[i];
                // Every other column starts empty so the property getters never read a null cell
                // value, even when a file kind has fewer files than there are rows.
                Browser.Rows[i].Cells[this.settingColumn.Index].Value = string.Empty;
                Browser.Rows[i].Cells[this.journalColumn.Index].Value = string.Empty;
                Browser.Rows[i].Cells[this.loanColumn.Index].Value = string.Empty;
                Browser.Rows[i].Cells[this.engagementColumn.Index].Value = string.Empty;
                Browser.Rows[i].Cells[this.subColumnColumn.Index].Value = string.Empty;
                Browser.Rows[i].Cells[this.expectedColumn.Index].Value = string.Empty;
                Browser.Rows[i].Cells[this.photosPathColumn.Index].Value = string.Empty;
            }
            // Row count, used below to clip each file kind. Example: with 3 Column files and 5
            // Settings files, max becomes 3 and only the first three Settings paths are placed;
            // with 2 Journal files, row 2 keeps an empty Journal cell.
            dateMax = files.Length;
            files = null;
            files = Directory.GetFiles(mBackupPath,"Settings*.xml");
            Array.Sort(files);
            max = files.Length;
            // Clipping keeps i below the row count, so Rows[i] never goes past the last row.
            if (max > dateMax) max = dateMax;
            for (int i = 0; i < max; i++)
                Browser.Rows[i].Cells[this.settingColumn.Index].Value = files[i];

            files = null;
            files = Directory.GetFiles(mBackupPath,"Journal*.xml");
            Array.Sort(files);
            max = files.Length;
            if (max > dateMax) max = dateMax;
            for (int i = 0; i < max; i++)
                Browser.Rows[i].Cells[this.journalColumn.Index].Value = files[i];

            files = null;
            files = Directory.GetFiles(mBackupPath,"Loan*.xml");
            Array.Sort(files);
            max = files.Length;
            if (max > dateMax) max = dateMax;
            for (int i = 0; i < max; i++)
                Browser.Rows[i].Cells[this.loanColumn.Index].Value = files[i];

            files = null;
            files = Directory.GetFiles(mBackupPath,"Engagement*.xml");
            Array.Sort(files);
            max = files.Length;
            if (max > dateMax) max = dateMax;
            for (int i = 0; i < max; i++)
                Browser.Rows[i].Cells[this.engagementColumn.Index].Value = files[i];

            files = null;
            files = Directory.GetFiles(mBackupPath,"SubColumn*.xml");
            Array.Sort(files);
            max = files.Length;
            if (max > dateMax) max = dateMax;
            for (int i = 0; i < max; i++)
                Browser.Rows[i].Cells[this.subColumnColumn.Index].Value = files[i];

            files = null;
            files = Directory.GetFiles(mBackupPath,"PhotosPath*.xml");
            Array.Sort(files);
            max = files.Length;
            if (max > dateMax) max = dateMax;
            for (int i = 0; i < max; i++)
                Browser.Rows[i].Cells[this.photosPathColumn.Index].Value = files[i];

            files = null;
            files = Directory.GetFiles(mBackupPath,"Expected*.xml");
            Array.Sort(files);
            max = files.Length;
            if (max > dateMax) max = dateMax;
            for (int i = 0; i < max; i++)
                Browser.Rows[i].Cells[this.expectedColumn.Index].Value = files[i];
            // Sorting must come last, because the fill loops above address rows by index and rely
            // on rows still being in Column-file name order.
            Browser.Sort(this.dateColumn, System.ComponentModel.ListSortDirection.Descending);
            // Shows the descending arrow on the date header to match the sort just applied.
            this.dateColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending;
        }

        /// <summary>
        /// Handler for the grid's record-select command, wired in InitializeComponent.
        /// </summary>
        private void Browser_RecSelectCommand(object sender, EventArgs e)
        {
            // Confirms only when OK is visible, so a browser opened without an OK button ignores
            // the select command.
            if (this.OkBtn.Visible)
            {
                base.OkBtn_Click(sender, e);
            }
        }

        
    }
}
