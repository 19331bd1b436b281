/*
 * Stores the budget program's data as XML files in one folder and moves it between those files and
 * typed DataSets. Most Load methods clear the dataset they are given, pass the file's text with
 * the dataset to PluginParam.ReadXml, and write the dataset back out with its schema when the file
 * is absent, so the file exists afterwards. Every Save, Update and Delete method first loads a
 * fresh copy of the whole file, changes one row or a group of rows, calls AcceptChanges, and
 * rewrites the whole file; no dataset is kept between calls. New rows get the highest stored Id
 * plus one. Journal.xml holds both ColumnLog and SubColumnLog, Loan.xml holds loans with their
 * payments, and Engagement.xml holds engagements with their items.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.IO;
using System.Net.Sockets;
using System.Data.SqlClient;
using System.Data;
using System.Net.NetworkInformation;
using System.Net.Cache;
using System.Drawing;

using Cobra.Util;

namespace FamilyBudget
{
  /// <summary>
  /// Static, so its only state is the path fields and IsLicenc, shared by every caller. Each method
  /// builds its file name from CurrentDataPath at the moment it runs.
  /// </summary>
  public static class DataManager
  {
        #region Variabled declarations

        /// <summary>
        /// Folder for every data file below. It starts as the executable's folder, and changing it
        /// sends all later loads and saves to the new folder.
        /// </summary>
        public static string CurrentDataPath = Path.GetDirectoryName(Application.ExecutablePath);
        /// <summary>
        /// The user profile folder joined with a fixed subfolder name.
        /// </summary>
        public static string builtInPath = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile) + @"\000";
        /// <summary>
        /// Also the executable's folder, but unlike CurrentDataPath this is the folder FirstStart
        /// looks in.
        /// </summary>
        public static string unBuiltInPath = Path.GetDirectoryName(Application.ExecutablePath);

        public static bool IsLicenc = false; 



        #endregion

        #region Public programsrutin


    /// <summary>
    /// Returns the settings row from Settings.xml and fills any null flag or chart limit with its
    /// default, so every load also rewrites the file. When the file is missing or has no rows, a
    /// row of default values is built, added and saved instead. Any exception is swallowed, and the
    /// caller gets whatever r held at that point: null if the failure came before a row was picked
    /// or created.
    /// </summary>
    public static SettingDataSet.SettingsRow LoadSettings()
    {
        SettingDataSet _table = new SettingDataSet();
        SettingDataSet.SettingsRow r = null;
        string _fileName = CurrentDataPath + "\\Settings.xml";
        // Invariant-culture yyyy.MM.dd text, so the fixed character positions used for LicenceId
        // point at the same digits under any regional setting.
        string _date = DateTime.Today.ToString("yyyy.MM.dd", System.Globalization.CultureInfo.InvariantCulture);

        _table.Settings.Clear();

        try
        {
            // A missing file falls through to the default row further down.
            if (File.Exists(_fileName))
            {
                StreamReader sr = new StreamReader(_fileName);
                string s = sr.ReadToEnd();

                sr.Close();

                PluginParam.ReadXml(_table, s);

                // A file whose Settings table has no rows also falls through to the defaults,
                // which then overwrite it.
                if (_table.Settings.Rows.Count > 0)
                {
                    // Only the first row is used; any further rows stay in the table and are
                    // written back unchanged.
                    r = _table.Settings[0];

                    if (r.IsLicenceIdNull())
                    {
                        // The number is built from the yyyy.MM.dd date text by fixed character
                        // positions (0–3, 5–6, 8–9) and then multiplied by 5.
                        r.LicenceId = Convert.ToDouble(_date.Substring(0, 4) + _date.Substring(5, 2) + _date.Substring(8, 2)) * 5;
                    }

                    // A row without these values gets false for each. TimerLoop and IncomeMax are
                    // not backfilled here and keep whatever the file holds.
                    if (r.IsHideLoanPageNull()) r.HideLoanPage = false;
                    if (r.IsHideRepeatPageNull()) r.HideRepeatPage = false;
                    if (r.IsIsPhotoPanelNull()) r.IsPhotoPanel = false;
                    if (r.IsIsSubColumnNull()) r.IsSubColumn = false;
                    if (r.IsIsCheckNewVersionNull()) r.IsCheckNewVersion = false;

                    // ChartMaxValue gets 500000, the same value a new default row receives.
                    if (r.IsChartMaxValueNull()) r.ChartMaxValue = 500000;

                    StringWriter ssw = new StringWriter();
                    _table.WriteXml(ssw, XmlWriteMode.WriteSchema);
                    // The file is rewritten even when nothing was null, with the schema included
                    // so a later read knows the column types.
                    System.IO.File.WriteAllText(_fileName, ssw.ToString());

                    // The returned row belongs to the local SettingDataSet created above, so later
                    // edits to it reach no file through this method.
                    return r;
                }
            }

            // Default value
            r = _table.Settings.NewSettingsRow();
            // Reached when the file is absent or has no rows. These are the values a first run
            // starts with.
            r.TimerLoop = 10;
            // Same date-derived value that a stored row with a null LicenceId receives above.
            r.LicenceId = Convert.ToDouble(_date.Substring(0, 4) + _date.Substring(5, 2) + _date.Substring(8, 2)) * 5;
            r.HideLoanPage = false;
            r.HideRepeatPage = false;
            r.IncomeMax = 2;
            r.IsCheckNewVersion = false;
            r.IsSubColumn = false;
            r.IsPhotoPanel = false;
            r.ChartMaxValue = 500000;
            // The row has to be in the table before WriteXml, or it would not be part of the saved
            // file or of what the caller gets back.
            _table.Settings.AddSettingsRow(r);

            StringWriter sw = new StringWriter();
            _table.WriteXml(sw, XmlWriteMode.WriteSchema);
            System.IO.File.WriteAllText(_fileName, sw.ToString());

        }
        catch
        { }

        // Also reached after a swallowed exception, when r may still be null.
        return r;
    }


        #region Column

        /// <summary>
        /// Fills the given dataset from Column.xml and returns the same instance. When the file is
        /// missing, only the Columns table is emptied, eight fixed columns with Ids 1 to 8 are
        /// added, and the result is written out, so later calls read them from the file. Exceptions
        /// from reading or writing reach the caller.
        /// </summary>
        public static BookingColumnDataSet LoadColumn(BookingColumnDataSet pDataset)
        {
            BookingColumnDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\Column.xml";

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    // The file text is already in memory when Clear runs, so a failed read leaves
                    // the dataset's previous contents in place.
                    _table.Clear();

                    PluginParam.ReadXml(_table, s);
                }
                else
                {
                    // Only the Columns table is emptied here. Any other tables in the dataset keep
                    // their rows and go into the new file with the defaults.
                    _table.Columns.Clear();
                    BookingColumnDataSet.ColumnsRow r = null;

                    // Fix, neccessary columllumns insert
                    r = _table.Columns.NewColumnsRow();
                    r.Id = 1;
                    r.Name = "Fizetés";
                    // This first default is the only one with Side 1; the seven others all use -1.
                    r.Side = 1;
                    // Color is stored as its 32-bit ARGB integer, not as a color name.
                    r.Color = Color.LightGray.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    r = _table.Columns.NewColumnsRow();
                    r.Id = 2;
                    r.Name = "Villany";
                    r.Side = -1;
                    r.Color = Color.LightBlue.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    r = _table.Columns.NewColumnsRow();
                    r.Id = 3;
                    r.Name = "Gáz";
                    r.Side = -1;
                    r.Color = Color.LightCoral.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    r = _table.Columns.NewColumnsRow();
                    r.Id = 4;
                    r.Name = "Szemétszállitás";
                    r.Side = -1;
                    r.Color = Color.LightGreen.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    r = _table.Columns.NewColumnsRow();
                    r.Id = 5;
                    r.Name = "Kábeltévé";
                    r.Side = -1;
                    r.Color = Color.LightSeaGreen.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    r = _table.Columns.NewColumnsRow();
                    r.Id = 6;
                    r.Name = "Mobil előfizetés";
                    r.Side = -1;
                    r.Color = Color.LimeGreen.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    r = _table.Columns.NewColumnsRow();
                    r.Id = 7;
                    r.Name = "Biztosítás";
                    r.Side = -1;
                    r.Color = Color.LightSteelBlue.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    r = _table.Columns.NewColumnsRow();
                    r.Id = 8;
                    r.Name = "Lakásrészlet";
                    r.Side = -1;
                    r.Color = Color.LightGoldenrodYellow.ToArgb();
                    _table.Columns.AddColumnsRow(r);

                    // Writing the defaults now means every later call takes the File.Exists branch
                    // and reads them back.
                    StringWriter sw = new StringWriter();
                    _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(_fileName, sw.ToString());
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }


        /// <summary>
        /// Replaces Column.xml with the dataset's current contents. WriteXml writes current row
        /// values and leaves out rows marked deleted, so the text built before AcceptChanges
        /// already matches what AcceptChanges keeps.
        /// </summary>
        public static void SaveColumn(BookingColumnDataSet pDataSet)
        {
            string _fileName = CurrentDataPath + "\\Column.xml";

            StringWriter sw = new StringWriter();
            pDataSet.WriteXml(sw, XmlWriteMode.WriteSchema);
            pDataSet.AcceptChanges();

            try
            {
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion


        #region SubColumn

        /// <summary>
        /// Empties the given dataset and fills it from SubColumn.xml. When the file is absent, the
        /// empty dataset is written out with its schema, which creates the file. Returns the
        /// instance it was given.
        /// </summary>
        public static BookingSubColumnDataSet LoadSubColumn(BookingSubColumnDataSet pDataset)
        {
            BookingSubColumnDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\SubColumn.xml";

            _table.Clear();

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    PluginParam.ReadXml(_table, s);
                }
                else
                {
                    // The dataset is empty here because of the Clear above, so the new file holds
                    // only the schema.
                    StringWriter sw = new StringWriter();
                    _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(_fileName, sw.ToString());
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }


        /// <summary>
        /// Same write order as SaveColumn, for SubColumn.xml: the whole file is replaced with the
        /// dataset's current rows, then the dataset's changes are accepted.
        /// </summary>
        public static void SaveSubColumn(BookingSubColumnDataSet pDataSet)
        {
            string _fileName = CurrentDataPath + "\\SubColumn.xml";

            StringWriter sw = new StringWriter();
            pDataSet.WriteXml(sw, XmlWriteMode.WriteSchema);
            pDataSet.AcceptChanges();

            try
            {
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion



        #region Photo paths

        /// <summary>
        /// Same load-or-create steps as LoadSubColumn, for PhotosPath.xml.
        /// </summary>
        public static PhotosPathDataSet LoadPhotoPath(PhotosPathDataSet pDataset)
        {
            PhotosPathDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\PhotosPath.xml";

            _table.Clear();

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    PluginParam.ReadXml(_table, s);
                }
                else
                {
                    StringWriter sw = new StringWriter();
                    _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(_fileName, sw.ToString());
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }


        /// <summary>
        /// Replaces PhotosPath.xml with the dataset's current rows, then accepts its changes.
        /// </summary>
        public static void SavePhotoPath(PhotosPathDataSet pDataSet)
        {
            string _fileName = CurrentDataPath + "\\PhotosPath.xml";

            StringWriter sw = new StringWriter();
            pDataSet.WriteXml(sw, XmlWriteMode.WriteSchema);
            pDataSet.AcceptChanges();

            try
            {
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion


        #region Journal

        /// <summary>
        /// Clears the given dataset and loads Journal.xml into it; that file holds both the
        /// ColumnLog and SubColumnLog tables. Each journal write method below starts from this
        /// call, so a missing journal file is created empty by the first of them.
        /// </summary>
        public static BookingDialogDataSet LoadColumnLog(BookingDialogDataSet pDataset)
        {
            BookingDialogDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\Journal.xml";

            _table.Clear();

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    PluginParam.ReadXml(_table, s);
                }
                else
                {
                    StringWriter sw = new StringWriter();
                    _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(_fileName, sw.ToString());
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }


        /// <summary>
        /// Reads the whole journal into a new dataset and returns the ColumnLog row whose Id is
        /// pId. It returns null when the file is missing or no row has that Id. The row stays
        /// attached to that private dataset, so changing it writes nothing; UdateColumnLogRow
        /// copies a row's values into a freshly loaded copy and saves that.
        /// </summary>
        public static BookingDialogDataSet.ColumnLogRow LoadColumnLogRow(int pId)
        {
            BookingDialogDataSet _table = new BookingDialogDataSet();
            string _fileName = CurrentDataPath + "\\Journal.xml";

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    _table.Clear();

                    PluginParam.ReadXml(_table, s);

                    // FindById searches by the table's key and gives null when nothing matches.
                    BookingDialogDataSet.ColumnLogRow r = _table.ColumnLog.FindById(pId);
                    if (r != null) return r;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return null;
        }

        
        /// <summary>
        /// Saves one journal entry and returns its Id. A positive pRow.Id edits the stored row with
        /// that Id in place. An Id of zero or less appends a new row with the next Id: stored Ids 3
        /// and 7 give 8, and an empty table gives 1. pRow itself is never added to a table; only
        /// its values are copied, so it may come from any dataset.
        /// </summary>
        public static int UdateColumnLogRow(BookingDialogDataSet.ColumnLogRow pRow)
        {
            BookingDialogDataSet _data = new BookingDialogDataSet();
            _data = LoadColumnLog(_data);
            BookingDialogDataSet.ColumnLogRow _row = null;

            string _fileName = CurrentDataPath + "\\Journal.xml";

            try
            {
                if (pRow.Id > 0)
                {
                    _row = _data.ColumnLog.FindById(pRow.Id);

                    if (_row != null)
                    {
                        _row.IncomeAmount = pRow.IncomeAmount;
                        _row.CostAmount = pRow.CostAmount;
                        _row.Date = pRow.Date;
                        _row.ColumnId = pRow.ColumnId;
                        _row.ColumnName = pRow.ColumnName;
                        // A null Note in pRow leaves the stored note as it was.
                        if (!pRow.IsNoteNull()) _row.Note = pRow.Note;
                    }
                }
                else
                {
                    _row = _data.ColumnLog.NewColumnLogRow();

                    // Distinct does not change the maximum; the list is only used for its count
                    // and its Max.
                    List<int> lst_id = _data.ColumnLog.AsEnumerable().Select(rr => rr.Id).Distinct().ToList();

                    if (lst_id.Count == 0)
                        _row.Id = 1;
                    else
                        _row.Id = lst_id.Max() + 1;

                    _row.IncomeAmount = pRow.IncomeAmount;
                    _row.CostAmount = pRow.CostAmount;
                    _row.Date = pRow.Date;
                    _row.ColumnId = pRow.ColumnId;
                    _row.ColumnName = pRow.ColumnName;
                    if (!pRow.IsNoteNull()) _row.Note = pRow.Note;

                    _data.ColumnLog.AddColumnLogRow(_row);
                }

                // Commits the edit in memory; the XML written next carries the current values.
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _row.Id;
        }


        /// <summary>
        /// Removes the journal entry with Id pId and every SubColumnLog row whose ColumnLogId is
        /// pId, then rewrites Journal.xml. LoadColumnLog runs first so the file exists, and the
        /// file is then read a second time into the same dataset. When no entry has that Id,
        /// nothing is deleted and the file is written back as it was.
        /// </summary>
        public static void DeleteColumnLogRow(int pId)
        {
            BookingDialogDataSet _data = new BookingDialogDataSet();
            _data = LoadColumnLog(_data);

            string _fileName = CurrentDataPath + "\\Journal.xml";

            if (File.Exists(_fileName))
            {
                StreamReader sr = new StreamReader(_fileName);
                string s = sr.ReadToEnd();

                sr.Close();

                // Clearing before the second read keeps the rows from the first load from being
                // combined with the rows read again.
                _data.Clear();

                PluginParam.ReadXml(_data, s);

                BookingDialogDataSet.ColumnLogRow r = _data.ColumnLog.FindById(pId);

                if (r != null)
                {
                    r.Delete();
                    
                    // Walks from the last row down, so the rows still to be checked keep their
                    // indices even if Delete takes a row out at once. The cast expects an int in
                    // ColumnLogId for every row.
                    for (int i = _data.SubColumnLog.Rows.Count - 1; i > -1; i--)
                    {
                        if ((int)_data.SubColumnLog.Rows[i][_data.SubColumnLog.ColumnLogIdColumn] == pId)
                        {
                            _data.SubColumnLog.Rows[i].Delete();
                        }
                    }
                }
            }

            try
            {
                // AcceptChanges removes the rows marked deleted from the tables before the XML is
                // written.
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch(Exception ex)
            {
                throw ex;
            }
        }

        #endregion


        #region SubColumnLog

        /// <summary>
        /// Replaces the given dataset's contents with Journal.xml and returns it. Unlike
        /// LoadColumnLog, a missing file leaves the dataset untouched and creates no file.
        /// </summary>
        public static BookingDialogDataSet LoadSubColumnLog(BookingDialogDataSet pDataset)
        {
            BookingDialogDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\Journal.xml";

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    _table.Clear();

                    PluginParam.ReadXml(_table, s);
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }

        
        /// <summary>
        /// pId is compared with ColumnLogId, not with a sub row's own Id. This removes every
        /// SubColumnLog row of one journal entry and keeps the entry itself. The file is rewritten
        /// even when no row matched.
        /// </summary>
        public static void DeleteSubColumnLogRow(int pId)
        {
            BookingDialogDataSet _data = new BookingDialogDataSet();
            _data = LoadColumnLog(_data);

            string _fileName = CurrentDataPath + "\\Journal.xml";

            if (File.Exists(_fileName))
            {
                StreamReader sr = new StreamReader(_fileName);
                string s = sr.ReadToEnd();

                sr.Close();

                // Same reason for clearing before the second read as in DeleteColumnLogRow.
                _data.Clear();

                PluginParam.ReadXml(_data, s);

                // Walks backward for the same reason as in DeleteColumnLogRow.
                for (int i = _data.SubColumnLog.Rows.Count - 1; i > -1; i--)
                {
                    if ((int)_data.SubColumnLog.Rows[i][_data.SubColumnLog.ColumnLogIdColumn] == pId)
                    {
                        _data.SubColumnLog.Rows[i].Delete();
                    }
                }
            }

            try
            {
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Update SubColumnLog
        /// </summary>
        /// <param name="pRow"></param>
        /// <param name="pColumnId"></param>
        /// <returns>Id of the new SubColumnLogRow</returns>
        public static int UpdateSubColumnLogRow(BookingDialogDataSet.SubColumnLogRow pRow, int pColumnId)
        {
            // Always appends. A new SubColumnLog row takes the highest stored Id plus one and
            // copies ColumnLogId, Amount and SubColumnId from pRow; no existing row is edited.
            BookingDialogDataSet _data = new BookingDialogDataSet();
            _data = LoadColumnLog(_data);
            BookingDialogDataSet.SubColumnLogRow _row = null;
            
            string _fileName = CurrentDataPath + "\\Journal.xml";
            
            try
            {
                _row = _data.SubColumnLog.NewSubColumnLogRow();

                List<int> lst_id = _data.SubColumnLog.AsEnumerable().Select(rr => rr.Id).Distinct().ToList();

                if (lst_id.Count == 0)
                    _row.Id = 1;
                else
                    _row.Id = lst_id.Max() + 1;

                // This link is what DeleteColumnLogRow and DeleteSubColumnLogRow match on when
                // they remove sub rows.
                _row.ColumnLogId = pRow.ColumnLogId;
                _row.Amount = pRow.Amount;
                _row.SubColumnId = pRow.SubColumnId;

                _data.SubColumnLog.AddSubColumnLogRow(_row);

                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _row.Id; 
        }

        #endregion


        #region Loan

        /// <summary>
        /// Clears the given dataset and loads Loan.xml into it, with the Loan table and its
        /// LoanItem payments. It then marks each unpaid loan as paid once its payments cover it,
        /// and rewrites the file only if some flag changed. A missing file is created empty. A loan
        /// already marked paid is never set back to unpaid here.
        /// </summary>
        public static LoanDialogDataSet LoadLoan(LoanDialogDataSet pDataset)
        {
            LoanDialogDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\Loan.xml";

            _table.Clear();

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    PluginParam.ReadXml(_table, s);

                    // Update "Paid"
                    decimal _paid = 0;
                    bool _save = false;

                    foreach (LoanDialogDataSet.LoanRow r in _table.Loan.Rows)
                    {
                        // The total restarts for each loan, and loans already paid skip the sum
                        // entirely.
                        _paid = 0;

                        if (!r.IsPaid)
                        {
                            // Every payment row is scanned again for each unpaid loan, so the work
                            // grows with loans times payments.
                            foreach (LoanDialogDataSet.LoanItemRow rr in _table.LoanItem.Rows)
                            {
                                if (rr.LoanId == r.Id) _paid = _paid + rr.PaidAmount;
                            }

                            // The target is AmountIn plus AmountOut. With AmountIn 0 and AmountOut
                            // 100000, payments of 60000 and 40000 make 100000 ≥ 100000, so the
                            // loan becomes paid; the 60000 payment alone leaves it unpaid.
                            if (_paid >= (r.AmountIn + r.AmountOut))
                            {
                                r.IsPaid = true;
                                _save = true;
                            }
                        }
                    }

                    // Only a changed flag causes a write; otherwise loading leaves Loan.xml as it
                    // was.
                    if (_save)
                    {
                        StringWriter sw = new StringWriter();
                        _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                        System.IO.File.WriteAllText(_fileName, sw.ToString());
                    }
                }
                else
                {
                    StringWriter sw = new StringWriter();
                    _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(_fileName, sw.ToString());
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }


        /// <summary>
        /// Always adds a new loan built from pRow's values and never edits an existing one. IsPaid
        /// starts as false whatever pRow holds; LoadLoan sets it later from the payments.
        /// </summary>
        public static void SaveLoanRow(LoanDialogDataSet.LoanRow pRow)
        {
            LoanDialogDataSet _data = new LoanDialogDataSet();
            _data = LoadLoan(_data);
            LoanDialogDataSet.LoanRow _row = null;

            string _fileName = CurrentDataPath + "\\Loan.xml";

            try
            {
                _row = _data.Loan.NewLoanRow();

                // The new Id is the highest existing Id plus one, or 1 when the table is empty.
                // For example, with Ids 1, 2 and 5 the new row gets 6. A deleted top Id is given
                // again, so DeleteLoanRow removes the loan's LoanItem rows with it.
                List<int> lst_id = _data.Loan.AsEnumerable().Select(rr => rr.Id).Distinct().ToList();

                if (lst_id.Count == 0)
                    _row.Id = 1;
                else
                    _row.Id = lst_id.Max() + 1;

                _row.AmountIn = pRow.AmountIn;
                _row.AmountOut = pRow.AmountOut;
                _row.IsPaid = false;
                _row.Side = pRow.Side;
                _row.Date = pRow.Date;
                _row.Partner = pRow.Partner;
                // Deadline and Note are optional, and a null in pRow leaves them null in the
                // stored row.
                if (!pRow.IsDeadlineNull()) _row.Deadline = pRow.Deadline;
                if (!pRow.IsNoteNull()) _row.Note = pRow.Note;

                _data.Loan.AddLoanRow(_row);

                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Deletes loan pLoanId and its payment rows, then rewrites Loan.xml. The file is written
        /// even if no loan had that Id. The LoadLoan call first may also flip IsPaid flags, and
        /// those changes are saved too.
        /// </summary>
        public static void DeleteLoanRow(int pLoanId)
        {
            LoanDialogDataSet _data = new LoanDialogDataSet();
            _data = LoadLoan(_data);

            string _fileName = CurrentDataPath + "\\Loan.xml";

            // The loop stops at the first row with a matching Id. The loan's LoanItem rows are
            // deleted too, so a new loan given the same Id starts with no repayments.
            for (int i = _data.Loan.Rows.Count - 1; i > -1; i--)
            {
                if ((int)_data.Loan.Rows[i][_data.Loan.IdColumn] == pLoanId)
                {
                    _data.Loan.Rows[i].Delete();
                    break;
                }
            }
            // Payment rows are matched on LoanId, and every match is deleted, with no break.
            for (int i = _data.LoanItem.Rows.Count - 1; i > -1; i--)
            {
                if ((int)_data.LoanItem.Rows[i][_data.LoanItem.LoanIdColumn] == pLoanId)
                    _data.LoanItem.Rows[i].Delete();
            }

            try
            {
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Appends one payment to loan pLoanId. The loan link comes from the parameter, not from
        /// pRow.LoanId. The loan's IsPaid flag is not updated here, because LoadLoan ran before the
        /// payment was added; the next LoadLoan call sets it.
        /// </summary>
        public static void SaveLoanItemRow(LoanDialogDataSet.LoanItemRow pRow, int pLoanId)
        {
            LoanDialogDataSet _data = new LoanDialogDataSet();
            _data = LoadLoan(_data);
            LoanDialogDataSet.LoanItemRow _row = null;

            string _fileName = CurrentDataPath + "\\Loan.xml";

            try
            {
                _row = _data.LoanItem.NewLoanItemRow();

                List<int> lst_id = _data.LoanItem.AsEnumerable().Select(rr => rr.Id).Distinct().ToList();

                if (lst_id.Count == 0)
                    _row.Id = 1;
                else
                    _row.Id = lst_id.Max() + 1;

                _row.LoanId = pLoanId;
                _row.PaidAmount = pRow.PaidAmount;
                _row.PaidDate = pRow.PaidDate;

                _data.LoanItem.AddLoanItemRow(_row);

                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Removes the payment whose Id is pLoanItemId and rewrites Loan.xml. A loan already
        /// flagged paid stays flagged, since LoadLoan only ever sets IsPaid to true.
        /// </summary>
        public static void DeleteLoanItemRow(int pLoanItemId)
        {
            LoanDialogDataSet _data = new LoanDialogDataSet();
            _data = LoadLoan(_data);

            string _fileName = CurrentDataPath + "\\Loan.xml";

            for (int i = _data.LoanItem.Rows.Count - 1; i > -1; i--)
            {
                if ((int)_data.LoanItem.Rows[i][_data.LoanItem.IdColumn] == pLoanItemId)
                {
                    _data.LoanItem.Rows[i].Delete();
                    break;
                }
            }

            try
            {
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion


        #region Expected

        /// <summary>
        /// Same load-or-create steps as LoadSubColumn, for Expected.xml.
        /// </summary>
        public static ExpectedDialogDataSet LoadExpected(ExpectedDialogDataSet pDataset)
        {
            ExpectedDialogDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\Expected.xml";

            _table.Clear();

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    PluginParam.ReadXml(_table, s);
                }
                else
                {
                    StringWriter sw = new StringWriter();
                    _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(_fileName, sw.ToString());
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }


        /// <summary>
        /// Always appends a new Expected row copied from pRow, with the highest stored Id plus one.
        /// No existing row is edited, and a null Note in pRow stays null.
        /// </summary>
        public static void SaveExpectedRow(ExpectedDialogDataSet.ExpectedRow pRow)
        {
            ExpectedDialogDataSet _data = new ExpectedDialogDataSet();
            _data = LoadExpected(_data);
            ExpectedDialogDataSet.ExpectedRow _row = null;

            string _fileName = CurrentDataPath + "\\Expected.xml";

            try
            {
                _row = _data.Expected.NewExpectedRow();

                List<int> lst_id = _data.Expected.AsEnumerable().Select(rr => rr.Id).Distinct().ToList();

                if (lst_id.Count == 0)
                    _row.Id = 1;
                else
                    _row.Id = lst_id.Max() + 1;

                _row.AmountIn = pRow.AmountIn;
                _row.AmountOut = pRow.AmountOut;
                _row.Side = pRow.Side;
                _row.Date = pRow.Date;
                _row.Partner = pRow.Partner;
                if (!pRow.IsNoteNull()) _row.Note = pRow.Note;

                _data.Expected.AddExpectedRow(_row);

                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Deletes the first Expected row with Id pExpectedId, searching from the end, then
        /// rewrites Expected.xml whether or not a row matched.
        /// </summary>
        public static void DeleteExpectedRow(int pExpectedId)
        {
            ExpectedDialogDataSet _data = new ExpectedDialogDataSet();
            _data = LoadExpected(_data);

            string _fileName = CurrentDataPath + "\\Expected.xml";

            for (int i = _data.Expected.Rows.Count - 1; i > -1; i--)
            {
                if ((int)_data.Expected.Rows[i][_data.Expected.IdColumn] == pExpectedId)
                {
                    _data.Expected.Rows[i].Delete();
                    break;
                }
            }

            try
            {
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion


        #region Engagement

        /// <summary>
        /// Same load-or-create steps for Engagement.xml, which holds both the Engagement and
        /// EngagementItem tables.
        /// </summary>
        public static EngagementDialogDataSet LoadEngagement(EngagementDialogDataSet pDataset)
        {
            EngagementDialogDataSet _table = pDataset;
            string _fileName = CurrentDataPath + "\\Engagement.xml";

            _table.Clear();

            try
            {
                if (File.Exists(_fileName))
                {
                    StreamReader sr = new StreamReader(_fileName);
                    string s = sr.ReadToEnd();

                    sr.Close();

                    PluginParam.ReadXml(_table, s);
                }
                else
                {
                    StringWriter sw = new StringWriter();
                    _table.WriteXml(sw, XmlWriteMode.WriteSchema);
                    System.IO.File.WriteAllText(_fileName, sw.ToString());
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return _table;
        }


        /// <summary>
        /// Inserts or updates depending on pRow.Id. An Id below 1 adds a new engagement with the
        /// next free Id, the highest plus one. Any other Id copies all eight fields onto the stored
        /// row with that Id. An Id with no stored match changes nothing, though the file is still
        /// rewritten.
        /// </summary>
        public static void SaveEngagementRow(EngagementDialogDataSet.EngagementRow pRow)
        {
            EngagementDialogDataSet _data = new EngagementDialogDataSet();
            _data = LoadEngagement(_data);
            EngagementDialogDataSet.EngagementRow _row = null;

            string _fileName = CurrentDataPath + "\\Engagement.xml";

            try
            {
                if (pRow.Id < 1)
                {
                    _row = _data.Engagement.NewEngagementRow();

                    List<int> lst_id = _data.Engagement.AsEnumerable().Select(rr => rr.Id).Distinct().ToList();

                    if (lst_id.Count == 0)
                        _row.Id = 1;
                    else
                        _row.Id = lst_id.Max() + 1;

                    _row.Name = pRow.Name;
                    _row.AmountIn = pRow.AmountIn;
                    _row.AmountOut = pRow.AmountOut;
                    _row.Side = pRow.Side;
                    _row.StartDay = pRow.StartDay;
                    _row.StartMonth = pRow.StartMonth;
                    _row.MonthRepeat = pRow.MonthRepeat;
                    _row.IsClosed = pRow.IsClosed;

                    _data.Engagement.AddEngagementRow(_row);
                }
                else
                {
                    // Linear search by Id; break stops at the first match.
                    foreach (EngagementDialogDataSet.EngagementRow r in _data.Engagement.Rows)
                    {
                        if (r.Id == pRow.Id)
                        {
                            r.Name = pRow.Name;
                            r.AmountIn = pRow.AmountIn;
                            r.AmountOut = pRow.AmountOut;
                            r.Side = pRow.Side;
                            r.StartDay = pRow.StartDay;
                            r.StartMonth = pRow.StartMonth;
                            r.MonthRepeat = pRow.MonthRepeat;
                            r.IsClosed = pRow.IsClosed;
                            break;
                        }
                    }
                }

                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Deletes engagement pEngagementId and every EngagementItem row linked to it through
        /// EngagementId, then rewrites Engagement.xml.
        /// </summary>
        public static void DeleteEngagementRow(int pEngagementId)
        {
            EngagementDialogDataSet _data = new EngagementDialogDataSet();
            _data = LoadEngagement(_data);

            string _fileName = CurrentDataPath + "\\Engagement.xml";

            // The Engagement row is removed with its EngagementItem rows, so a new item given the
            // same Id starts with no payments.
            for (int i = _data.Engagement.Rows.Count - 1; i > -1; i--)
            {
                if ((int)_data.Engagement.Rows[i][_data.Engagement.IdColumn] == pEngagementId)
                {
                    _data.Engagement.Rows[i].Delete();
                    break;
                }
            }
            for (int i = _data.EngagementItem.Rows.Count - 1; i > -1; i--)
            {
                if ((int)_data.EngagementItem.Rows[i][_data.EngagementItem.EngagementIdColumn] == pEngagementId)
                    _data.EngagementItem.Rows[i].Delete();
            }

            try
            {
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Appends one item to engagement pEngagementId. The link comes from the parameter, not
        /// from pRow, and the new Id is the highest stored item Id plus one.
        /// </summary>
        public static void SaveEngagementItemRow(EngagementDialogDataSet.EngagementItemRow pRow, int pEngagementId)
        {
            EngagementDialogDataSet _data = new EngagementDialogDataSet();
            _data = LoadEngagement(_data);
            EngagementDialogDataSet.EngagementItemRow _row = null;

            string _fileName = CurrentDataPath + "\\Engagement.xml";

            try
            {
                _row = _data.EngagementItem.NewEngagementItemRow();

                List<int> lst_id = _data.EngagementItem.AsEnumerable().Select(rr => rr.Id).Distinct().ToList();

                if (lst_id.Count == 0)
                    _row.Id = 1;
                else
                    _row.Id = lst_id.Max() + 1;

                _row.EngagementId = pEngagementId;
                _row.PaidAmount = pRow.PaidAmount;
                _row.PaidDate = pRow.PaidDate;

                _data.EngagementItem.AddEngagementItemRow(_row);

                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Removes the single EngagementItem row with Id pEngagementItemId and rewrites the file;
        /// the parent engagement is left as it is.
        /// </summary>
        public static void DeleteEngagementItemRow(int pEngagementItemId)
        {
            EngagementDialogDataSet _data = new EngagementDialogDataSet();
            _data = LoadEngagement(_data);

            string _fileName = CurrentDataPath + "\\Engagement.xml";

            for (int i = _data.EngagementItem.Rows.Count - 1; i > -1; i--)
            {
                if ((int)_data.EngagementItem.Rows[i][_data.EngagementItem.IdColumn] == pEngagementItemId)
                {
                    _data.EngagementItem.Rows[i].Delete();
                    break;
                }
            }

            try
            {
                _data.AcceptChanges();

                StringWriter sw = new StringWriter();
                _data.WriteXml(sw, XmlWriteMode.WriteSchema);
                System.IO.File.WriteAllText(_fileName, sw.ToString());
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion


        /// <summary>
        /// True when DataPath.xml is absent from unBuiltInPath, the executable's folder. Changing
        /// CurrentDataPath does not affect the answer.
        /// </summary>
        public static bool FirstStart()
        {
            return !File.Exists(unBuiltInPath + "\\DataPath.xml");
        }


        #endregion
    }
}
