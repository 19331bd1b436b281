/*
 * Reads one stored invoice from one of four product-specific typed datasets, stages it in a shared
 * dataset, and turns it into the XML invoice data document that OnlineInvoiceManager submits.
 * SendOnlineInvoice drives the path: CreateNormalInvoiceXML picks one of the four Load...Szamla
 * methods by product code. That loader fills its own dataset over the connection given to the
 * constructor and copies the first header, supplier and customer rows, all line rows and a
 * filtered set of VAT rows into invoiceXmlDataSet, leaving frow, srow and vrow pointing at the
 * copies. The builder reads only those fields and tables, so a loader must run before it in the
 * same call, and it stores the wrapped text in xmlResult. CreateNormalInvoiceXML12 builds the
 * older 1.0 layout from the same staged rows, while the main builder writes the 2.0 layout with
 * HUF counterparts and two-decimal rounding. Because staging lives in instance fields, two builds
 * running at once on one instance would overwrite each other's rows.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data;
using System.Xml;

using Cobra.Base;
using Cobra.Util;
using Cobra.Db;
using System.Text.RegularExpressions;
using System.Xml.Linq;
using System.Windows.Forms;
using System.Globalization;

namespace OnlineInvoice
{
    public class MainManager  
    {
        private MainMenuDataSet mainMenuDataSet = new MainMenuDataSet();
        private OnlineInvoice.MainMenuDataSetTableAdapters.OnlineInvoiceTableAdapter onlineInvoiceTableAdapter = new OnlineInvoice.MainMenuDataSetTableAdapters.OnlineInvoiceTableAdapter();

        private SettingParamDataSet settingParamDataSet = new SettingParamDataSet();
        private SettingParamDataSet.DataBaseParamRow dbrow = null;

        /// <summary>
        /// Staging area shared by every loader and both XML builders. Each loader clears its
        /// SzamlaFej, SzamlaSzallito, SzamlaVevo, SzamlaTetel and SzamlaAfa tables and refills them
        /// for one invoice. The builders then iterate SzamlaTetel and SzamlaAfa directly, so if no
        /// loader runs before a build, the rows left here by an earlier call appear again in the
        /// next document.
        /// </summary>
        private InvoiceXmlDataSet invoiceXmlDataSet = new InvoiceXmlDataSet();
        /// <summary>
        /// The single staged header row, added by the last loader that ran. Both builders read the
        /// invoice number, dates, currency, rate, totals, original invoice data and the customer
        /// tax number from this field rather than from the table. It must therefore be set before
        /// either builder runs, and it stays null until the first load.
        /// </summary>
        private InvoiceXmlDataSet.SzamlaFejRow frow = null;
        /// <summary>
        /// vrow and srow hold the staged customer and supplier rows in the same way as frow. Each
        /// loader creates exactly one of each after clearing its table, and the builders read
        /// names, postal codes and address parts only through these two fields.
        /// </summary>
        private InvoiceXmlDataSet.SzamlaVevoRow vrow = null;
        private InvoiceXmlDataSet.SzamlaSzallitoRow srow = null;


        private SettingsValue settingsValue = new SettingsValue();
        /// <summary>
        /// Replaced by a fresh instance on each SendOnlineInvoice call, so no submission state
        /// carries over from one invoice to the next through this field.
        /// </summary>
        private OnlineInvoiceManager onlineInvoiceManager = null;
        /// <summary>
        /// The caller's SQL connection, which this class never opens or closes itself. Every table
        /// adapter in the four loaders is pointed at it, and SendOnlineInvoice passes it on to
        /// ManageInvoiceData.
        /// </summary>
        private System.Data.SqlClient.SqlConnection mConnection = null;

        /// <summary>
        /// Text of the last document built by either builder, including the XML declaration and the
        /// namespaced root element. SendOnlineInvoice reads it right after CreateNormalInvoiceXML
        /// returns, so at that point it holds the same string as the return value.
        /// </summary>
        private string xmlResult = string.Empty;

        /// <summary>
        /// Loads the settings, then keeps the connection without opening it. Each adapter's Fill
        /// opens a closed connection for the duration of the read and closes it again, and it
        /// leaves an already open connection open, so the loaders work with the connection in
        /// either state.
        /// </summary>
        public MainManager(System.Data.SqlClient.SqlConnection pConnection)
        {          
            settingsValue.Load();
            mConnection = pConnection;
        }

        /// <summary>
        /// Formats the decimal with the current culture's general format and then turns commas into
        /// dots, so a culture that writes 1234,50 still yields 1234.50 in the XML. The general
        /// format adds no group separators, which is why one Replace is enough. The decimal's own
        /// scale is kept, so 12.500 is written with three places and nothing is padded or rounded
        /// here.
        /// </summary>
        private string DecimalToString(decimal pNumber)
        {
           return Convert.ToString(pNumber).Replace(',', '.');
        }

        /// <summary>
        /// Takes the first ten characters of a date string and turns dots into dashes, so text in
        /// yyyy.MM.dd form, with or without a trailing time, becomes yyyy-MM-dd. A string shorter
        /// than ten characters makes Substring throw ArgumentOutOfRangeException.
        /// </summary>
        private string DateTimeToString(string pDate)
        {
            return pDate.Substring(0, 10).Replace('.', '-');
        }

        /// <summary>
        /// Builds the document for one invoice and hands it to a new OnlineInvoiceManager together
        /// with the operation, the invoice id and the shared connection. Nothing is returned, and
        /// every exception from loading, building or submitting ends in a warning box, so the
        /// caller cannot tell success from failure from this call alone.
        /// </summary>
        public void SendOnlineInvoice(int pSzamlaId, int pTermek, OperationType pOperationType)
        {

            // The whole load, build and submit chain runs inside one try block, so a failure at
            // any stage stops the submission before ManageInvoiceData is reached, or inside it,
            // and only the message is shown.
            try
            {
                //Számla beolvasása

                onlineInvoiceManager = new OnlineInvoiceManager();
                // Runs the loader and the builder. This sets frow, srow, vrow, the staged tables
                // and xmlResult before the next line reads xmlResult.
                string xml = CreateNormalInvoiceXML(pSzamlaId, pTermek, pOperationType);
                // xml and xmlResult hold the same string here, because CreateNormalInvoiceXML
                // stores its result in xmlResult before returning it.
                onlineInvoiceManager.ManageInvoiceData(xml, pOperationType, pSzamlaId, mConnection, xmlResult);
                            
            }
            catch (Exception ex)
            {
                // Shows only the exception message. The loaders' missing-record messages and
                // anything thrown by the builder or by ManageInvoiceData reach the user this way,
                // and the exception type and stack trace are dropped.
                CMessageBox.Warning(ex.Message);
            }
        }

        /// <summary>
        /// Copies one invoice from LorratraManagerDataSet into staging. Among the four loaders,
        /// this one alone keeps the source Tipus. It fixes the currency to HUF at rate 1, takes the
        /// first header, customer and supplier rows without failing on an empty result, and stages
        /// only VAT rows with a positive rate.
        /// </summary>
        private void LoadMediSzamla(int pSzamlaId)
        {
            #region Mindent megváltoztat

            // A fresh source dataset for each call, so rows read for an earlier invoice never mix
            // with this one; only the staging dataset is shared across calls.
            LorratraManagerDataSet lorratraManagerDataSet = new LorratraManagerDataSet();
            OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaFejTableAdapter szamlaFejTableAdapter = new OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaFejTableAdapter();
            OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaTetelTableAdapter szamlaTetelTableAdapter = new OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaTetelTableAdapter();
            OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaVevoTableAdapter szamlaVevoTableAdapter = new OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaVevoTableAdapter();
            OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter szamlaSzallitoTableAdapter = new OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter();
            OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaAfaTableAdapter szamlaAfaTableAdapter = new OnlineInvoice.LorratraManagerDataSetTableAdapters.SzamlaAfaTableAdapter();

            LorratraManagerDataSet.SzamlaFejRow szamlaFejRow = null;
            LorratraManagerDataSet.SzamlaVevoRow szamlaVevoRow = null;
            LorratraManagerDataSet.SzamlaSzallitoRow szamlaSzallitoRow = null;


            // Every adapter gets the caller's connection before its Fill, so all five reads for
            // this invoice go over the same connection.
            szamlaFejTableAdapter.Connection = this.mConnection;
            szamlaTetelTableAdapter.Connection = this.mConnection;
            szamlaVevoTableAdapter.Connection = this.mConnection;
            szamlaSzallitoTableAdapter.Connection = this.mConnection;
            szamlaAfaTableAdapter.Connection = this.mConnection;

            szamlaFejRow = null;
            // Reads the header for pSzamlaId and keeps the first row if there is one. When there
            // is none, szamlaFejRow stays null and the first header access below throws
            // NullReferenceException, which reaches SendOnlineInvoice as a warning.
            szamlaFejTableAdapter.Fill(lorratraManagerDataSet.SzamlaFej, pSzamlaId);
            if (lorratraManagerDataSet.SzamlaFej.Rows.Count > 0)
            {
                // Only the first row is used; any further header rows returned for the same id are
                // ignored.
                szamlaFejRow = (LorratraManagerDataSet.SzamlaFejRow)lorratraManagerDataSet.SzamlaFej.Rows[0];
            }

            // Lines and VAT rows are read without a count check. An invoice with none yields a
            // document with no line elements and no per-rate summary blocks.
            szamlaTetelTableAdapter.Fill(lorratraManagerDataSet.SzamlaTetel, pSzamlaId);
            szamlaAfaTableAdapter.Fill(lorratraManagerDataSet.SzamlaAfa, pSzamlaId);

            szamlaVevoRow = null;
            // The customer and supplier reads follow the same first-row rule as the header. A
            // missing row leaves the local variable null, and the copy into staging below then
            // throws NullReferenceException.
            szamlaVevoTableAdapter.Fill(lorratraManagerDataSet.SzamlaVevo, pSzamlaId);
            if (lorratraManagerDataSet.SzamlaVevo.Rows.Count > 0)
            {
                szamlaVevoRow = (LorratraManagerDataSet.SzamlaVevoRow)lorratraManagerDataSet.SzamlaVevo.Rows[0];
            }

            szamlaSzallitoRow = null;
            szamlaSzallitoTableAdapter.Fill(lorratraManagerDataSet.SzamlaSzallito, pSzamlaId);
            if (lorratraManagerDataSet.SzamlaSzallito.Rows.Count > 0)
            {
                szamlaSzallitoRow = (LorratraManagerDataSet.SzamlaSzallitoRow)lorratraManagerDataSet.SzamlaSzallito.Rows[0];

            }

            // Clearing before NewSzamlaFejRow leaves exactly one header row in staging, and frow
            // is that row. The supplier and customer tables below use the same clear-then-add
            // order, so each staged single-row table holds the current invoice only.
            invoiceXmlDataSet.SzamlaFej.Clear();
            frow = invoiceXmlDataSet.SzamlaFej.NewSzamlaFejRow();
            if (!szamlaFejRow.IsBankszamlaNull()) frow.Bankszamla = szamlaFejRow.Bankszamla;
            frow.Adoszam = szamlaFejRow.Adoszam;
            frow.Szamlaszam = szamlaFejRow.Szamlaszam;
            // Tipus comes from the source here, whereas the other three loaders set the literal
            // NORMAL.
            frow.Tipus = szamlaFejRow.Tipus;
            frow.Kiallitva = szamlaFejRow.Kiallitva;
            frow.Teljesitve = szamlaFejRow.Teljesitve;
            frow.Fizhi = szamlaFejRow.Fizhi;
            frow.Netto = szamlaFejRow.Netto;
            frow.Afa = szamlaFejRow.Afa;
            frow.Brutto = szamlaFejRow.Brutto;
            // With the currency fixed to HUF and the rate to 1, the 2.0 builder writes
            // exchangeRate 1.000 and every HUF element equals its document-currency amount.
            frow.Deviza = "HUF";
            frow.Arfolyam = 1M;
            // The original invoice number and the online invoice id are staged only when present.
            // The builders test IsEredetiSzamlaszamNull to decide whether a MODIFY or STORNO
            // document carries references, and IsOnlineInvoiveIdNull to set modifyWithoutMaster.
            if (!szamlaFejRow.IsEredetiSzamlaszamNull()) frow.EredetiSzamlaszam = szamlaFejRow.EredetiSzamlaszam;
            if (!szamlaFejRow.IsOnlineInvoiveIdNull()) frow.OnlineInvoiveId = szamlaFejRow.OnlineInvoiveId;
            // EredetiTetelszam seeds the lineNumberReference counter in modifying documents, and
            // ModificationIndex becomes modificationIndex in the 2.0 reference block.
            frow.EredetiTetelszam = szamlaFejRow.EredetiTetelszam;
            frow.ModificationIndex = szamlaFejRow.ModificationIndex;
            invoiceXmlDataSet.SzamlaFej.AddSzamlaFejRow(frow);

            // Supplier copy. Only the tax number and the address parts after the street are
            // treated as optional; the name, postal code, city and street are copied directly.
            invoiceXmlDataSet.SzamlaSzallito.Clear();
            srow = invoiceXmlDataSet.SzamlaSzallito.NewSzamlaSzallitoRow();
            if (!szamlaSzallitoRow.IsAdoszamNull()) srow.Adoszam = szamlaSzallitoRow.Adoszam;
            srow.Nev = szamlaSzallitoRow.Nev;
            srow.Irszam = szamlaSzallitoRow.Irszam;
            srow.Varos = szamlaSzallitoRow.Varos;
            srow.Kozterulet = szamlaSzallitoRow.Kozterulet;
            // A null street type is replaced by the literal "u", so the staged KozteruletJelleg is
            // never null after this loader and publicPlaceCategory carries that value rather than
            // either builder's fallback.
            if (!szamlaSzallitoRow.IsKozteruletJellegNull()) srow.KozteruletJelleg = szamlaSzallitoRow.KozteruletJelleg;
            else srow.KozteruletJelleg = "u";
            // The source column is spelled Hazsam in this dataset; the staging column the builders
            // read is Hazszam.
            if (!szamlaSzallitoRow.IsHazsamNull()) srow.Hazszam = szamlaSzallitoRow.Hazsam;
            if (!szamlaSzallitoRow.IsEpuletNull()) srow.Epulet = szamlaSzallitoRow.Epulet;
            if (!szamlaSzallitoRow.IsLepcsohazNull()) srow.Lepcsohaz = szamlaSzallitoRow.Lepcsohaz;
            if (!szamlaSzallitoRow.IsEmeletNull()) srow.Emelet = szamlaSzallitoRow.Emelet;
            if (!szamlaSzallitoRow.IsAjtoNull()) srow.Ajto = szamlaSzallitoRow.Ajto;
            invoiceXmlDataSet.SzamlaSzallito.AddSzamlaSzallitoRow(srow);

            invoiceXmlDataSet.SzamlaVevo.Clear();
            // The customer copy mirrors the supplier one but stages no tax number; the customer
            // tax number the builders write comes from the header Adoszam already copied into
            // frow.
            vrow = invoiceXmlDataSet.SzamlaVevo.NewSzamlaVevoRow();
            vrow.Nev = szamlaVevoRow.Nev;
            vrow.Irszam = szamlaVevoRow.Irszam;
            vrow.Varos = szamlaVevoRow.Varos;
            vrow.Kozterulet = szamlaVevoRow.Kozterulet;
            if (!szamlaVevoRow.IsKozteruletJellegNull()) vrow.KozteruletJelleg = szamlaVevoRow.KozteruletJelleg;
            else vrow.KozteruletJelleg = "u";
            if (!szamlaVevoRow.IsHazsamNull()) vrow.Hazszam = szamlaVevoRow.Hazsam;
            if (!szamlaVevoRow.IsEpuletNull()) vrow.Epulet = szamlaVevoRow.Epulet;
            if (!szamlaVevoRow.IsLepcsohazNull()) vrow.Lepcsohaz = szamlaVevoRow.Lepcsohaz;
            if (!szamlaVevoRow.IsEmeletNull()) vrow.Emelet = szamlaVevoRow.Emelet;
            if (!szamlaVevoRow.IsAjtoNull()) vrow.Ajto = szamlaVevoRow.Ajto;
            invoiceXmlDataSet.SzamlaVevo.AddSzamlaVevoRow(vrow);

            //TÉTELEK
            invoiceXmlDataSet.SzamlaTetel.Clear();
            InvoiceXmlDataSet.SzamlaTetelRow TETel = null;
            foreach (LorratraManagerDataSet.SzamlaTetelRow item in lorratraManagerDataSet.SzamlaTetel.Rows)
            {
                TETel = invoiceXmlDataSet.SzamlaTetel.NewSzamlaTetelRow();

                // SzJ and SzjSzam are staged only when the source code is present and non-empty.
                // Otherwise both stay unset, and the builders skip productCodes for that line
                // because they test IsSzjSzamNull first.
                if (!item.IsSzjSzamNull())
                {
                    if (item.SzjSzam.Length > 0)
                    {
                        // The code category is upper-cased. A missing category falls back to the
                        // literal "SzJ" exactly as written, without upper-casing.
                        if (!item.IsSzJNull()) TETel.SzJ = item.SzJ.ToUpper();
                        else TETel.SzJ = "SzJ";
                        // Removes every character other than ASCII letters, digits, space and
                        // underscore, so 8471.30 becomes 847130 and AB-12/3 becomes AB123. A code
                        // made only of removed characters, such as "...", becomes empty, and the
                        // builders' Length check then leaves productCodes out for that line.
                        TETel.SzjSzam = Regex.Replace(item.SzjSzam, "[^A-Za-z0-9 _]", "");
                    }
                }

                TETel.Megnevezes = item.Megnevezes;
                TETel.Mennyiseg = item.Mennyiseg;
                // The unit is copied only when present; the builders pass it to ConvertMeasureUnit
                // and also write it as the unit text.
                if (!item.IsMegysNull()) TETel.Megys = item.Megys;
                TETel.Egysegar = item.Egysegar;
                TETel.Netto = item.Netto;
                TETel.Afakulcs = item.Afakulcs;
                TETel.Afa = item.Afa;
                TETel.Brutto = item.Brutto;

                invoiceXmlDataSet.SzamlaTetel.AddSzamlaTetelRow(TETel);
            }

            //ÁFA
            invoiceXmlDataSet.SzamlaAfa.Clear();
            // Only positive rates are staged, so zero and negative VAT rows never reach either
            // builder's per-rate summary. Lines with those rates are still written, with
            // vatExemption or vatOutOfScope.
            InvoiceXmlDataSet.SzamlaAfaRow AFA = null;
            // VAT rows are iterated in source order, and the builders keep this order in the
            // per-rate summary.
            foreach (LorratraManagerDataSet.SzamlaAfaRow item in lorratraManagerDataSet.SzamlaAfa.Rows)
            {
                if (item.Afakulcs > 0)
                {
                    AFA = invoiceXmlDataSet.SzamlaAfa.NewSzamlaAfaRow();
                    AFA.Afakulcs = item.Afakulcs;
                    AFA.Netto = item.Netto;
                    AFA.Afa = item.Afa;
                    invoiceXmlDataSet.SzamlaAfa.AddSzamlaAfaRow(AFA);
                }
            }
            #endregion
        }

        /// <summary>
        /// The Lorsavik loader always reports NORMAL with HUF at a rate of 1. Its column names
        /// differ from the others (bankszla, Hazsam), and it also lacks row-existence checks.
        /// </summary>
        private void LoadLorsavikSzamla(int pSzamlaId)
        {
            #region Mindent megváltoztat
            // Builds a fresh LorsavikManagerDataSet per call and reads it over the shared
            // connection in the same order as the Medi loader. A missing header, customer or
            // supplier row leaves its local variable null, and the first member access on it
            // throws NullReferenceException.
            LorsavikManagerDataSet lorsavikManagerDataSet = new LorsavikManagerDataSet();
            OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaFejTableAdapter szamlaFejTableAdapter = new OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaFejTableAdapter();
            OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaTetelTableAdapter szamlaTetelTableAdapter = new OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaTetelTableAdapter();
            OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaVevoTableAdapter szamlaVevoTableAdapter = new OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaVevoTableAdapter();
            OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter szamlaSzallitoTableAdapter = new OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter();
            OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaAfaTableAdapter szamlaAfaTableAdapter = new OnlineInvoice.LorsavikManagerDataSetTableAdapters.SzamlaAfaTableAdapter();

            LorsavikManagerDataSet.SzamlaFejRow szamlaFejRow = null;
            LorsavikManagerDataSet.SzamlaVevoRow szamlaVevoRow = null;
            LorsavikManagerDataSet.SzamlaSzallitoRow szamlaSzallitoRow = null;


            szamlaFejTableAdapter.Connection = this.mConnection;
            szamlaTetelTableAdapter.Connection = this.mConnection;
            szamlaVevoTableAdapter.Connection = this.mConnection;
            szamlaSzallitoTableAdapter.Connection = this.mConnection;
            szamlaAfaTableAdapter.Connection = this.mConnection;

            szamlaFejRow = null;
            szamlaFejTableAdapter.Fill(lorsavikManagerDataSet.SzamlaFej, pSzamlaId);
            if (lorsavikManagerDataSet.SzamlaFej.Rows.Count > 0)
            {
                szamlaFejRow = (LorsavikManagerDataSet.SzamlaFejRow)lorsavikManagerDataSet.SzamlaFej.Rows[0];
            }

            szamlaTetelTableAdapter.Fill(lorsavikManagerDataSet.SzamlaTetel, pSzamlaId);            
            szamlaAfaTableAdapter.Fill(lorsavikManagerDataSet.SzamlaAfa, pSzamlaId);

            szamlaVevoRow = null;
            szamlaVevoTableAdapter.Fill(lorsavikManagerDataSet.SzamlaVevo, pSzamlaId);
            if (lorsavikManagerDataSet.SzamlaVevo.Rows.Count > 0)
            {
                szamlaVevoRow = (LorsavikManagerDataSet.SzamlaVevoRow)lorsavikManagerDataSet.SzamlaVevo.Rows[0];
            }

            szamlaSzallitoRow = null;
            szamlaSzallitoTableAdapter.Fill(lorsavikManagerDataSet.SzamlaSzallito, pSzamlaId);
            if (lorsavikManagerDataSet.SzamlaSzallito.Rows.Count > 0)
            {
                szamlaSzallitoRow = (LorsavikManagerDataSet.SzamlaSzallitoRow)lorsavikManagerDataSet.SzamlaSzallito.Rows[0];

            }

            // The staged header is rebuilt from scratch for this invoice, so values not set below,
            // such as Bankszamla when bankszla is null, stay unset rather than keeping the
            // previous invoice's value.
            invoiceXmlDataSet.SzamlaFej.Clear();
            frow = invoiceXmlDataSet.SzamlaFej.NewSzamlaFejRow();

            if (!szamlaFejRow.IsbankszlaNull()) frow.Bankszamla = szamlaFejRow.bankszla;
            frow.Adoszam = szamlaFejRow.Adoszam;
            frow.Szamlaszam = szamlaFejRow.Szamlaszam;
            frow.Tipus = "NORMAL";
            frow.Kiallitva = szamlaFejRow.Kiallitva;
            frow.Teljesitve = szamlaFejRow.Teljesitve;
            frow.Fizhi = szamlaFejRow.Fizhi;
            frow.Netto = szamlaFejRow.Netto;
            frow.Afa = szamlaFejRow.Afa;
            frow.Brutto = szamlaFejRow.Brutto;
            frow.Deviza = "HUF";
            frow.Arfolyam = 1M;
            if (!szamlaFejRow.IsEredetiSzamlaszamNull()) frow.EredetiSzamlaszam = szamlaFejRow.EredetiSzamlaszam;
            if (!szamlaFejRow.IsOnlineInvoiveIdNull()) frow.OnlineInvoiveId = szamlaFejRow.OnlineInvoiveId;
            // ModificationIndex is staged here, but EredetiTetelszam is set only later, after the
            // header row has already been added to its table.
            frow.ModificationIndex = szamlaFejRow.ModificationIndex;

            invoiceXmlDataSet.SzamlaFej.AddSzamlaFejRow(frow);

            invoiceXmlDataSet.SzamlaSzallito.Clear();
            srow = invoiceXmlDataSet.SzamlaSzallito.NewSzamlaSzallitoRow();
            if (!szamlaSzallitoRow.IsAdoszamNull()) srow.Adoszam = szamlaSzallitoRow.Adoszam;
            srow.Nev = szamlaSzallitoRow.Nev;
            srow.Irszam = szamlaSzallitoRow.Irszam;
            srow.Varos = szamlaSzallitoRow.Varos;
            srow.Kozterulet = szamlaSzallitoRow.Kozterulet;
            if (!szamlaSzallitoRow.IsKozteruletJellegNull()) srow.KozteruletJelleg = szamlaSzallitoRow.KozteruletJelleg;
            else srow.KozteruletJelleg = "u";
            if (!szamlaSzallitoRow.IsHazsamNull()) srow.Hazszam = szamlaSzallitoRow.Hazsam;
            if (!szamlaSzallitoRow.IsEpuletNull()) srow.Epulet = szamlaSzallitoRow.Epulet;
            if (!szamlaSzallitoRow.IsLepcsohazNull()) srow.Lepcsohaz = szamlaSzallitoRow.Lepcsohaz;
            if (!szamlaSzallitoRow.IsEmeletNull()) srow.Emelet = szamlaSzallitoRow.Emelet;
            if (!szamlaSzallitoRow.IsAjtoNull()) srow.Ajto = szamlaSzallitoRow.Ajto;
            // Setting EredetiTetelszam after AddSzamlaFejRow still reaches the staged header,
            // because frow is the same row object that now sits in SzamlaFej. Moving this line
            // changes nothing as long as it runs before the builder.
            frow.EredetiTetelszam = szamlaFejRow.EredetiTetelszam;
            invoiceXmlDataSet.SzamlaSzallito.AddSzamlaSzallitoRow(srow);

            invoiceXmlDataSet.SzamlaVevo.Clear();
            vrow = invoiceXmlDataSet.SzamlaVevo.NewSzamlaVevoRow();
            vrow.Nev = szamlaVevoRow.Nev;
            vrow.Irszam = szamlaVevoRow.Irszam;
            vrow.Varos = szamlaVevoRow.Varos;
            vrow.Kozterulet = szamlaVevoRow.Kozterulet;
            if (!szamlaVevoRow.IsKozteruletJellegNull()) vrow.KozteruletJelleg = szamlaVevoRow.KozteruletJelleg;
            else vrow.KozteruletJelleg = "u";
            if (!szamlaVevoRow.IsHazsamNull()) vrow.Hazszam = szamlaVevoRow.Hazsam;
            if (!szamlaVevoRow.IsEpuletNull()) vrow.Epulet = szamlaVevoRow.Epulet;
            if (!szamlaVevoRow.IsLepcsohazNull()) vrow.Lepcsohaz = szamlaVevoRow.Lepcsohaz;
            if (!szamlaVevoRow.IsEmeletNull()) vrow.Emelet = szamlaVevoRow.Emelet;
            if (!szamlaVevoRow.IsAjtoNull()) vrow.Ajto = szamlaVevoRow.Ajto;
            invoiceXmlDataSet.SzamlaVevo.AddSzamlaVevoRow(vrow);

            //TÉTELEK
            invoiceXmlDataSet.SzamlaTetel.Clear();
            InvoiceXmlDataSet.SzamlaTetelRow TETel = null;
            // Line staging is the same as in the Medi loader: the product code cleanup, the
            // optional unit, and the amounts copied as stored.
            foreach (LorsavikManagerDataSet.SzamlaTetelRow item in lorsavikManagerDataSet.SzamlaTetel.Rows)
            {
                TETel = invoiceXmlDataSet.SzamlaTetel.NewSzamlaTetelRow();

                if (!item.IsSzjSzamNull())
                {
                    if (item.SzjSzam.Length > 0)
                    {
                        if (!item.IsSzJNull()) TETel.SzJ = item.SzJ.ToUpper();
                        else TETel.SzJ = "SzJ";
                        TETel.SzjSzam = Regex.Replace(item.SzjSzam, "[^A-Za-z0-9 _]", "");
                    }
                }

                TETel.Megnevezes = item.Megnevezes;
                TETel.Mennyiseg = item.Mennyiseg;
                if (!item.IsMegysNull()) TETel.Megys = item.Megys;                
                TETel.Egysegar = item.Egysegar;
                TETel.Netto = item.Netto;
                TETel.Afakulcs = item.Afakulcs;
                TETel.Afa = item.Afa;
                TETel.Brutto = item.Brutto;

                invoiceXmlDataSet.SzamlaTetel.AddSzamlaTetelRow(TETel);
            }

            //ÁFA
            invoiceXmlDataSet.SzamlaAfa.Clear();
            InvoiceXmlDataSet.SzamlaAfaRow AFA = null;
            foreach (LorsavikManagerDataSet.SzamlaAfaRow item in lorsavikManagerDataSet.SzamlaAfa.Rows)
            {
                // A VAT row is staged when its rate is positive or when the first character of
                // szlanev is '0', so this loader can stage rows with a zero or negative rate that
                // the other loaders drop. The || short-circuits, so szlanev is read only for
                // non-positive rates, and an empty szlanev there throws IndexOutOfRangeException.
                if (item.Afakulcs > 0 || item.szlanev[0] == '0')
                {
                    AFA = invoiceXmlDataSet.SzamlaAfa.NewSzamlaAfaRow();
                    AFA.Afakulcs = item.Afakulcs;
                    AFA.Netto = item.Netto;
                    AFA.Afa = item.Afa;
                    invoiceXmlDataSet.SzamlaAfa.AddSzamlaAfaRow(AFA);
                }
            }
           
            #endregion
        }

        /// <summary>
        /// The Draderel loader requires customer and supplier rows and throws with a message when
        /// either is missing. The header row is still unchecked.
        /// </summary>
        private void LoadDraderelSzamla(int pSzamlaId)
        {
            #region Mindent megváltoztat

            // The same read-and-stage sequence over DraderelManagerDataSet. Unlike the Medi and
            // Lorsavik datasets, its address columns are named Hazszam like the staging table.
            DraderelManagerDataSet draderelManagerDataSet = new DraderelManagerDataSet();
            OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaFejTableAdapter szamlaFejTableAdapter = new OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaFejTableAdapter();
            OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaTetelTableAdapter szamlaTetelTableAdapter = new OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaTetelTableAdapter();
            OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaVevoTableAdapter szamlaVevoTableAdapter = new OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaVevoTableAdapter();
            OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter szamlaSzallitoTableAdapter = new OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter();
            OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaAfaTableAdapter szamlaAfaTableAdapter = new OnlineInvoice.DraderelManagerDataSetTableAdapters.SzamlaAfaTableAdapter();

            DraderelManagerDataSet.SzamlaFejRow szamlaFejRow = null;
            DraderelManagerDataSet.SzamlaVevoRow szamlaVevoRow = null;
            DraderelManagerDataSet.SzamlaSzallitoRow szamlaSzallitoRow = null;

            szamlaFejTableAdapter.Connection = this.mConnection;
            szamlaTetelTableAdapter.Connection = this.mConnection;
            szamlaVevoTableAdapter.Connection = this.mConnection;
            szamlaSzallitoTableAdapter.Connection = this.mConnection;
            szamlaAfaTableAdapter.Connection = this.mConnection;

            szamlaFejRow = null;
            szamlaFejTableAdapter.Fill(draderelManagerDataSet.SzamlaFej, pSzamlaId);
            if (draderelManagerDataSet.SzamlaFej.Rows.Count > 0)
            {
                szamlaFejRow = (DraderelManagerDataSet.SzamlaFejRow)draderelManagerDataSet.SzamlaFej.Rows[0];
            }

            szamlaTetelTableAdapter.Fill(draderelManagerDataSet.SzamlaTetel, pSzamlaId);
            szamlaAfaTableAdapter.Fill(draderelManagerDataSet.SzamlaAfa, pSzamlaId);

            szamlaVevoRow = null;
            szamlaVevoTableAdapter.Fill(draderelManagerDataSet.SzamlaVevo, pSzamlaId);
            if (draderelManagerDataSet.SzamlaVevo.Rows.Count > 0)
            {
                szamlaVevoRow = (DraderelManagerDataSet.SzamlaVevoRow)draderelManagerDataSet.SzamlaVevo.Rows[0];
            }
            else
            {
                // The exception leaves before any staging table is cleared, so the previous
                // invoice's staged rows and frow, srow and vrow stay in place; SendOnlineInvoice
                // shows this message.
                throw new Exception("Az akruális számlához hiányzik a SzamlaVevo rekord");
            }

            szamlaSzallitoRow = null;
            szamlaSzallitoTableAdapter.Fill(draderelManagerDataSet.SzamlaSzallito, pSzamlaId);
            if (draderelManagerDataSet.SzamlaSzallito.Rows.Count > 0)
            {
                szamlaSzallitoRow = (DraderelManagerDataSet.SzamlaSzallitoRow)draderelManagerDataSet.SzamlaSzallito.Rows[0];

            }
            else
            {
                throw new Exception("Az akruális számlához hiányzik a SzamlaSzallito rekord");
            }

            // From here on, staging matches the other loaders, with Tipus fixed to NORMAL and HUF
            // at rate 1.
            invoiceXmlDataSet.SzamlaFej.Clear();
            frow = invoiceXmlDataSet.SzamlaFej.NewSzamlaFejRow();
            // Here the bank account is copied without a presence test and the header tax number
            // with one, the reverse of the Medi loader.
            frow.Bankszamla = szamlaFejRow.Bankszamla;
            if (!szamlaFejRow.IsAdoszamNull()) frow.Adoszam = szamlaFejRow.Adoszam;
            frow.Szamlaszam = szamlaFejRow.Szamlaszam;
            frow.Tipus = "NORMAL";
            frow.Kiallitva = szamlaFejRow.Kiallitva;
            frow.Teljesitve = szamlaFejRow.Teljesitve;
            frow.Fizhi = szamlaFejRow.Fizhi;
            frow.Netto = szamlaFejRow.Netto;
            frow.Afa = szamlaFejRow.Afa;
            frow.Brutto = szamlaFejRow.Brutto;
            frow.Deviza = "HUF";
            frow.Arfolyam = 1M;
            if (!szamlaFejRow.IsEredetiSzamlaszamNull()) frow.EredetiSzamlaszam = szamlaFejRow.EredetiSzamlaszam;
            if (!szamlaFejRow.IsOnlineInvoiveIdNull()) frow.OnlineInvoiveId = szamlaFejRow.OnlineInvoiveId;
            frow.EredetiTetelszam = szamlaFejRow.EredetiTetelszam;
            frow.ModificationIndex = szamlaFejRow.ModificationIndex;
            invoiceXmlDataSet.SzamlaFej.AddSzamlaFejRow(frow);

            invoiceXmlDataSet.SzamlaSzallito.Clear();
            srow = invoiceXmlDataSet.SzamlaSzallito.NewSzamlaSzallitoRow();
            if (!szamlaSzallitoRow.IsAdoszamNull()) srow.Adoszam = szamlaSzallitoRow.Adoszam;
            srow.Nev = szamlaSzallitoRow.Nev;
            srow.Irszam = szamlaSzallitoRow.Irszam;
            srow.Varos = szamlaSzallitoRow.Varos;
            srow.Kozterulet = szamlaSzallitoRow.Kozterulet;
            if (!szamlaSzallitoRow.IsKozteruletJellegNull()) srow.KozteruletJelleg = szamlaSzallitoRow.KozteruletJelleg;
            else srow.KozteruletJelleg = "u";
            if (!szamlaSzallitoRow.IsHazszamNull()) srow.Hazszam = szamlaSzallitoRow.Hazszam;
            if (!szamlaSzallitoRow.IsEpuletNull()) srow.Epulet = szamlaSzallitoRow.Epulet;
            if (!szamlaSzallitoRow.IsLepcsohazNull()) srow.Lepcsohaz = szamlaSzallitoRow.Lepcsohaz;
            if (!szamlaSzallitoRow.IsEmeletNull()) srow.Emelet = szamlaSzallitoRow.Emelet;
            if (!szamlaSzallitoRow.IsAjtoNull()) srow.Ajto = szamlaSzallitoRow.Ajto;
            invoiceXmlDataSet.SzamlaSzallito.AddSzamlaSzallitoRow(srow);

            invoiceXmlDataSet.SzamlaVevo.Clear();
            vrow = invoiceXmlDataSet.SzamlaVevo.NewSzamlaVevoRow();
            vrow.Nev = szamlaVevoRow.Nev;
            vrow.Irszam = szamlaVevoRow.Irszam;
            vrow.Varos = szamlaVevoRow.Varos;
            vrow.Kozterulet = szamlaVevoRow.Kozterulet;
            if (!szamlaVevoRow.IsKozteruletJellegNull()) vrow.KozteruletJelleg = szamlaVevoRow.KozteruletJelleg;
            else vrow.KozteruletJelleg = "u";
            if (!szamlaVevoRow.IsHazszamNull()) vrow.Hazszam = szamlaVevoRow.Hazszam;
            if (!szamlaVevoRow.IsEpuletNull()) vrow.Epulet = szamlaVevoRow.Epulet;
            if (!szamlaVevoRow.IsLepcsohazNull()) vrow.Lepcsohaz = szamlaVevoRow.Lepcsohaz;
            if (!szamlaVevoRow.IsEmeletNull()) vrow.Emelet = szamlaVevoRow.Emelet;
            if (!szamlaVevoRow.IsAjtoNull()) vrow.Ajto = szamlaVevoRow.Ajto;
            invoiceXmlDataSet.SzamlaVevo.AddSzamlaVevoRow(vrow);

            //TÉTELEK
            invoiceXmlDataSet.SzamlaTetel.Clear();
            InvoiceXmlDataSet.SzamlaTetelRow TETel = null;
            // Line staging uses the same code cleanup and optional unit rule as the other loaders.
            foreach (DraderelManagerDataSet.SzamlaTetelRow item in draderelManagerDataSet.SzamlaTetel.Rows)
            {
                TETel = invoiceXmlDataSet.SzamlaTetel.NewSzamlaTetelRow();

                if (!item.IsSzjSzamNull())
                {
                    if (item.SzjSzam.Length > 0)
                    {
                        if (!item.IsSzJNull()) TETel.SzJ = item.SzJ.ToUpper();
                        else TETel.SzJ = "SzJ";
                        TETel.SzjSzam = Regex.Replace(item.SzjSzam, "[^A-Za-z0-9 _]", "");
                    }
                }

                TETel.Megnevezes = item.Megnevezes;
                TETel.Mennyiseg = item.Mennyiseg;
                if (!item.IsMegysNull()) TETel.Megys = item.Megys;
                TETel.Egysegar = item.Egysegar;
                TETel.Netto = item.Netto;
                TETel.Afakulcs = item.Afakulcs;
                TETel.Afa = item.Afa;
                TETel.Brutto = item.Brutto;

                invoiceXmlDataSet.SzamlaTetel.AddSzamlaTetelRow(TETel);
            }

            //ÁFA
            invoiceXmlDataSet.SzamlaAfa.Clear();
            InvoiceXmlDataSet.SzamlaAfaRow AFA = null;
            // As in the Medi loader, VAT rows with a zero or negative rate are left out of
            // staging.
            foreach (DraderelManagerDataSet.SzamlaAfaRow item in draderelManagerDataSet.SzamlaAfa.Rows)
            {
                if (item.Afakulcs > 0)
                {
                    AFA = invoiceXmlDataSet.SzamlaAfa.NewSzamlaAfaRow();
                    AFA.Afakulcs = item.Afakulcs;
                    AFA.Netto = item.Netto;
                    AFA.Afa = item.Afa;
                    invoiceXmlDataSet.SzamlaAfa.AddSzamlaAfaRow(AFA);
                }
            }
            #endregion
        }

        /// <summary>
        /// The Lorlalia loader is the only one that checks all three single rows and takes the
        /// currency and rate from the source, so its HUF line amounts are really converted.
        /// </summary>
        private void LoadLorlaliaSzamla(int pSzamlaId)
        {
            #region Mindent megváltoztat

            // The same sequence over LorlaliaManagerDataSet. Because the header read fails with a
            // message here too, an unknown pSzamlaId ends with that message instead of a
            // NullReferenceException.
            LorlaliaManagerDataSet lorlaliaManagerDataSet = new LorlaliaManagerDataSet();
            OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaFejTableAdapter szamlaFejTableAdapter = new OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaFejTableAdapter();
            OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaTetelTableAdapter szamlaTetelTableAdapter = new OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaTetelTableAdapter();
            OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaVevoTableAdapter szamlaVevoTableAdapter = new OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaVevoTableAdapter();
            OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter szamlaSzallitoTableAdapter = new OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaSzallitoTableAdapter();
            OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaAfaTableAdapter szamlaAfaTableAdapter = new OnlineInvoice.LorlaliaManagerDataSetTableAdapters.SzamlaAfaTableAdapter();

            LorlaliaManagerDataSet.SzamlaFejRow szamlaFejRow = null;
            LorlaliaManagerDataSet.SzamlaVevoRow szamlaVevoRow = null;
            LorlaliaManagerDataSet.SzamlaSzallitoRow szamlaSzallitoRow = null;

            szamlaFejTableAdapter.Connection = this.mConnection;
            szamlaTetelTableAdapter.Connection = this.mConnection;
            szamlaVevoTableAdapter.Connection = this.mConnection;
            szamlaSzallitoTableAdapter.Connection = this.mConnection;
            szamlaAfaTableAdapter.Connection = this.mConnection;

            szamlaFejRow = null;
            szamlaFejTableAdapter.Fill(lorlaliaManagerDataSet.SzamlaFej, pSzamlaId);
            if (lorlaliaManagerDataSet.SzamlaFej.Rows.Count > 0)
            {
                szamlaFejRow = (LorlaliaManagerDataSet.SzamlaFejRow)lorlaliaManagerDataSet.SzamlaFej.Rows[0];
            }
            else
            {
                // Thrown before anything is staged, so the invoice staged by an earlier call is
                // left intact.
                throw new Exception("Hibás belső azonosító (LoadLorlaliaSzamla/SzamlafejId)");
            }

            szamlaTetelTableAdapter.Fill(lorlaliaManagerDataSet.SzamlaTetel, pSzamlaId);
            szamlaAfaTableAdapter.Fill(lorlaliaManagerDataSet.SzamlaAfa, pSzamlaId);

            szamlaVevoRow = null;
            szamlaVevoTableAdapter.Fill(lorlaliaManagerDataSet.SzamlaVevo, pSzamlaId);
            if (lorlaliaManagerDataSet.SzamlaVevo.Rows.Count > 0)
            {
                szamlaVevoRow = (LorlaliaManagerDataSet.SzamlaVevoRow)lorlaliaManagerDataSet.SzamlaVevo.Rows[0];
            }
            else
            {
                throw new Exception("Az akruális számlához hiányzik a SzamlaVevo rekord");
            }

            szamlaSzallitoRow = null;
            szamlaSzallitoTableAdapter.Fill(lorlaliaManagerDataSet.SzamlaSzallito, pSzamlaId);
            if (lorlaliaManagerDataSet.SzamlaSzallito.Rows.Count > 0)
            {
                szamlaSzallitoRow = (LorlaliaManagerDataSet.SzamlaSzallitoRow)lorlaliaManagerDataSet.SzamlaSzallito.Rows[0];

            }
            else
            {
                throw new Exception("Az akruális számlához hiányzik a SzamlaSzallito rekord");
            }

            // The currency and rate below come from the source header instead of fixed values; the
            // rest of the header copy matches the Draderel loader.
            invoiceXmlDataSet.SzamlaFej.Clear();
            frow = invoiceXmlDataSet.SzamlaFej.NewSzamlaFejRow();
            frow.Bankszamla = szamlaFejRow.Bankszamla;
            if (!szamlaFejRow.IsAdoszamNull()) frow.Adoszam = szamlaFejRow.Adoszam;
            frow.Szamlaszam = szamlaFejRow.Szamlaszam;
            frow.Tipus = "NORMAL";
            frow.Kiallitva = szamlaFejRow.Kiallitva;
            frow.Teljesitve = szamlaFejRow.Teljesitve;
            frow.Fizhi = szamlaFejRow.Fizhi;
            frow.Netto = szamlaFejRow.Netto;
            frow.Afa = szamlaFejRow.Afa;
            frow.Brutto = szamlaFejRow.Brutto;
            // CurrencyId becomes currencyCode, and CurrencyRate becomes exchangeRate formatted
            // with three decimals, so a rate of 390.5 is written as 390.500.
            frow.Deviza = szamlaFejRow.CurrencyId;
            frow.Arfolyam = szamlaFejRow.CurrencyRate;
            if (!szamlaFejRow.IsEredetiSzamlaszamNull()) frow.EredetiSzamlaszam = szamlaFejRow.EredetiSzamlaszam;
            if (!szamlaFejRow.IsOnlineInvoiveIdNull()) frow.OnlineInvoiveId = szamlaFejRow.OnlineInvoiveId;
            frow.EredetiTetelszam = szamlaFejRow.EredetiTetelszam;
            frow.ModificationIndex = szamlaFejRow.ModificationIndex;
            invoiceXmlDataSet.SzamlaFej.AddSzamlaFejRow(frow);

            invoiceXmlDataSet.SzamlaSzallito.Clear();
            srow = invoiceXmlDataSet.SzamlaSzallito.NewSzamlaSzallitoRow();
            if (!szamlaSzallitoRow.IsAdoszamNull()) srow.Adoszam = szamlaSzallitoRow.Adoszam;
            srow.Nev = szamlaSzallitoRow.Nev;
            srow.Irszam = szamlaSzallitoRow.Irszam;
            srow.Varos = szamlaSzallitoRow.Varos;
            srow.Kozterulet = szamlaSzallitoRow.Kozterulet;
            if (!szamlaSzallitoRow.IsKozteruletJellegNull()) srow.KozteruletJelleg = szamlaSzallitoRow.KozteruletJelleg;
            else srow.KozteruletJelleg = "u";
            if (!szamlaSzallitoRow.IsHazszamNull()) srow.Hazszam = szamlaSzallitoRow.Hazszam;
            if (!szamlaSzallitoRow.IsEpuletNull()) srow.Epulet = szamlaSzallitoRow.Epulet;
            if (!szamlaSzallitoRow.IsLepcsohazNull()) srow.Lepcsohaz = szamlaSzallitoRow.Lepcsohaz;
            if (!szamlaSzallitoRow.IsEmeletNull()) srow.Emelet = szamlaSzallitoRow.Emelet;
            if (!szamlaSzallitoRow.IsAjtoNull()) srow.Ajto = szamlaSzallitoRow.Ajto;
            invoiceXmlDataSet.SzamlaSzallito.AddSzamlaSzallitoRow(srow);

            invoiceXmlDataSet.SzamlaVevo.Clear();
            vrow = invoiceXmlDataSet.SzamlaVevo.NewSzamlaVevoRow();
            vrow.Nev = szamlaVevoRow.Nev;
            vrow.Irszam = szamlaVevoRow.Irszam;
            vrow.Varos = szamlaVevoRow.Varos;
            vrow.Kozterulet = szamlaVevoRow.Kozterulet;
            if (!szamlaVevoRow.IsKozteruletJellegNull()) vrow.KozteruletJelleg = szamlaVevoRow.KozteruletJelleg;
            else vrow.KozteruletJelleg = "u";
            if (!szamlaVevoRow.IsHazszamNull()) vrow.Hazszam = szamlaVevoRow.Hazszam;
            if (!szamlaVevoRow.IsEpuletNull()) vrow.Epulet = szamlaVevoRow.Epulet;
            if (!szamlaVevoRow.IsLepcsohazNull()) vrow.Lepcsohaz = szamlaVevoRow.Lepcsohaz;
            if (!szamlaVevoRow.IsEmeletNull()) vrow.Emelet = szamlaVevoRow.Emelet;
            if (!szamlaVevoRow.IsAjtoNull()) vrow.Ajto = szamlaVevoRow.Ajto;
            invoiceXmlDataSet.SzamlaVevo.AddSzamlaVevoRow(vrow);

            //TÉTELEK
            invoiceXmlDataSet.SzamlaTetel.Clear();
            InvoiceXmlDataSet.SzamlaTetelRow TETel = null;
            foreach (LorlaliaManagerDataSet.SzamlaTetelRow item in lorlaliaManagerDataSet.SzamlaTetel.Rows)
            {
                TETel = invoiceXmlDataSet.SzamlaTetel.NewSzamlaTetelRow();

                if (!item.IsSzjSzamNull())
                {
                    if (item.SzjSzam.Length > 0)
                    {
                        if (!item.IsSzJNull()) TETel.SzJ = item.SzJ.ToUpper();
                        else TETel.SzJ = "SzJ";
                        TETel.SzjSzam = Regex.Replace(item.SzjSzam, "[^A-Za-z0-9 _]", "");
                    }
                }

                TETel.Megnevezes = item.Megnevezes;
                TETel.Mennyiseg = item.Mennyiseg;
                if (!item.IsMegysNull()) TETel.Megys = item.Megys;
                TETel.Egysegar = item.Egysegar;
                TETel.Netto = item.Netto;
                TETel.Afakulcs = item.Afakulcs;
                TETel.Afa = item.Afa;
                TETel.Brutto = item.Brutto;

                invoiceXmlDataSet.SzamlaTetel.AddSzamlaTetelRow(TETel);
            }

            //ÁFA
            invoiceXmlDataSet.SzamlaAfa.Clear();
            InvoiceXmlDataSet.SzamlaAfaRow AFA = null;
            // Zero and negative rates are dropped here as well, so an invoice whose lines all
            // carry such rates ends up with no summaryByVatRate block.
            foreach (LorlaliaManagerDataSet.SzamlaAfaRow item in lorlaliaManagerDataSet.SzamlaAfa.Rows)
            {
                if (item.Afakulcs > 0)
                {
                    AFA = invoiceXmlDataSet.SzamlaAfa.NewSzamlaAfaRow();
                    AFA.Afakulcs = item.Afakulcs;
                    AFA.Netto = item.Netto;
                    AFA.Afa = item.Afa;
                    invoiceXmlDataSet.SzamlaAfa.AddSzamlaAfaRow(AFA);
                }
            }
            #endregion
        }



        /// <summary>
        /// Shorthand for a plain document. With OperationType.CREATE neither builder writes
        /// invoiceReference or lineModificationReference, whatever the staged original invoice
        /// number holds.
        /// </summary>
        public string CreateNormalInvoiceXML(int pSzamlaId, int pTermek)
        {
          return  CreateNormalInvoiceXML(pSzamlaId, pTermek, OperationType.CREATE);
        }

        /// <summary>
        /// Builds the older 1.0 layout: an invoiceExchange root with an optional invoiceReference,
        /// then invoiceHead, invoiceLines and invoiceSummary, wrapped in an Invoice element of the
        /// 1.0 data namespace. It uses the same loaders and staged rows as CreateNormalInvoiceXML
        /// but writes amounts unrounded, fills its HUF elements with unconverted amounts, and adds
        /// paymentMethod and a modification timestamp.
        /// </summary>
        public string CreateNormalInvoiceXML12(int pSzamlaId, int pTermek, OperationType pOperationType)
        {
            bool masszmenny = false;
            string result = string.Empty;
            // Picks the loader by comparing pTermek with ProductType values. A value that matches
            // none of the four cases skips loading and builds from whatever is already staged.
            switch (pTermek)
            {
                case (int)ProductType.Signalmik:
                    LoadLorsavikSzamla(pSzamlaId);
                    break;
                case (int)ProductType.Medi:
                    LoadMediSzamla(pSzamlaId);
                    break;
                case (int)ProductType.Khalas:
                    LoadDraderelSzamla(pSzamlaId);
                    break;
                case (int)ProductType.Drarovel:
                    LoadLorlaliaSzamla(pSzamlaId);
                    break;
            }

            System.Xml.XmlDocument document = new System.Xml.XmlDocument();
            try
            {
                // invoiceExchange is the document root. Every element is created without a
                // namespace and gains one only from the text wrapper added after the try block.
                XmlElement invoiceExchange_1 = document.CreateElement(string.Empty, "invoiceExchange", string.Empty);
                document.AppendChild(invoiceExchange_1);

                // A reference block is written for MODIFY and STORNO only when an original invoice
                // number is staged; a modifying operation without one yields a document with no
                // reference block.
                if (pOperationType == OperationType.MODIFY || pOperationType == OperationType.STORNO)
                {
                    if (!frow.IsEredetiSzamlaszamNull())
                    {
                        XmlElement invoiceReference = document.CreateElement(string.Empty, "invoiceReference", string.Empty);
                        invoiceExchange_1.AppendChild(invoiceReference);

                        XmlElement originalInvoiceNumber = document.CreateElement(string.Empty, "originalInvoiceNumber", string.Empty);
                        XmlText originalInvoiceNumberReference_1 = document.CreateTextNode(frow.EredetiSzamlaszam);
                        originalInvoiceNumber.AppendChild(originalInvoiceNumberReference_1);
                        invoiceReference.AppendChild(originalInvoiceNumber);

                        XmlElement modificationIssueDate = document.CreateElement(string.Empty, "modificationIssueDate", string.Empty);
                        // modificationIssueDate reuses the staged issue date Kiallitva, the same
                        // value that invoiceIssueDate carries.
                        XmlText modificationIssueDateValue = document.CreateTextNode(frow.Kiallitva.ToString("yyyy-MM-dd"));
                        modificationIssueDate.AppendChild(modificationIssueDateValue);
                        invoiceReference.AppendChild(modificationIssueDate);

                        XmlElement modificationTimestamp = document.CreateElement(string.Empty, "modificationTimestamp", string.Empty);
                        // The timestamp is the current UTC time minus one minute, with T and Z
                        // copied literally by the custom format. The value therefore changes on
                        // every call, even for the same invoice.
                        XmlText modificationTimestampValue = document.CreateTextNode(string.Format("{0:yyyy-MM-ddTHH:mm:ss.fffZ}", DateTime.UtcNow.AddMinutes(-1)));
                        modificationTimestamp.AppendChild(modificationTimestampValue);
                        invoiceReference.AppendChild(modificationTimestamp);

                        // modifyWithoutMaster is true when no online invoice id is staged and
                        // false when one is; both branches append the same element name.
                        if (frow.IsOnlineInvoiveIdNull())
                        {
                            XmlElement modifyWithMasterInvoice = document.CreateElement(string.Empty, "modifyWithoutMaster", string.Empty);
                            XmlText masterInvoiceNumberReference_1_1 = document.CreateTextNode("true");
                            modifyWithMasterInvoice.AppendChild(masterInvoiceNumberReference_1_1);
                            invoiceReference.AppendChild(modifyWithMasterInvoice);
                        }
                        else
                        {
                            XmlElement modifyWithMasterInvoice = document.CreateElement(string.Empty, "modifyWithoutMaster", string.Empty);
                            XmlText masterInvoiceNumberReference_1_1 = document.CreateTextNode("false");
                            modifyWithMasterInvoice.AppendChild(masterInvoiceNumberReference_1_1);
                            invoiceReference.AppendChild(modifyWithMasterInvoice);
                        }

                        // AppendChild on a node that is already a child removes it and appends it
                        // again at the end. Since invoiceReference is already the last child here,
                        // the order does not change. The same holds for the later repeated
                        // appends, which only reorder when something else was appended in between.
                        invoiceExchange_1.AppendChild(invoiceReference);
                    }
                }

                // invoiceHead follows the optional reference, so when the reference exists it is
                // the first child of invoiceExchange.
                XmlElement invoiceHead_1 = document.CreateElement(string.Empty, "invoiceHead", string.Empty);
                invoiceExchange_1.AppendChild(invoiceHead_1);

                //---------------
                //Szállító adatai 
                //---------------

                XmlElement supplierInfo_1 = document.CreateElement(string.Empty, "supplierInfo", string.Empty);
                invoiceHead_1.AppendChild(supplierInfo_1);

                XmlElement supplierTaxNumber = document.CreateElement(string.Empty, "supplierTaxNumber", string.Empty);
                supplierInfo_1.AppendChild(supplierTaxNumber);

                // Keeps only the digits of the supplier tax number and splits them at fixed
                // positions: 12345678-2-41 becomes 12345678241, giving taxpayerId 12345678,
                // vatCode 2 and countyCode 41. Fewer than 11 digits makes Substring throw, and
                // digits after the eleventh are ignored.
                string t = Regex.Replace(srow.Adoszam, "[^0-9]", "");
                XmlElement taxpayerId_1 = document.CreateElement(string.Empty, "taxpayerId", string.Empty);
                XmlText taxpayerId_1_text = document.CreateTextNode(t.Substring(0, 8));
                taxpayerId_1.AppendChild(taxpayerId_1_text);
                supplierTaxNumber.AppendChild(taxpayerId_1);

                XmlElement vatCode_1 = document.CreateElement(string.Empty, "vatCode", string.Empty);
                XmlText vatCode_1_text = document.CreateTextNode(t.Substring(8, 1));
                vatCode_1.AppendChild(vatCode_1_text);
                supplierTaxNumber.AppendChild(vatCode_1);

                XmlElement countyCode_1 = document.CreateElement(string.Empty, "countyCode", string.Empty);
                XmlText countyCode_1_text = document.CreateTextNode(t.Substring(9, 2));
                countyCode_1.AppendChild(countyCode_1_text);
                supplierTaxNumber.AppendChild(countyCode_1);

                supplierInfo_1.AppendChild(supplierTaxNumber);

                XmlElement supplierName_1 = document.CreateElement(string.Empty, "supplierName", string.Empty);
                XmlText supplierName_1_text = document.CreateTextNode(srow.Nev);
                supplierName_1.AppendChild(supplierName_1_text);
                supplierInfo_1.AppendChild(supplierName_1);

                XmlElement supplierAddress_1 = document.CreateElement(string.Empty, "supplierAddress", string.Empty);
                supplierInfo_1.AppendChild(supplierAddress_1);

                XmlElement detailedAddress_1 = document.CreateElement(string.Empty, "detailedAddress", string.Empty);
                supplierAddress_1.AppendChild(detailedAddress_1);

                // countryCode is the literal HU for both the supplier and the customer; the staged
                // rows carry no country.
                XmlElement countryCode_1_1 = document.CreateElement(string.Empty, "countryCode", string.Empty);
                XmlText countryCode_1_1_text = document.CreateTextNode("HU");
                countryCode_1_1.AppendChild(countryCode_1_1_text);
                detailedAddress_1.AppendChild(countryCode_1_1);

                XmlElement postalCode_1 = document.CreateElement(string.Empty, "postalCode", string.Empty);
                XmlText postalCode_1_text = document.CreateTextNode(srow.Irszam);
                postalCode_1.AppendChild(postalCode_1_text);
                detailedAddress_1.AppendChild(postalCode_1);

                XmlElement city_1 = document.CreateElement(string.Empty, "city", string.Empty);
                XmlText city_1_text = document.CreateTextNode(srow.Varos);
                city_1.AppendChild(city_1_text);
                detailedAddress_1.AppendChild(city_1);

                XmlElement streetName_1 = document.CreateElement(string.Empty, "streetName", string.Empty);
                XmlText streetName_1_text = document.CreateTextNode(srow.Kozterulet);
                streetName_1.AppendChild(streetName_1_text);
                detailedAddress_1.AppendChild(streetName_1);

                // In this builder the supplier's optional address parts only need to be non-null,
                // so an empty string still produces an empty element. The customer parts further
                // down also require a non-empty value.
                if (!srow.IsKozteruletJellegNull())
                {
                    XmlElement publicPlaceCategory_1 = document.CreateElement(string.Empty, "publicPlaceCategory", string.Empty);
                    XmlText publicPlaceCategory_1_text = document.CreateTextNode(string.Empty);
                    publicPlaceCategory_1_text = document.CreateTextNode(srow.KozteruletJelleg);
                    publicPlaceCategory_1.AppendChild(publicPlaceCategory_1_text);
                    detailedAddress_1.AppendChild(publicPlaceCategory_1);
                }

                if (!srow.IsHazszamNull())
                {
                    XmlElement number_1 = document.CreateElement(string.Empty, "number", string.Empty);
                    XmlText number_1_text = document.CreateTextNode(string.Empty);
                    number_1_text = document.CreateTextNode(srow.Hazszam);
                    number_1.AppendChild(number_1_text);
                    detailedAddress_1.AppendChild(number_1);
                }

                if (!srow.IsEpuletNull())
                {
                    XmlElement building_1 = document.CreateElement(string.Empty, "building", string.Empty);
                    XmlText buildingText_1 = document.CreateTextNode(string.Empty);
                    buildingText_1 = document.CreateTextNode(srow.Epulet);
                    building_1.AppendChild(buildingText_1);
                    detailedAddress_1.AppendChild(building_1);
                }

                if (!srow.IsLepcsohazNull())
                {
                    XmlElement staircase_1 = document.CreateElement(string.Empty, "staircase", string.Empty);
                    XmlText staircaseText_1 = document.CreateTextNode(string.Empty);
                    staircaseText_1 = document.CreateTextNode(srow.Lepcsohaz);
                    staircase_1.AppendChild(staircaseText_1);
                    detailedAddress_1.AppendChild(staircase_1);
                }

                if (!srow.IsEmeletNull())
                {
                    XmlElement floor_1 = document.CreateElement(string.Empty, "floor", string.Empty);
                    XmlText floorText_1 = document.CreateTextNode(string.Empty);
                    floorText_1 = document.CreateTextNode(srow.Emelet);
                    floor_1.AppendChild(floorText_1);
                    detailedAddress_1.AppendChild(floor_1);
                }

                if (!srow.IsAjtoNull())
                {
                    XmlElement door_1 = document.CreateElement(string.Empty, "door", string.Empty);
                    XmlText doorText_1 = document.CreateTextNode(string.Empty);
                    doorText_1 = document.CreateTextNode(srow.Ajto);
                    door_1.AppendChild(doorText_1);
                    detailedAddress_1.AppendChild(door_1);
                }

                supplierAddress_1.AppendChild(detailedAddress_1);
                supplierInfo_1.AppendChild(supplierAddress_1);

                // The bank account element is written only when Bankszamla holds a non-empty
                // string, and it is appended last among the supplier children.
                if (!string.IsNullOrEmpty(frow.Bankszamla))
                {
                    XmlElement supplierBankAccountNumber_1 = document.CreateElement(string.Empty, "supplierBankAccountNumber", string.Empty);
                    XmlText supplierBankAccountNumber_1_text = document.CreateTextNode(frow.Bankszamla);
                    supplierBankAccountNumber_1.AppendChild(supplierBankAccountNumber_1_text);
                    supplierInfo_1.AppendChild(supplierBankAccountNumber_1);
                }

                invoiceHead_1.AppendChild(supplierInfo_1);

                //---------------
                //Vevő adatai 
                //---------------

                XmlElement customerInfo_1 = document.CreateElement(string.Empty, "customerInfo", string.Empty);
                invoiceHead_1.AppendChild(customerInfo_1);

                // The customer tax number comes from the header's Adoszam. In this builder, a
                // present, non-empty value must have exactly 11 digits once everything else is
                // stripped, or the build stops; 1234567824, with ten digits, fails.
                if (!frow.IsAdoszamNull() && !string.IsNullOrEmpty(frow.Adoszam))
                {
                    XmlElement customerTaxNumber_1 = document.CreateElement(string.Empty, "customerTaxNumber", string.Empty);
                    customerInfo_1.AppendChild(customerTaxNumber_1);

                    t = Regex.Replace(frow.Adoszam, "[^0-9]", "");
                    if (t.Length != 11)
                    {
                        throw new Exception("Hibás vevő adószám (CreateNormalInvoiceXML())");
                    }

                    taxpayerId_1 = document.CreateElement(string.Empty, "taxpayerId", string.Empty);
                    taxpayerId_1_text = document.CreateTextNode(t.Substring(0, 8));
                    taxpayerId_1.AppendChild(taxpayerId_1_text);
                    customerTaxNumber_1.AppendChild(taxpayerId_1);

                    vatCode_1 = document.CreateElement(string.Empty, "vatCode", string.Empty);
                    vatCode_1_text = document.CreateTextNode(t.Substring(8, 1));
                    vatCode_1.AppendChild(vatCode_1_text);
                    customerTaxNumber_1.AppendChild(vatCode_1);

                    countyCode_1 = document.CreateElement(string.Empty, "countyCode", string.Empty);
                    countyCode_1_text = document.CreateTextNode(t.Substring(9, 2));
                    countyCode_1.AppendChild(countyCode_1_text);
                    customerTaxNumber_1.AppendChild(countyCode_1);

                    customerInfo_1.AppendChild(customerTaxNumber_1);
                }

                // The customer name, postal code, city and street are written from vrow with no
                // presence test.
                XmlElement customerName_1 = document.CreateElement(string.Empty, "customerName", string.Empty);
                XmlText customerName_1_text = document.CreateTextNode(vrow.Nev);
                customerName_1.AppendChild(customerName_1_text);
                customerInfo_1.AppendChild(customerName_1);

                XmlElement customerAddress_1 = document.CreateElement(string.Empty, "customerAddress", string.Empty);
                customerInfo_1.AppendChild(customerAddress_1);

                detailedAddress_1 = document.CreateElement(string.Empty, "detailedAddress", string.Empty);
                customerAddress_1.AppendChild(detailedAddress_1);

                countryCode_1_1 = document.CreateElement(string.Empty, "countryCode", string.Empty);
                countryCode_1_1_text = document.CreateTextNode("HU");
                countryCode_1_1.AppendChild(countryCode_1_1_text);
                detailedAddress_1.AppendChild(countryCode_1_1);

                postalCode_1 = document.CreateElement(string.Empty, "postalCode", string.Empty);
                postalCode_1_text = document.CreateTextNode(vrow.Irszam);
                postalCode_1.AppendChild(postalCode_1_text);
                detailedAddress_1.AppendChild(postalCode_1);

                city_1 = document.CreateElement(string.Empty, "city", string.Empty);
                city_1_text = document.CreateTextNode(vrow.Varos);
                city_1.AppendChild(city_1_text);
                detailedAddress_1.AppendChild(city_1);

                streetName_1 = document.CreateElement(string.Empty, "streetName", string.Empty);
                streetName_1_text = document.CreateTextNode(vrow.Kozterulet);
                streetName_1.AppendChild(streetName_1_text);
                detailedAddress_1.AppendChild(streetName_1);

                // Each optional customer address part is written only when non-null and non-empty,
                // in the order category, number, building, staircase, floor, door.
                if (!vrow.IsKozteruletJellegNull() && vrow.KozteruletJelleg.Length > 0)
                {
                    XmlElement publicPlaceCategory_2 = document.CreateElement(string.Empty, "publicPlaceCategory", string.Empty);
                    XmlText publicPlaceCategory_2_text = document.CreateTextNode(string.Empty);
                    publicPlaceCategory_2_text = document.CreateTextNode(vrow.KozteruletJelleg);
                    publicPlaceCategory_2.AppendChild(publicPlaceCategory_2_text);
                    detailedAddress_1.AppendChild(publicPlaceCategory_2);
                }

                if (!vrow.IsHazszamNull() && vrow.Hazszam.Length > 0)
                {
                    XmlElement number_2 = document.CreateElement(string.Empty, "number", string.Empty);
                    XmlText number_2_text = document.CreateTextNode(string.Empty);
                    number_2_text = document.CreateTextNode(vrow.Hazszam);
                    number_2.AppendChild(number_2_text);
                    detailedAddress_1.AppendChild(number_2);
                }

                if (!vrow.IsEpuletNull() && vrow.Epulet.Length > 0)
                {
                    XmlElement building_2 = document.CreateElement(string.Empty, "building", string.Empty);
                    XmlText building_2_text = document.CreateTextNode(string.Empty);
                    building_2_text = document.CreateTextNode(vrow.Epulet);
                    building_2.AppendChild(building_2_text);
                    detailedAddress_1.AppendChild(building_2);
                }

                if (!vrow.IsLepcsohazNull() && vrow.Lepcsohaz.Length > 0)
                {
                    XmlElement staircase_2 = document.CreateElement(string.Empty, "staircase", string.Empty);
                    XmlText staircase_2_text = document.CreateTextNode(string.Empty);
                    staircase_2_text = document.CreateTextNode(vrow.Lepcsohaz);
                    staircase_2.AppendChild(staircase_2_text);
                    detailedAddress_1.AppendChild(staircase_2);
                }

                if (!vrow.IsEmeletNull() && vrow.Emelet.Length > 0)
                {
                    XmlElement floor_2 = document.CreateElement(string.Empty, "floor", string.Empty);
                    XmlText floor_2_text = document.CreateTextNode(string.Empty);
                    floor_2_text = document.CreateTextNode(vrow.Emelet);
                    floor_2.AppendChild(floor_2_text);
                    detailedAddress_1.AppendChild(floor_2);
                }

                if (!vrow.IsAjtoNull() && vrow.Ajto.Length > 0)
                {
                    XmlElement door_2 = document.CreateElement(string.Empty, "door", string.Empty);
                    XmlText door_2_text = document.CreateTextNode(string.Empty);
                    door_2_text = document.CreateTextNode(vrow.Ajto);
                    door_2.AppendChild(door_2_text);
                    detailedAddress_1.AppendChild(door_2);
                }

                customerAddress_1.AppendChild(detailedAddress_1);
                customerInfo_1.AppendChild(customerAddress_1);

                invoiceHead_1.AppendChild(customerInfo_1);

                //---------------
                //Számla adatai
                //---------------

                XmlElement invoiceData_1 = document.CreateElement(string.Empty, "invoiceData", string.Empty);
                // In this layout invoiceData is a real element under invoiceHead, unlike the
                // temporary root that the 2.0 builder strips.
                invoiceHead_1.AppendChild(invoiceData_1);

                //Számlaszám
                XmlElement invoiceNumber_1 = document.CreateElement(string.Empty, "invoiceNumber", string.Empty);
                XmlText invoiceNumber_1_text = document.CreateTextNode(frow.Szamlaszam);
                invoiceNumber_1.AppendChild(invoiceNumber_1_text);
                invoiceData_1.AppendChild(invoiceNumber_1);

                // invoiceCategory is the literal NORMAL in every document this builder writes.
                XmlElement invoiceCategory_1 = document.CreateElement(string.Empty, "invoiceCategory", string.Empty);
                XmlText invoiceCategory_1_text = document.CreateTextNode("NORMAL");
                invoiceCategory_1.AppendChild(invoiceCategory_1_text);
                invoiceData_1.AppendChild(invoiceCategory_1);

                //Számla kiállítás dátuma
                XmlElement invoiceIssueDate_1 = document.CreateElement(string.Empty, "invoiceIssueDate", string.Empty);
                // Dates use the custom format yyyy-MM-dd, so any time of day in the staged value
                // is dropped.
                XmlText invoiceIssueDate_1_text = document.CreateTextNode(frow.Kiallitva.ToString("yyyy-MM-dd"));
                invoiceIssueDate_1.AppendChild(invoiceIssueDate_1_text);
                invoiceData_1.AppendChild(invoiceIssueDate_1);

                //Számla teljesítési dátuma
                XmlElement invoiceDeliveryDate_1 = document.CreateElement(string.Empty, "invoiceDeliveryDate", string.Empty);
                XmlText invoiceDeliveryDate_1_text = document.CreateTextNode(frow.Teljesitve.ToString("yyyy-MM-dd"));
                invoiceDeliveryDate_1.AppendChild(invoiceDeliveryDate_1_text);
                invoiceData_1.AppendChild(invoiceDeliveryDate_1);

                //Számla pénzneme
                XmlElement currencyCode_1 = document.CreateElement(string.Empty, "currencyCode", string.Empty);
                XmlText currencyCode_1_text = document.CreateTextNode(frow.Deviza);
                currencyCode_1.AppendChild(currencyCode_1_text);
                invoiceData_1.AppendChild(currencyCode_1);

                //Pénznem árfolyam 
                XmlElement exchangeRate_1 = document.CreateElement(string.Empty, "exchangeRate", string.Empty);
                // exchangeRate defaults to 1.000 when no rate is staged. Otherwise it is written
                // with three decimals in the invariant culture, so the separator is a dot whatever
                // the current culture is.
                string exchangeRate_1_Text = "1.000";
                if (!frow.IsArfolyamNull())
                    exchangeRate_1_Text = frow.Arfolyam.ToString("F3", CultureInfo.InvariantCulture);
                XmlText exchangeRate_1_text = document.CreateTextNode(exchangeRate_1_Text);
                exchangeRate_1.AppendChild(exchangeRate_1_text);
                invoiceData_1.AppendChild(exchangeRate_1);

                //Fizetés módja
                XmlElement paymentMethod_1 = document.CreateElement(string.Empty, "paymentMethod", string.Empty);
                // paymentMethod is fixed to TRANSFER and appears only in this 1.0 layout.
                XmlText paymentMethod_1_text = document.CreateTextNode("TRANSFER");
                paymentMethod_1.AppendChild(paymentMethod_1_text);
                invoiceData_1.AppendChild(paymentMethod_1);

                //Fizetési határidő
                XmlElement paymentDate_1 = document.CreateElement(string.Empty, "paymentDate", string.Empty);
                XmlText paymentDate_1_text = document.CreateTextNode(frow.Fizhi.ToString("yyyy-MM-dd"));
                paymentDate_1.AppendChild(paymentDate_1_text);
                invoiceData_1.AppendChild(paymentDate_1);

                //Számla kiállítási módja
                XmlElement invoiceAppearance_1 = document.CreateElement(string.Empty, "invoiceAppearance", string.Empty);
                // invoiceAppearance is fixed to PAPER in both layouts.
                XmlText invoiceAppearance_1_text = document.CreateTextNode("PAPER");
                invoiceAppearance_1.AppendChild(invoiceAppearance_1_text);
                invoiceData_1.AppendChild(invoiceAppearance_1);

                invoiceHead_1.AppendChild(invoiceData_1);
                invoiceExchange_1.AppendChild(invoiceHead_1);

                //---------------
                //Tételek
                //---------------

                XmlElement invoiceLines_1 = document.CreateElement(string.Empty, "invoiceLines", string.Empty);
                invoiceExchange_1.AppendChild(invoiceLines_1);

                // i numbers the lines from 1 in staging order. sorszamRef starts at the staged
                // EredetiTetelszam and is increased before each referenced line, so with
                // EredetiTetelszam 5 the three lines of a modifying document reference 6, 7 and 8.
                int i = 0;
                int sorszamRef = frow.EredetiTetelszam;
                // Lines come from the staged SzamlaTetel table, so their order and count are
                // exactly what the loader staged.
                foreach (InvoiceXmlDataSet.SzamlaTetelRow szamlaTetel_1 in invoiceXmlDataSet.SzamlaTetel)
                {
                    XmlElement line_1 = document.CreateElement(string.Empty, "line", string.Empty);
                    invoiceLines_1.AppendChild(line_1);

                    i++;

                    XmlElement lineNumber_1 = document.CreateElement(string.Empty, "lineNumber", string.Empty);
                    XmlText lineNumber_1_text = document.CreateTextNode(i.ToString());
                    lineNumber_1.AppendChild(lineNumber_1_text);
                    line_1.AppendChild(lineNumber_1);

                    // Line references are written under the same condition as the invoice
                    // reference block, and each is marked as a CREATE line operation.
                    if (pOperationType == OperationType.MODIFY || pOperationType == OperationType.STORNO)
                    {
                        if (!frow.IsEredetiSzamlaszamNull())
                        {
                            sorszamRef++;
                            XmlElement lineModificationReference_1 = document.CreateElement(string.Empty, "lineModificationReference", string.Empty);
                            line_1.AppendChild(lineModificationReference_1);

                            XmlElement lineNumberReference_1 = document.CreateElement(string.Empty, "lineNumberReference", string.Empty);
                            XmlText lineNumberReference_1_text = document.CreateTextNode(sorszamRef.ToString());
                            lineNumberReference_1.AppendChild(lineNumberReference_1_text);
                            lineModificationReference_1.AppendChild(lineNumberReference_1);

                            XmlElement lineOperation_1 = document.CreateElement(string.Empty, "lineOperation", string.Empty);
                            XmlText lineOperation_1_text = document.CreateTextNode("CREATE");
                            lineOperation_1.AppendChild(lineOperation_1_text);
                            lineModificationReference_1.AppendChild(lineOperation_1);

                            line_1.AppendChild(lineModificationReference_1);
                        }
                    }

                    // productCodes is written only for lines whose SzjSzam is non-empty after the
                    // loader's cleanup, with the staged SzJ as the category.
                    if (!szamlaTetel_1.IsSzjSzamNull())
                    {
                        if (szamlaTetel_1.SzjSzam.Length > 0)
                        {
                            XmlElement productCodes_1 = document.CreateElement(string.Empty, "productCodes", string.Empty);
                            line_1.AppendChild(productCodes_1);

                            XmlElement productCode_1 = document.CreateElement(string.Empty, "productCode", string.Empty);
                            productCodes_1.AppendChild(productCode_1);

                            XmlElement productCodeCategory_1 = document.CreateElement(string.Empty, "productCodeCategory", string.Empty);
                            XmlText productCodeCategory_1_text = document.CreateTextNode(szamlaTetel_1.SzJ);
                            productCodeCategory_1.AppendChild(productCodeCategory_1_text);
                            productCode_1.AppendChild(productCodeCategory_1);

                            XmlElement productCodeValue_1 = document.CreateElement(string.Empty, "productCodeValue", string.Empty);
                            XmlText productCodeValue_1_text = document.CreateTextNode(szamlaTetel_1.SzjSzam);
                            productCodeValue_1.AppendChild(productCodeValue_1_text);
                            productCode_1.AppendChild(productCodeValue_1);

                            productCodes_1.AppendChild(productCode_1);
                            line_1.AppendChild(productCodes_1);
                        }
                    }

                    // masszmenny is true when the unit is not one of the listed codes. Such a line
                    // gets lineExpressionIndicator false and its unit under unitOfMeasureOwn,
                    // while a listed unit like PIECE gets true and unitOfMeasure.
                    masszmenny = ConvertMeasureUnit(szamlaTetel_1.Megys);

                    XmlElement lineExpressionIndicator_1 = document.CreateElement(string.Empty, "lineExpressionIndicator", string.Empty);
                    XmlText lineExpressionIndicator_1_text = document.CreateTextNode("true");
                    if (masszmenny) lineExpressionIndicator_1_text = document.CreateTextNode("false");
                    lineExpressionIndicator_1.AppendChild(lineExpressionIndicator_1_text);
                    line_1.AppendChild(lineExpressionIndicator_1);

                    XmlElement lineDescription_1 = document.CreateElement(string.Empty, "lineDescription", string.Empty);
                    XmlText lineDescription_1_text = document.CreateTextNode(szamlaTetel_1.Megnevezes);
                    lineDescription_1.AppendChild(lineDescription_1_text);
                    line_1.AppendChild(lineDescription_1);

                    XmlElement quantity_1 = document.CreateElement(string.Empty, "quantity", string.Empty);
                    // quantity and unitPrice are written at the scale the source holds, with no
                    // rounding.
                    XmlText quantity_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Mennyiseg));
                    quantity_1.AppendChild(quantity_1_text);
                    line_1.AppendChild(quantity_1);

                    // When masszmenny is true, the first element is replaced rather than renamed,
                    // and the discarded element is never attached to the document.
                    XmlElement unitOfMeasure_1 = document.CreateElement(string.Empty, "unitOfMeasure", string.Empty);
                    if (masszmenny)
                        unitOfMeasure_1 = document.CreateElement(string.Empty, "unitOfMeasureOwn", string.Empty);

                    // The unit text is the staged Megys as it stands, under whichever element name
                    // was chosen.
                    XmlText unitOfMeasure_1_text = document.CreateTextNode(szamlaTetel_1.Megys);
                    unitOfMeasure_1.AppendChild(unitOfMeasure_1_text);
                    line_1.AppendChild(unitOfMeasure_1);

                    XmlElement unitPrice_1 = document.CreateElement(string.Empty, "unitPrice", string.Empty);
                    XmlText unitPrice_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Egysegar));
                    unitPrice_1.AppendChild(unitPrice_1_text);
                    line_1.AppendChild(unitPrice_1);

                    XmlElement lineAmountsNormal_1 = document.CreateElement(string.Empty, "lineAmountsNormal", string.Empty);
                    line_1.AppendChild(lineAmountsNormal_1);

                    XmlElement lineNetAmount_1 = document.CreateElement(string.Empty, "lineNetAmount", string.Empty);
                    XmlText lineNetAmount_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Netto));
                    lineNetAmount_1.AppendChild(lineNetAmount_1_text);
                    lineAmountsNormal_1.AppendChild(lineNetAmount_1);

                    XmlElement lineVatRate_1 = document.CreateElement(string.Empty, "lineVatRate", string.Empty);
                    lineAmountsNormal_1.AppendChild(lineVatRate_1);

                    // The rate decides the lineVatRate child. A positive Afakulcs gives
                    // vatPercentage from Afakulcs divided by 100, zero gives vatExemption with the
                    // text 0.00, and a negative value gives vatOutOfScope true.
                    if (szamlaTetel_1.Afakulcs > 0)
                    {
                        XmlElement vatPercentage_1 = document.CreateElement(string.Empty, "vatPercentage", string.Empty);
                        XmlText vatPercentage_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Afakulcs / 100));
                        vatPercentage_1.AppendChild(vatPercentage_1_text);
                        lineVatRate_1.AppendChild(vatPercentage_1);
                    }
                    else if (szamlaTetel_1.Afakulcs == 0)
                    {
                        XmlElement vatExemption_1 = document.CreateElement(string.Empty, "vatExemption", string.Empty);
                        XmlText vatExemption_1_text = document.CreateTextNode("0.00");
                        vatExemption_1.AppendChild(vatExemption_1_text);
                        lineVatRate_1.AppendChild(vatExemption_1);
                    }
                    else
                    {
                        XmlElement vatOutOfScope_1 = document.CreateElement(string.Empty, "vatOutOfScope", string.Empty);
                        XmlText vatOutOfScope_1_text = document.CreateTextNode("true");
                        vatOutOfScope_1.AppendChild(vatOutOfScope_1_text);
                        lineVatRate_1.AppendChild(vatOutOfScope_1);
                    }
                    lineAmountsNormal_1.AppendChild(lineVatRate_1);

                    XmlElement lineVatAmount_1 = document.CreateElement(string.Empty, "lineVatAmount", string.Empty);
                    XmlText lineVatAmount_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Afa));
                    lineVatAmount_1.AppendChild(lineVatAmount_1_text);
                    lineAmountsNormal_1.AppendChild(lineVatAmount_1);

                    XmlElement lineGrossAmountNormal_1 = document.CreateElement(string.Empty, "lineGrossAmountNormal", string.Empty);
                    XmlText lineGrossAmountNormal_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Brutto));
                    lineGrossAmountNormal_1.AppendChild(lineGrossAmountNormal_1_text);
                    lineAmountsNormal_1.AppendChild(lineGrossAmountNormal_1);

                    line_1.AppendChild(lineAmountsNormal_1);

                    invoiceLines_1.AppendChild(line_1);
                }
                invoiceExchange_1.AppendChild(invoiceLines_1);

                //---------------
                //Számla összesítés
                //---------------

                XmlElement invoiceSummary_1 = document.CreateElement(string.Empty, "invoiceSummary", string.Empty);
                invoiceExchange_1.AppendChild(invoiceSummary_1);

                //Összesítés normális ÁFA tartalmú számlának
                XmlElement summaryNormal_1 = document.CreateElement(string.Empty, "summaryNormal", string.Empty);
                invoiceSummary_1.AppendChild(summaryNormal_1);

                //Összesítés ÁFA kulcsonként
                foreach (InvoiceXmlDataSet.SzamlaAfaRow szamlaAfa_1 in invoiceXmlDataSet.SzamlaAfa)
                {
                    // Zero-rate rows are skipped here. After the Medi, Draderel and Lorlalia
                    // loaders none are staged, so this only matters for rows admitted by the
                    // Lorsavik szlanev test.
                    if (szamlaAfa_1.Afakulcs != 0)
                    {
                        XmlElement summaryByVatRate_1 = document.CreateElement(string.Empty, "summaryByVatRate", string.Empty);
                        summaryNormal_1.AppendChild(summaryByVatRate_1);

                        XmlElement vatRate_1 = document.CreateElement(string.Empty, "vatRate", string.Empty);
                        summaryByVatRate_1.AppendChild(vatRate_1);

                        XmlElement vatPercentage_2 = document.CreateElement(string.Empty, "vatPercentage", string.Empty);
                        XmlText vatPercentage_2_text = document.CreateTextNode(DecimalToString(szamlaAfa_1.Afakulcs / 100));
                        vatPercentage_2.AppendChild(vatPercentage_2_text);
                        vatRate_1.AppendChild(vatPercentage_2);

                        summaryByVatRate_1.AppendChild(vatRate_1);

                        XmlElement vatRateNetAmount_1 = document.CreateElement(string.Empty, "vatRateNetAmount", string.Empty);
                        XmlText vatRateNetAmount_1_text = document.CreateTextNode(DecimalToString(szamlaAfa_1.Netto));
                        vatRateNetAmount_1.AppendChild(vatRateNetAmount_1_text);
                        summaryByVatRate_1.AppendChild(vatRateNetAmount_1);

                        XmlElement vatRateVatAmount_1 = document.CreateElement(string.Empty, "vatRateVatAmount", string.Empty);
                        XmlText vatRateVatAmount_1_text = document.CreateTextNode(DecimalToString(szamlaAfa_1.Afa));
                        vatRateVatAmount_1.AppendChild(vatRateVatAmount_1_text);
                        summaryByVatRate_1.AppendChild(vatRateVatAmount_1);

                        // In this layout the HUF element repeats the document-currency VAT amount
                        // without applying the exchange rate.
                        XmlElement vatRateVatAmountHUF_1 = document.CreateElement(string.Empty, "vatRateVatAmountHUF", string.Empty);
                        XmlText vatRateVatAmountHUF_1_text = document.CreateTextNode(DecimalToString(szamlaAfa_1.Afa));
                        vatRateVatAmountHUF_1.AppendChild(vatRateVatAmountHUF_1_text);
                        summaryByVatRate_1.AppendChild(vatRateVatAmountHUF_1);

                        XmlElement vatRateGrossAmount_1 = document.CreateElement(string.Empty, "vatRateGrossAmount", string.Empty);
                        // The gross per rate is derived as staged net plus staged VAT rather than
                        // read from the source, so a net of 1000 and VAT of 270 give 1270.
                        XmlText vatRateGrossAmount_1_text = document.CreateTextNode(DecimalToString(szamlaAfa_1.Netto + szamlaAfa_1.Afa));
                        vatRateGrossAmount_1.AppendChild(vatRateGrossAmount_1_text);
                        summaryByVatRate_1.AppendChild(vatRateGrossAmount_1);

                        summaryNormal_1.AppendChild(summaryByVatRate_1);
                    }
                }

                //Összesítés
                XmlElement invoiceNetAmount_1 = document.CreateElement(string.Empty, "invoiceNetAmount", string.Empty);
                // Invoice totals come from the header row, not from summing lines or rates, so
                // header totals that differ from the lines pass through unchanged.
                XmlText invoiceNetAmount_1_text = document.CreateTextNode(DecimalToString(frow.Netto));
                invoiceNetAmount_1.AppendChild(invoiceNetAmount_1_text);
                summaryNormal_1.AppendChild(invoiceNetAmount_1);

                XmlElement invoiceVatAmount_1 = document.CreateElement(string.Empty, "invoiceVatAmount", string.Empty);
                XmlText invoiceVatAmount_1_text = document.CreateTextNode(DecimalToString(frow.Afa));
                invoiceVatAmount_1.AppendChild(invoiceVatAmount_1_text);
                summaryNormal_1.AppendChild(invoiceVatAmount_1);

                XmlElement invoiceVatAmountHUF_1 = document.CreateElement(string.Empty, "invoiceVatAmountHUF", string.Empty);
                XmlText invoiceVatAmountHUF_1_text = document.CreateTextNode(DecimalToString(frow.Afa));
                invoiceVatAmountHUF_1.AppendChild(invoiceVatAmountHUF_1_text);
                summaryNormal_1.AppendChild(invoiceVatAmountHUF_1);

                invoiceSummary_1.AppendChild(summaryNormal_1);

                XmlElement invoiceGrossAmount_1 = document.CreateElement(string.Empty, "invoiceGrossAmount", string.Empty);
                XmlText invoiceGrossAmount_1_text = document.CreateTextNode(DecimalToString(frow.Brutto));
                invoiceGrossAmount_1.AppendChild(invoiceGrossAmount_1_text);
                invoiceSummary_1.AppendChild(invoiceGrossAmount_1);

                invoiceExchange_1.AppendChild(invoiceSummary_1);

                // The document already has invoiceExchange as its root, so appending it again
                // leaves the tree unchanged.
                document.AppendChild(invoiceExchange_1);
            }
            catch (Exception e)
            {
                // Rethrows with only the message, so callers receive a plain Exception, and the
                // original type and stack trace are dropped.
                throw new Exception(e.Message);
            }
            // The pretty-printed invoiceExchange is placed inside an Invoice element that declares
            // the 1.0 data namespace as its default, which puts every element in that namespace
            // once the text is parsed again. The result is stored in xmlResult as well as
            // returned.
            xmlResult = "<?xml version=\"1.0\" encoding=\"UTF-8\"?>" + Environment.NewLine + "<Invoice xmlns:xs=\"http://www.w3.org/2001/XMLSchema-instance\" xmlns=\"http://schemas.nav.gov.hu/OSA/1.0/data\" xs:schemaLocation=\"http://schemas.nav.gov.hu/OSA/1.0/data invoiceData.xsd\">" + XDocument.Parse(document.OuterXml).ToString() + "</Invoice>";
            byte[] hashValue = System.Text.Encoding.UTF8.GetBytes(xmlResult);
            return xmlResult;
        }

        /// <summary>
        /// This builds the OSA 2.0 invoice data document for one stored invoice. pTermek picks the
        /// source database loader: 0 Lorsavik, 1 Medi, 2 Draderel, 3 Lorlalia. Any other value loads
        /// nothing and reuses rows left from the previous call, or throws on a null frow if there
        /// was none. The result is also kept in xmlResult for submission.
        /// </summary>
        public string CreateNormalInvoiceXML(int pSzamlaId, int pTermek, OperationType pOperationType)
        {
            bool masszmenny = false;
            string result = string.Empty;
            // The same product dispatch as in CreateNormalInvoiceXML12. It sits outside the try
            // block, so loader exceptions reach the caller with their own type and message.
            switch (pTermek)
            {
                case (int)ProductType.Signalmik:
                    LoadLorsavikSzamla(pSzamlaId);
                    break;
                case (int)ProductType.Medi:
                    LoadMediSzamla(pSzamlaId);
                    break;
                case (int)ProductType.Khalas:
                    LoadDraderelSzamla(pSzamlaId);
                    break;
                case (int)ProductType.Drarovel:
                    LoadLorlaliaSzamla(pSzamlaId);
                    break;
            }


            System.Xml.XmlDocument document = new System.Xml.XmlDocument();
            // bIsModify decides whether invoiceReference is written; the line loop repeats the
            // same test for lineModificationReference. For MODIFY and STORNO, a null frow throws
            // here, outside the try, as NullReferenceException. For CREATE the short-circuit skips
            // frow, and the first access inside the try fails instead.
            bool bIsModify = (pOperationType == OperationType.MODIFY || pOperationType == OperationType.STORNO) && !frow.IsEredetiSzamlaszamNull();
            try
            {
                //---------------
                //Kezdő számlaadatok
                //---------------

                //Számlaszám
                System.Xml.XmlElement invoiceData_1 = document.CreateElement(string.Empty, "invoiceData", string.Empty);
                // invoiceData is a temporary root. The document needs a single root element, but
                // the output puts invoiceNumber, invoiceIssueDate and invoiceMain directly under
                // InvoiceData, so the post-processing after the try block removes the invoiceData
                // tags as text.
                document.AppendChild(invoiceData_1);
                XmlElement invoiceNumber_1 = document.CreateElement(string.Empty, "invoiceNumber", string.Empty);
                XmlText invoiceNumber_1_text = document.CreateTextNode(frow.Szamlaszam);
                invoiceNumber_1.AppendChild(invoiceNumber_1_text);
                invoiceData_1.AppendChild(invoiceNumber_1);
                //Számla kiállítás dátuma
                XmlElement invoiceIssueDate_1 = document.CreateElement(string.Empty, "invoiceIssueDate", string.Empty);
                XmlText invoiceIssueDate_1_text = document.CreateTextNode(frow.Kiallitva.ToString("yyyy-MM-dd"));
                invoiceIssueDate_1.AppendChild(invoiceIssueDate_1_text);
                invoiceData_1.AppendChild(invoiceIssueDate_1);

                // invoiceMain ends up holding a single invoice element. Lines and summary are
                // attached to invoiceMain first and moved into invoice later.
                XmlElement invoiceMain_1 = document.CreateElement(string.Empty, "invoiceMain", string.Empty);
                invoiceData_1.AppendChild(invoiceMain_1);

                //---------------
                //Számla 
                //----------------

                XmlElement invoice_1 = document.CreateElement(string.Empty, "invoice", string.Empty);
                invoiceMain_1.AppendChild(invoice_1);

                // The 2.0 reference block holds the original invoice number, modifyWithoutMaster
                // and modificationIndex. Unlike the 1.0 block, it has no issue date and no
                // timestamp.
                if (bIsModify)
                {
                    XmlElement invoiceReference = document.CreateElement(string.Empty, "invoiceReference", string.Empty);
                    invoice_1.AppendChild(invoiceReference);

                    XmlElement originalInvoiceNumber = document.CreateElement(string.Empty, "originalInvoiceNumber", string.Empty);
                    XmlText originalInvoiceNumberReference_1 = document.CreateTextNode(frow.EredetiSzamlaszam);
                    originalInvoiceNumber.AppendChild(originalInvoiceNumberReference_1);
                    invoiceReference.AppendChild(originalInvoiceNumber);


                    // modifyWithoutMaster is true exactly when no online invoice id is staged.
                    if (frow.IsOnlineInvoiveIdNull())
                    {
                        XmlElement modifyWithMasterInvoice = document.CreateElement(string.Empty, "modifyWithoutMaster", string.Empty);
                        XmlText masterInvoiceNumberReference_1_1 = document.CreateTextNode("true");
                        modifyWithMasterInvoice.AppendChild(masterInvoiceNumberReference_1_1);
                        invoiceReference.AppendChild(modifyWithMasterInvoice);
                    }
                    else
                    {
                        XmlElement modifyWithMasterInvoice = document.CreateElement(string.Empty, "modifyWithoutMaster", string.Empty);
                        XmlText masterInvoiceNumberReference_1_1 = document.CreateTextNode("false");
                        modifyWithMasterInvoice.AppendChild(masterInvoiceNumberReference_1_1);
                        invoiceReference.AppendChild(modifyWithMasterInvoice);
                    }

                    // The modification index counts the host's invoices that modify the same original, this one included.
                    XmlElement modificationIndex = document.CreateElement(string.Empty, "modificationIndex", string.Empty);
                    XmlText modificationIndexValue = document.CreateTextNode(frow.ModificationIndex.ToString());
                    modificationIndex.AppendChild(modificationIndexValue);
                    invoiceReference.AppendChild(modificationIndex);

                    invoice_1.AppendChild(invoiceReference);
                }

                // invoiceHead comes after the optional invoiceReference inside invoice.
                XmlElement invoiceHead_1 = document.CreateElement(string.Empty, "invoiceHead", string.Empty);
                invoice_1.AppendChild(invoiceHead_1);

                //---------------
                //Szállító adatai 
                //---------------


                XmlElement supplierInfo_1 = document.CreateElement(string.Empty, "supplierInfo", string.Empty);
                invoiceHead_1.AppendChild(supplierInfo_1);




                // The supplier tax number block is the first child of supplierInfo, ahead of the
                // name and address.
                XmlElement supplierTaxNumber = document.CreateElement(string.Empty, "supplierTaxNumber", string.Empty);
                supplierInfo_1.AppendChild(supplierTaxNumber);

                // The same fixed-position split as in the 1.0 builder: digits only, then 8, 1 and
                // 2 characters. A supplier number with fewer than 11 digits throws inside the try
                // and surfaces as a plain Exception carrying the Substring message.
                string t = Regex.Replace(srow.Adoszam, "[^0-9]", "");
                XmlElement taxpayerId_1 = document.CreateElement(string.Empty, "taxpayerId", string.Empty);
                XmlText taxpayerId_1_text = document.CreateTextNode(t.Substring(0, 8));
                taxpayerId_1.AppendChild(taxpayerId_1_text);
                supplierTaxNumber.AppendChild(taxpayerId_1);

                XmlElement vatCode_1 = document.CreateElement(string.Empty, "vatCode", string.Empty);
                XmlText vatCode_1_text = document.CreateTextNode(t.Substring(8, 1));
                vatCode_1.AppendChild(vatCode_1_text);
                supplierTaxNumber.AppendChild(vatCode_1);

                XmlElement countyCode_1 = document.CreateElement(string.Empty, "countyCode", string.Empty);
                XmlText countyCode_1_text = document.CreateTextNode(t.Substring(9, 2));
                countyCode_1.AppendChild(countyCode_1_text);
                supplierTaxNumber.AppendChild(countyCode_1);

                supplierInfo_1.AppendChild(supplierTaxNumber);

                XmlElement supplierName_1 = document.CreateElement(string.Empty, "supplierName", string.Empty);
                XmlText supplierName_1_text = document.CreateTextNode(srow.Nev);
                supplierName_1.AppendChild(supplierName_1_text);
                supplierInfo_1.AppendChild(supplierName_1);

                XmlElement supplierAddress_1 = document.CreateElement(string.Empty, "supplierAddress", string.Empty);
                supplierInfo_1.AppendChild(supplierAddress_1);

                XmlElement detailedAddress_1 = document.CreateElement(string.Empty, "detailedAddress", string.Empty);
                supplierAddress_1.AppendChild(detailedAddress_1);

                XmlElement countryCode_1_1 = document.CreateElement(string.Empty, "countryCode", string.Empty);
                XmlText countryCode_1_1_text = document.CreateTextNode("HU");
                countryCode_1_1.AppendChild(countryCode_1_1_text);
                detailedAddress_1.AppendChild(countryCode_1_1);

                XmlElement postalCode_1 = document.CreateElement(string.Empty, "postalCode", string.Empty);
                XmlText postalCode_1_text = document.CreateTextNode(srow.Irszam);
                postalCode_1.AppendChild(postalCode_1_text);
                detailedAddress_1.AppendChild(postalCode_1);


                XmlElement city_1 = document.CreateElement(string.Empty, "city", string.Empty);
                XmlText city_1_text = document.CreateTextNode(srow.Varos);
                city_1.AppendChild(city_1_text);
                detailedAddress_1.AppendChild(city_1);

                XmlElement streetName_1 = document.CreateElement(string.Empty, "streetName", string.Empty);
                XmlText streetName_1_text = document.CreateTextNode(srow.Kozterulet);
                streetName_1.AppendChild(streetName_1_text);
                detailedAddress_1.AppendChild(streetName_1);


                // Unlike the 1.0 builder, publicPlaceCategory is always written, and a null street
                // type falls back to a single space. After any of the four loaders the value is
                // never null, because each substitutes "u" for a null source value.
                XmlElement publicPlaceCategory_1 = document.CreateElement(string.Empty, "publicPlaceCategory", string.Empty);
                XmlText publicPlaceCategory_1_text = document.CreateTextNode(" ");
                if (!srow.IsKozteruletJellegNull()) publicPlaceCategory_1_text = document.CreateTextNode(srow.KozteruletJelleg);
                publicPlaceCategory_1.AppendChild(publicPlaceCategory_1_text);
                detailedAddress_1.AppendChild(publicPlaceCategory_1);


                // The remaining supplier address parts are written only when non-null and
                // non-empty, in the order number, building, staircase, floor, door.
                if (!srow.IsHazszamNull() && srow.Hazszam.Length > 0)
                {
                    XmlElement number_1 = document.CreateElement(string.Empty, "number", string.Empty);
                    XmlText number_1_text = document.CreateTextNode(string.Empty);
                    number_1_text = document.CreateTextNode(srow.Hazszam);
                    number_1.AppendChild(number_1_text);
                    detailedAddress_1.AppendChild(number_1);
                }

                if (!srow.IsEpuletNull() && srow.Epulet.Length > 0)
                {
                    XmlElement building_1 = document.CreateElement(string.Empty, "building", string.Empty);
                    XmlText buildingText_1 = document.CreateTextNode(string.Empty);
                    buildingText_1 = document.CreateTextNode(srow.Epulet);
                    building_1.AppendChild(buildingText_1);
                    detailedAddress_1.AppendChild(building_1);

                }

                if (!srow.IsLepcsohazNull() && srow.Lepcsohaz.Length > 0)
                {
                    XmlElement staircase_1 = document.CreateElement(string.Empty, "staircase", string.Empty);
                    XmlText staircaseText_1 = document.CreateTextNode(string.Empty);
                    staircaseText_1 = document.CreateTextNode(srow.Lepcsohaz);
                    staircase_1.AppendChild(staircaseText_1);
                    detailedAddress_1.AppendChild(staircase_1);
                }

                if (!srow.IsEmeletNull() && srow.Emelet.Length > 0)
                {
                    XmlElement floor_1 = document.CreateElement(string.Empty, "floor", string.Empty);
                    XmlText floorText_1 = document.CreateTextNode(string.Empty);
                    floorText_1 = document.CreateTextNode(srow.Emelet);
                    floor_1.AppendChild(floorText_1);
                    detailedAddress_1.AppendChild(floor_1);


                }

                if (!srow.IsAjtoNull() && srow.Ajto.Length > 0)
                {
                    XmlElement door_1 = document.CreateElement(string.Empty, "door", string.Empty);
                    XmlText doorText_1 = document.CreateTextNode(string.Empty);
                    doorText_1 = document.CreateTextNode(srow.Ajto);
                    door_1.AppendChild(doorText_1);
                    detailedAddress_1.AppendChild(door_1);


                }

                supplierAddress_1.AppendChild(detailedAddress_1);
                supplierInfo_1.AppendChild(supplierAddress_1);

                // Bankszamla may be unset when the source column is null in the Medi and Lorsavik
                // loaders. The bank account element is left out when it is empty.
                if (!string.IsNullOrEmpty(frow.Bankszamla))
                {
                    XmlElement supplierBankAccountNumber_1 = document.CreateElement(string.Empty, "supplierBankAccountNumber", string.Empty);
                    XmlText supplierBankAccountNumber_1_text = document.CreateTextNode(frow.Bankszamla);
                    supplierBankAccountNumber_1.AppendChild(supplierBankAccountNumber_1_text);
                    supplierInfo_1.AppendChild(supplierBankAccountNumber_1);
                }


                invoiceHead_1.AppendChild(supplierInfo_1);

                //---------------
                //Vevő adatai 
                //---------------

                XmlElement customerInfo_1 = document.CreateElement(string.Empty, "customerInfo", string.Empty);
                invoiceHead_1.AppendChild(customerInfo_1);

                // The customer tax number is written only when the header Adoszam has exactly 11
                // digits after stripping non-digits. Any other count, such as the 8 digits of
                // HU12345678, leaves customerTaxNumber out without an error, whereas the 1.0
                // builder stops the build.
                t = frow.IsAdoszamNull() ? string.Empty : Regex.Replace(frow.Adoszam, "[^0-9]", "");
                if (!frow.IsAdoszamNull() && t.Length == 11)
                {
                    XmlElement customerTaxNumber_1 = document.CreateElement(string.Empty, "customerTaxNumber", string.Empty);
                    customerInfo_1.AppendChild(customerTaxNumber_1);

                    if (t.Length != 11)
                    {
                        throw new Exception("Hibás vevő adószám (CreateNormalInvoiceXML())");
                    }

                    taxpayerId_1 = document.CreateElement(string.Empty, "taxpayerId", string.Empty);
                    taxpayerId_1_text = document.CreateTextNode(t.Substring(0, 8));
                    taxpayerId_1.AppendChild(taxpayerId_1_text);
                    customerTaxNumber_1.AppendChild(taxpayerId_1);

                    vatCode_1 = document.CreateElement(string.Empty, "vatCode", string.Empty);
                    vatCode_1_text = document.CreateTextNode(t.Substring(8, 1));
                    vatCode_1.AppendChild(vatCode_1_text);
                    customerTaxNumber_1.AppendChild(vatCode_1);

                    countyCode_1 = document.CreateElement(string.Empty, "countyCode", string.Empty);
                    countyCode_1_text = document.CreateTextNode(t.Substring(9, 2));
                    countyCode_1.AppendChild(countyCode_1_text);
                    customerTaxNumber_1.AppendChild(countyCode_1);

                    customerInfo_1.AppendChild(customerTaxNumber_1);
                }

                // The customer name, postal code, city and street are written from vrow with no
                // presence test.
                XmlElement customerName_1 = document.CreateElement(string.Empty, "customerName", string.Empty);
                XmlText customerName_1_text = document.CreateTextNode(vrow.Nev);
                customerName_1.AppendChild(customerName_1_text);
                customerInfo_1.AppendChild(customerName_1);

                XmlElement customerAddress_1 = document.CreateElement(string.Empty, "customerAddress", string.Empty);
                customerInfo_1.AppendChild(customerAddress_1);

                detailedAddress_1 = document.CreateElement(string.Empty, "detailedAddress", string.Empty);
                customerAddress_1.AppendChild(detailedAddress_1);

                countryCode_1_1 = document.CreateElement(string.Empty, "countryCode", string.Empty);
                countryCode_1_1_text = document.CreateTextNode("HU");
                countryCode_1_1.AppendChild(countryCode_1_1_text);
                detailedAddress_1.AppendChild(countryCode_1_1);

                postalCode_1 = document.CreateElement(string.Empty, "postalCode", string.Empty);
                postalCode_1_text = document.CreateTextNode(vrow.Irszam);
                postalCode_1.AppendChild(postalCode_1_text);
                detailedAddress_1.AppendChild(postalCode_1);

                city_1 = document.CreateElement(string.Empty, "city", string.Empty);
                city_1_text = document.CreateTextNode(vrow.Varos);
                city_1.AppendChild(city_1_text);
                detailedAddress_1.AppendChild(city_1);

                streetName_1 = document.CreateElement(string.Empty, "streetName", string.Empty);
                streetName_1_text = document.CreateTextNode(vrow.Kozterulet);
                streetName_1.AppendChild(streetName_1_text);
                detailedAddress_1.AppendChild(streetName_1);

                // The customer publicPlaceCategory is always written as well; a null or empty
                // street type becomes a single space.
                publicPlaceCategory_1 = document.CreateElement(string.Empty, "publicPlaceCategory", string.Empty);
                XmlText publicPlaceCategory_2_text = document.CreateTextNode(" ");
                if (!vrow.IsKozteruletJellegNull() && vrow.KozteruletJelleg.Length > 0)
                    publicPlaceCategory_2_text = document.CreateTextNode(vrow.KozteruletJelleg);
                publicPlaceCategory_1.AppendChild(publicPlaceCategory_2_text);
                detailedAddress_1.AppendChild(publicPlaceCategory_1);

                // The optional customer parts follow the same non-null, non-empty rule as the
                // supplier's.
                if (!vrow.IsHazszamNull() && vrow.Hazszam.Length > 0)
                {
                    XmlElement number_2 = document.CreateElement(string.Empty, "number", string.Empty);
                    XmlText number_2_text = document.CreateTextNode(vrow.Hazszam);
                    number_2.AppendChild(number_2_text);
                    detailedAddress_1.AppendChild(number_2);
                }

                if (!vrow.IsEpuletNull() && vrow.Epulet.Length > 0)
                {
                    XmlElement building_2 = document.CreateElement(string.Empty, "building", string.Empty);
                    XmlText building_2_text = document.CreateTextNode(vrow.Epulet);
                    building_2.AppendChild(building_2_text);
                    detailedAddress_1.AppendChild(building_2);

                }

                if (!vrow.IsLepcsohazNull() && vrow.Lepcsohaz.Length > 0)
                {
                    XmlElement staircase_2 = document.CreateElement(string.Empty, "staircase", string.Empty);
                    XmlText staircase_2_text = document.CreateTextNode(vrow.Lepcsohaz);
                    staircase_2.AppendChild(staircase_2_text);
                    detailedAddress_1.AppendChild(staircase_2);
                }

                if (!vrow.IsEmeletNull() && vrow.Emelet.Length > 0)
                {
                    XmlElement floor_2 = document.CreateElement(string.Empty, "floor", string.Empty);
                    XmlText floor_2_text = document.CreateTextNode(vrow.Emelet);
                    floor_2.AppendChild(floor_2_text);
                    detailedAddress_1.AppendChild(floor_2);
                }

                if (!vrow.IsAjtoNull() && vrow.Ajto.Length > 0)
                {
                    XmlElement door_2 = document.CreateElement(string.Empty, "door", string.Empty);
                    XmlText door_2_text = document.CreateTextNode(vrow.Ajto);
                    door_2.AppendChild(door_2_text);
                    detailedAddress_1.AppendChild(door_2);


                }

                customerAddress_1.AppendChild(detailedAddress_1);
                customerInfo_1.AppendChild(customerAddress_1);

                invoiceHead_1.AppendChild(customerInfo_1);

                //---------------
                //Számla adatai
                //---------------

                XmlElement invoiceDetail_1 = document.CreateElement(string.Empty, "invoiceDetail", string.Empty);
                // invoiceDetail takes the place of the 1.0 invoiceData block. It has no
                // invoiceNumber or invoiceIssueDate, which sit at the top under the temporary
                // root, and no paymentMethod.
                invoiceHead_1.AppendChild(invoiceDetail_1);

                XmlElement invoiceCategory_1 = document.CreateElement(string.Empty, "invoiceCategory", string.Empty);
                XmlText invoiceCategory_1_text = document.CreateTextNode("NORMAL");
                invoiceCategory_1.AppendChild(invoiceCategory_1_text);
                invoiceDetail_1.AppendChild(invoiceCategory_1);

                //Számla teljesítési dátuma
                XmlElement invoiceDeliveryDate_1 = document.CreateElement(string.Empty, "invoiceDeliveryDate", string.Empty);
                XmlText invoiceDeliveryDate_1_text = document.CreateTextNode(frow.Teljesitve.ToString("yyyy-MM-dd"));
                invoiceDeliveryDate_1.AppendChild(invoiceDeliveryDate_1_text);
                invoiceDetail_1.AppendChild(invoiceDeliveryDate_1);


                //Számla pénzneme
                XmlElement currencyCode_1 = document.CreateElement(string.Empty, "currencyCode", string.Empty);
                XmlText currencyCode_1_text = document.CreateTextNode(frow.Deviza);
                currencyCode_1.AppendChild(currencyCode_1_text);
                invoiceDetail_1.AppendChild(currencyCode_1);

                //Pénznem árfolyam 
                XmlElement exchangeRate_1 = document.CreateElement(string.Empty, "exchangeRate", string.Empty);
                // exchangeRate is written with three decimals in the invariant culture, or as
                // 1.000 when no rate is staged. The same staged Arfolyam drives every HUF element
                // below.
                string exchangeRate_1_Text = "1.000";
                if (!frow.IsArfolyamNull())
                    exchangeRate_1_Text = frow.Arfolyam.ToString("F3", CultureInfo.InvariantCulture);
                XmlText exchangeRate_1_text = document.CreateTextNode(exchangeRate_1_Text);
                exchangeRate_1.AppendChild(exchangeRate_1_text);
                invoiceDetail_1.AppendChild(exchangeRate_1);

                //Fizetési határidő
                XmlElement paymentDate_1 = document.CreateElement(string.Empty, "paymentDate", string.Empty);
                // paymentDate is the staged Fizhi in yyyy-MM-dd form, the same format as the issue
                // and delivery dates.
                XmlText paymentDate_1_text = document.CreateTextNode(frow.Fizhi.ToString("yyyy-MM-dd"));
                paymentDate_1.AppendChild(paymentDate_1_text);
                invoiceDetail_1.AppendChild(paymentDate_1);

                //Számla kiállítási módja
                XmlElement invoiceAppearance_1 = document.CreateElement(string.Empty, "invoiceAppearance", string.Empty);
                XmlText invoiceAppearance_1_text = document.CreateTextNode("PAPER");
                invoiceAppearance_1.AppendChild(invoiceAppearance_1_text);
                invoiceDetail_1.AppendChild(invoiceAppearance_1);

                invoiceHead_1.AppendChild(invoiceDetail_1);
                invoice_1.AppendChild(invoiceHead_1);

                //---------------
                //Tételek
                //---------------

                XmlElement invoiceLines_1 = document.CreateElement(string.Empty, "invoiceLines", string.Empty);
                // invoiceLines is attached to invoiceMain here and moved into invoice once the
                // loop ends, because AppendChild detaches a node from its current parent. Its
                // final place is inside invoice, after invoiceHead.
                invoiceMain_1.AppendChild(invoiceLines_1);

                int i = 0;
                // Line numbers restart at 1, while sorszamRef continues from the staged
                // EredetiTetelszam. With EredetiTetelszam 10 and two lines in a modifying
                // document, lineNumber 1 and 2 reference 11 and 12.
                int sorszamRef = frow.EredetiTetelszam;
                // The loop reads the staged SzamlaTetel rows, not the source dataset.
                foreach (InvoiceXmlDataSet.SzamlaTetelRow szamlaTetel_1 in invoiceXmlDataSet.SzamlaTetel)
                {
                    XmlElement line_1 = document.CreateElement(string.Empty, "line", string.Empty);
                    invoiceLines_1.AppendChild(line_1);

                    i++;

                    XmlElement lineNumber_1 = document.CreateElement(string.Empty, "lineNumber", string.Empty);
                    XmlText lineNumber_1_text = document.CreateTextNode(i.ToString());
                    lineNumber_1.AppendChild(lineNumber_1_text);
                    line_1.AppendChild(lineNumber_1);

                    // The same test as bIsModify. Each referenced line is written with the
                    // lineOperation CREATE, never as a change to an existing line.
                    if (pOperationType == OperationType.MODIFY || pOperationType == OperationType.STORNO)
                    {
                        if (!frow.IsEredetiSzamlaszamNull())
                        {
                            sorszamRef++;
                            XmlElement lineModificationReference_1 = document.CreateElement(string.Empty, "lineModificationReference", string.Empty);
                            line_1.AppendChild(lineModificationReference_1);

                            XmlElement lineNumberReference_1 = document.CreateElement(string.Empty, "lineNumberReference", string.Empty);
                            XmlText lineNumberReference_1_text = document.CreateTextNode(sorszamRef.ToString());
                            lineNumberReference_1.AppendChild(lineNumberReference_1_text);
                            lineModificationReference_1.AppendChild(lineNumberReference_1);

                            XmlElement lineOperation_1 = document.CreateElement(string.Empty, "lineOperation", string.Empty);
                            XmlText lineOperation_1_text = document.CreateTextNode("CREATE");
                            lineOperation_1.AppendChild(lineOperation_1_text);
                            lineModificationReference_1.AppendChild(lineOperation_1);


                            line_1.AppendChild(lineModificationReference_1);

                        }

                    }


                    // Product codes follow the loader's rule: they are written only when the
                    // cleaned SzjSzam is non-empty.
                    if (!szamlaTetel_1.IsSzjSzamNull())
                    {
                        if (szamlaTetel_1.SzjSzam.Length > 0)
                        {
                            XmlElement productCodes_1 = document.CreateElement(string.Empty, "productCodes", string.Empty);
                            line_1.AppendChild(productCodes_1);

                            XmlElement productCode_1 = document.CreateElement(string.Empty, "productCode", string.Empty);
                            productCodes_1.AppendChild(productCode_1);


                            XmlElement productCodeCategory_1 = document.CreateElement(string.Empty, "productCodeCategory", string.Empty);
                            XmlText productCodeCategory_1_text = document.CreateTextNode(szamlaTetel_1.SzJ);
                            productCodeCategory_1.AppendChild(productCodeCategory_1_text);
                            productCode_1.AppendChild(productCodeCategory_1);

                            XmlElement productCodeValue_1 = document.CreateElement(string.Empty, "productCodeValue", string.Empty);
                            XmlText productCodeValue_1_text = document.CreateTextNode(szamlaTetel_1.SzjSzam);
                            // productCodeValue is attached before it gets its text node. The text
                            // still ends up inside it, because nodes are references, so these two
                            // lines can be swapped without changing the output.
                            productCode_1.AppendChild(productCodeValue_1);
                            productCodeValue_1.AppendChild(productCodeValue_1_text);


                            productCodes_1.AppendChild(productCode_1);
                            line_1.AppendChild(productCodes_1);
                        }
                    }
                    // ConvertMeasureUnit is true for units outside its list; such a unit goes
                    // under unitOfMeasureOwn, with lineExpressionIndicator false.
                    masszmenny = ConvertMeasureUnit(szamlaTetel_1.Megys);

                    XmlElement lineExpressionIndicator_1 = document.CreateElement(string.Empty, "lineExpressionIndicator", string.Empty);
                    XmlText lineExpressionIndicator_1_text = document.CreateTextNode("true");
                    if (masszmenny) lineExpressionIndicator_1_text = document.CreateTextNode("false");
                    lineExpressionIndicator_1.AppendChild(lineExpressionIndicator_1_text);
                    line_1.AppendChild(lineExpressionIndicator_1);


                    XmlElement lineDescription_1 = document.CreateElement(string.Empty, "lineDescription", string.Empty);
                    XmlText lineDescription_1_text = document.CreateTextNode(szamlaTetel_1.Megnevezes);
                    lineDescription_1.AppendChild(lineDescription_1_text);
                    line_1.AppendChild(lineDescription_1);

                    XmlElement quantity_1 = document.CreateElement(string.Empty, "quantity", string.Empty);
                    XmlText quantity_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Mennyiseg));
                    quantity_1.AppendChild(quantity_1_text);
                    line_1.AppendChild(quantity_1);

                    // The element name is chosen before the text is added, and the text is the
                    // unchanged staged unit in both cases.
                    XmlElement unitOfMeasure_1 = document.CreateElement(string.Empty, "unitOfMeasure", string.Empty);
                    if (masszmenny)
                        unitOfMeasure_1 = document.CreateElement(string.Empty, "unitOfMeasureOwn", string.Empty);

                    XmlText unitOfMeasure_1_text = document.CreateTextNode(szamlaTetel_1.Megys);
                    unitOfMeasure_1.AppendChild(unitOfMeasure_1_text);
                    line_1.AppendChild(unitOfMeasure_1);


                    XmlElement unitPrice_1 = document.CreateElement(string.Empty, "unitPrice", string.Empty);
                    XmlText unitPrice_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Egysegar));
                    unitPrice_1.AppendChild(unitPrice_1_text);
                    line_1.AppendChild(unitPrice_1);

                    XmlElement lineAmountsNormal_1 = document.CreateElement(string.Empty, "lineAmountsNormal", string.Empty);
                    line_1.AppendChild(lineAmountsNormal_1);


                    // Each amount group pairs the document-currency value with its HUF value.
                    // lineNetAmountData, lineVatRate, lineVatData and lineGrossAmountData are
                    // appended in that order under lineAmountsNormal.
                    XmlElement lineNetAmountData = document.CreateElement(string.Empty, "lineNetAmountData", string.Empty);
                    lineAmountsNormal_1.AppendChild(lineNetAmountData);

                    XmlElement lineNetAmount_1 = document.CreateElement(string.Empty, "lineNetAmount", string.Empty);
                    // Math.Round on a decimal rounds half to even, so 10.125 becomes 10.12 and
                    // 10.135 becomes 10.14. The HUF value beside it multiplies the unrounded net,
                    // so a net of 10.005 at rate 400.5 gives 10.00 and 4007.00, not 10.00 times
                    // 400.5, which would be 4005.00.
                    XmlText lineNetAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaTetel_1.Netto, 2)));
                    lineNetAmount_1.AppendChild(lineNetAmount_1_text);
                    lineNetAmountData.AppendChild(lineNetAmount_1);

                    XmlElement lineNetAmountHUF_1 = document.CreateElement(string.Empty, "lineNetAmountHUF", string.Empty);
                    // The HUF amounts, here and in the summary, are the document-currency amount
                    // multiplied by frow.Arfolyam and rounded to 2 decimals. For example, a net of
                    // 100.00 at a rate of 390.5 gives 39050.00.
                    XmlText lineNetAmountHUF_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaTetel_1.Netto * frow.Arfolyam, 2)));
                    lineNetAmountHUF_1.AppendChild(lineNetAmountHUF_1_text);
                    lineNetAmountData.AppendChild(lineNetAmountHUF_1);
                    lineAmountsNormal_1.AppendChild(lineNetAmountData);

                    XmlElement lineVatRate_1 = document.CreateElement(string.Empty, "lineVatRate", string.Empty);
                    lineAmountsNormal_1.AppendChild(lineVatRate_1);

                    // The same three-way choice on the line rate as in the 1.0 builder: positive
                    // writes vatPercentage, zero writes vatExemption 0.00, and negative writes
                    // vatOutOfScope true.
                    if (szamlaTetel_1.Afakulcs > 0)
                    {
                        XmlElement vatPercentage_1 = document.CreateElement(string.Empty, "vatPercentage", string.Empty);
                        XmlText vatPercentage_1_text = document.CreateTextNode(DecimalToString(szamlaTetel_1.Afakulcs / 100));
                        vatPercentage_1.AppendChild(vatPercentage_1_text);
                        lineVatRate_1.AppendChild(vatPercentage_1);
                    }
                    else if (szamlaTetel_1.Afakulcs == 0)
                    {
                        XmlElement vatExemption_1 = document.CreateElement(string.Empty, "vatExemption", string.Empty);
                        XmlText vatExemption_1_text = document.CreateTextNode("0.00");
                        vatExemption_1.AppendChild(vatExemption_1_text);
                        lineVatRate_1.AppendChild(vatExemption_1);
                    }
                    else
                    {
                        XmlElement vatOutOfScope_1 = document.CreateElement(string.Empty, "vatOutOfScope", string.Empty);
                        XmlText vatOutOfScope_1_text = document.CreateTextNode("true");
                        vatOutOfScope_1.AppendChild(vatOutOfScope_1_text);
                        lineVatRate_1.AppendChild(vatOutOfScope_1);
                    }
                    lineAmountsNormal_1.AppendChild(lineVatRate_1);

                    // The line VAT and its HUF value are rounded separately from the net, so the
                    // rounded net plus the rounded VAT need not equal the rounded gross written
                    // next.
                    XmlElement lineVatData_1 = document.CreateElement(string.Empty, "lineVatData", string.Empty);
                    lineAmountsNormal_1.AppendChild(lineVatData_1);

                    XmlElement lineVatAmount_1 = document.CreateElement(string.Empty, "lineVatAmount", string.Empty);
                    XmlText lineVatAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaTetel_1.Afa, 2)));
                    lineVatAmount_1.AppendChild(lineVatAmount_1_text);
                    lineVatData_1.AppendChild(lineVatAmount_1);

                    XmlElement lineVatAmountHUF_1 = document.CreateElement(string.Empty, "lineVatAmountHUF", string.Empty);
                    XmlText lineVatAmountHUF_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaTetel_1.Afa * frow.Arfolyam, 2)));
                    lineVatAmountHUF_1.AppendChild(lineVatAmountHUF_1_text);
                    lineVatData_1.AppendChild(lineVatAmountHUF_1);
                    lineAmountsNormal_1.AppendChild(lineVatData_1);



                    XmlElement lineGrossAmountData_1 = document.CreateElement(string.Empty, "lineGrossAmountData", string.Empty);
                    lineAmountsNormal_1.AppendChild(lineGrossAmountData_1);

                    XmlElement lineGrossAmountNormal_1 = document.CreateElement(string.Empty, "lineGrossAmountNormal", string.Empty);
                    // The gross is the staged Brutto rounded, not net plus VAT; its HUF value
                    // multiplies the unrounded Brutto by the rate.
                    XmlText lineGrossAmountNormal_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaTetel_1.Brutto, 2)));
                    lineGrossAmountNormal_1.AppendChild(lineGrossAmountNormal_1_text);
                    lineGrossAmountData_1.AppendChild(lineGrossAmountNormal_1);

                    XmlElement lineGrossAmountNormalForint = document.CreateElement(string.Empty, "lineGrossAmountNormalHUF", string.Empty);
                    XmlText lineGrossAmountNormalForint_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaTetel_1.Brutto * frow.Arfolyam, 2)));
                    lineGrossAmountNormalForint.AppendChild(lineGrossAmountNormalForint_text);
                    lineGrossAmountData_1.AppendChild(lineGrossAmountNormalForint);
                    lineAmountsNormal_1.AppendChild(lineGrossAmountData_1);

                    line_1.AppendChild(lineAmountsNormal_1);

                    invoiceLines_1.AppendChild(line_1);
                }
                // Moves invoiceLines from invoiceMain into invoice, after invoiceHead.
                invoice_1.AppendChild(invoiceLines_1);

                //---------------
                //Számla összesítés
                //---------------

                XmlElement invoiceSummary_1 = document.CreateElement(string.Empty, "invoiceSummary", string.Empty);
                // The summary is likewise attached to invoiceMain first and moved into invoice
                // near the end, after invoiceLines.
                invoiceMain_1.AppendChild(invoiceSummary_1);

                //Összesítés normális ÁFA tartalmú számlának
                XmlElement summaryNormal_1 = document.CreateElement(string.Empty, "summaryNormal", string.Empty);
                invoiceSummary_1.AppendChild(summaryNormal_1);

                //Összesítés ÁFA kulcsonként
                foreach (InvoiceXmlDataSet.SzamlaAfaRow szamlaAfa_1 in invoiceXmlDataSet.SzamlaAfa)
                {
                    // Every staged VAT row gets a summaryByVatRate block here, with no rate
                    // filter, so the loaders' own filters decide which rates appear. This includes
                    // any non-positive rate the Lorsavik szlanev test admitted.
                    XmlElement summaryByVatRate_1 = document.CreateElement(string.Empty, "summaryByVatRate", string.Empty);
                    summaryNormal_1.AppendChild(summaryByVatRate_1);

                    XmlElement vatRate_1 = document.CreateElement(string.Empty, "vatRate", string.Empty);
                    summaryByVatRate_1.AppendChild(vatRate_1);

                    XmlElement vatPercentage_2 = document.CreateElement(string.Empty, "vatPercentage", string.Empty);
                    // The summary rate uses the same Afakulcs divided by 100 as the line rate,
                    // written through DecimalToString.
                    XmlText vatPercentage_2_text = document.CreateTextNode(DecimalToString(szamlaAfa_1.Afakulcs / 100));
                    vatPercentage_2.AppendChild(vatPercentage_2_text);
                    vatRate_1.AppendChild(vatPercentage_2);

                    summaryByVatRate_1.AppendChild(vatRate_1);

                    XmlElement vatRateNetData_1 = document.CreateElement(string.Empty, "vatRateNetData", string.Empty);
                    summaryByVatRate_1.AppendChild(vatRateNetData_1);

                    XmlElement vatRateNetAmount_1 = document.CreateElement(string.Empty, "vatRateNetAmount", string.Empty);
                    XmlText vatRateNetAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaAfa_1.Netto, 2)));
                    vatRateNetAmount_1.AppendChild(vatRateNetAmount_1_text);
                    vatRateNetData_1.AppendChild(vatRateNetAmount_1);

                    XmlElement vatRateNetAmounttHUF = document.CreateElement(string.Empty, "vatRateNetAmountHUF", string.Empty);
                    // The per-rate HUF net, VAT and gross are each computed from unrounded staged
                    // values, so the HUF gross need not equal the sum of the rounded HUF net and
                    // VAT.
                    XmlText vatRateNetAmounttHUF_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaAfa_1.Netto * frow.Arfolyam, 2)));
                    vatRateNetAmounttHUF.AppendChild(vatRateNetAmounttHUF_text);
                    vatRateNetData_1.AppendChild(vatRateNetAmounttHUF);
                    summaryByVatRate_1.AppendChild(vatRateNetData_1);

                    XmlElement vatRateVatData_1 = document.CreateElement(string.Empty, "vatRateVatData", string.Empty);
                    summaryByVatRate_1.AppendChild(vatRateVatData_1);

                    XmlElement vatRateVatAmount_1 = document.CreateElement(string.Empty, "vatRateVatAmount", string.Empty);
                    XmlText vatRateVatAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaAfa_1.Afa, 2)));
                    vatRateVatAmount_1.AppendChild(vatRateVatAmount_1_text);
                    vatRateVatData_1.AppendChild(vatRateVatAmount_1);

                    XmlElement vatRateVatAmountHUF_1 = document.CreateElement(string.Empty, "vatRateVatAmountHUF", string.Empty);
                    XmlText vatRateVatAmountHUF_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaAfa_1.Afa * frow.Arfolyam, 2)));
                    vatRateVatAmountHUF_1.AppendChild(vatRateVatAmountHUF_1_text);
                    vatRateVatData_1.AppendChild(vatRateVatAmountHUF_1);

                    summaryByVatRate_1.AppendChild(vatRateVatData_1);

                    XmlElement vatRateGrossData_1 = document.CreateElement(string.Empty, "vatRateGrossData", string.Empty);
                    summaryByVatRate_1.AppendChild(vatRateGrossData_1);

                    XmlElement vatRateGrossAmount_1 = document.CreateElement(string.Empty, "vatRateGrossAmount", string.Empty);
                    // The gross per rate is net plus VAT before rounding: 100.004 and 27.004 give
                    // 127.008, written as 127.01.
                    XmlText vatRateGrossAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(szamlaAfa_1.Netto + szamlaAfa_1.Afa, 2)));
                    vatRateGrossAmount_1.AppendChild(vatRateGrossAmount_1_text);
                    vatRateGrossData_1.AppendChild(vatRateGrossAmount_1);

                    XmlElement vatRateGrossAmountHUF_1 = document.CreateElement(string.Empty, "vatRateGrossAmountHUF", string.Empty);
                    XmlText vatRateGrossAmountHUF_1_text = document.CreateTextNode(DecimalToString(Math.Round((szamlaAfa_1.Netto + szamlaAfa_1.Afa) * frow.Arfolyam, 2)));
                    vatRateGrossAmountHUF_1.AppendChild(vatRateGrossAmountHUF_1_text);
                    vatRateGrossData_1.AppendChild(vatRateGrossAmountHUF_1);

                    summaryByVatRate_1.AppendChild(vatRateGrossData_1);




                    summaryNormal_1.AppendChild(summaryByVatRate_1);
                }


                //Összesítés
                XmlElement invoiceNetAmount_1 = document.CreateElement(string.Empty, "invoiceNetAmount", string.Empty);
                // Invoice totals come from the header row, not from adding up lines or rates. Each
                // is rounded to 2 decimals and paired with its HUF value.
                XmlText invoiceNetAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(frow.Netto, 2)));
                invoiceNetAmount_1.AppendChild(invoiceNetAmount_1_text);
                summaryNormal_1.AppendChild(invoiceNetAmount_1);

                XmlElement invoiceNetAmountHUF = document.CreateElement(string.Empty, "invoiceNetAmountHUF", string.Empty);
                XmlText invoiceNetAmountHUF_text = document.CreateTextNode(DecimalToString(Math.Round(frow.Netto * frow.Arfolyam, 2)));
                invoiceNetAmountHUF.AppendChild(invoiceNetAmountHUF_text);
                summaryNormal_1.AppendChild(invoiceNetAmountHUF);

                XmlElement invoiceVatAmount_1 = document.CreateElement(string.Empty, "invoiceVatAmount", string.Empty);
                XmlText invoiceVatAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(frow.Afa, 2)));
                invoiceVatAmount_1.AppendChild(invoiceVatAmount_1_text);
                summaryNormal_1.AppendChild(invoiceVatAmount_1);

                XmlElement invoiceVatAmountHUF_1 = document.CreateElement(string.Empty, "invoiceVatAmountHUF", string.Empty);
                XmlText invoiceVatAmountHUF_1_text = document.CreateTextNode(DecimalToString(Math.Round(frow.Afa * frow.Arfolyam, 2)));
                invoiceVatAmountHUF_1.AppendChild(invoiceVatAmountHUF_1_text);
                summaryNormal_1.AppendChild(invoiceVatAmountHUF_1);

                invoiceSummary_1.AppendChild(summaryNormal_1);

                //Összesítés
                XmlElement summaryGrossData_1 = document.CreateElement(string.Empty, "summaryGrossData", string.Empty);
                // summaryGrossData sits beside summaryNormal under invoiceSummary and holds the
                // gross total with its HUF value.
                invoiceSummary_1.AppendChild(summaryGrossData_1);

                XmlElement invoiceGrossAmount_1 = document.CreateElement(string.Empty, "invoiceGrossAmount", string.Empty);
                XmlText invoiceGrossAmount_1_text = document.CreateTextNode(DecimalToString(Math.Round(frow.Brutto, 2)));
                invoiceGrossAmount_1.AppendChild(invoiceGrossAmount_1_text);
                summaryGrossData_1.AppendChild(invoiceGrossAmount_1);

                // The HUF gross total is Brutto times the staged rate, rounded to 2 decimals; with
                // HUF at rate 1 it equals the gross total written above it.
                XmlElement invoiceGrossAmountHUF = document.CreateElement(string.Empty, "invoiceGrossAmountHUF", string.Empty);
                XmlText invoiceGrossAmountHUF_text = document.CreateTextNode(DecimalToString(Math.Round(frow.Brutto * frow.Arfolyam, 2)));
                invoiceGrossAmountHUF.AppendChild(invoiceGrossAmountHUF_text);
                summaryGrossData_1.AppendChild(invoiceGrossAmountHUF);

                invoiceSummary_1.AppendChild(summaryGrossData_1);

                // Moves the summary from invoiceMain into invoice, after invoiceLines, which
                // leaves invoice as the only child of invoiceMain.
                invoice_1.AppendChild(invoiceSummary_1);

                // These final appends change nothing: invoice is already the only child of
                // invoiceMain, and invoiceMain is already the last child of invoiceData, after
                // invoiceNumber and invoiceIssueDate.
                invoiceMain_1.AppendChild(invoice_1);

                invoiceData_1.AppendChild(invoiceMain_1);

            }
            catch (Exception e)
            {
                // Only the message survives this rethrow. A Substring failure on a short supplier
                // tax number, for example, arrives as a plain Exception with the framework's
                // message.
                throw new Exception(e.Message);
            }

            // XDocument.Parse followed by ToString re-indents the document and writes no
            // declaration. Removing the invoiceData tags as text leaves its three children, still
            // indented one level. Element text is escaped on output, so a value containing those
            // characters cannot match the replacement.
            string xml = Environment.NewLine + XDocument.Parse(document.OuterXml).ToString();
            xml = xml.Replace("<invoiceData>", "");
            xml = xml.Replace("</invoiceData>", "");
            // With Multiline, ^\s*$\n deletes the blank lines left where the tags were, and \r
            // removes every carriage return, so the body uses bare \n line ends; TrimEnd drops
            // trailing whitespace. The Environment.NewLine pieces added next are not filtered and
            // keep the platform line end.
            xml = Regex.Replace(xml, @"^\s*$\n|\r", string.Empty, RegexOptions.Multiline).TrimEnd();
            // Wraps the body in an InvoiceData root that declares the 2.0 data namespace as its
            // default. The body's elements were created without a namespace, so they belong to
            // that namespace once the text is parsed. The result is stored in xmlResult for
            // SendOnlineInvoice and also returned.
            xmlResult = "<?xml version=\"1.0\" encoding=\"UTF-8\"?>" + Environment.NewLine +
                "<InvoiceData xmlns=\"http://schemas.nav.gov.hu/OSA/2.0/data\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" xsi:schemaLocation=\"http://schemas.nav.gov.hu/OSA/2.0/data invoiceData.xsd\">"
                + Environment.NewLine + xml
                + Environment.NewLine + "</InvoiceData>";
            byte[] hashValue = System.Text.Encoding.UTF8.GetBytes(xmlResult);
            return xmlResult;
        }

        /// <summary>
        /// Applies the same post-processing as the end of CreateNormalInvoiceXML to a given outer
        /// XML string, and returns the wrapped text without touching xmlResult. Only invoiceData
        /// tags are stripped, so any other root stays as the top element of the body.
        /// </summary>
        private string XmlResult(string pDocOuterXml)
        {
            string xml = Environment.NewLine + XDocument.Parse(pDocOuterXml).ToString();
            xml = xml.Replace("<invoiceData>", "");
            xml = xml.Replace("</invoiceData>", "");
            xml = Regex.Replace(xml, @"^\s*$\n|\r", string.Empty, RegexOptions.Multiline).TrimEnd();

            return "<?xml version=\"1.0\" encoding=\"UTF-8\"?>" + Environment.NewLine +
            "<InvoiceData xmlns=\"http://schemas.nav.gov.hu/OSA/2.0/data\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" xsi:schemaLocation=\"http://schemas.nav.gov.hu/OSA/2.0/data invoiceData.xsd\">"
            + Environment.NewLine + xml
            + Environment.NewLine + "</InvoiceData>";
        }

        /// <summary>
        /// Decides whether a unit string is one of the fixed unit codes. The builders write a
        /// listed unit in unitOfMeasure and any other value in unitOfMeasureOwn.
        /// </summary>
        private bool ConvertMeasureUnit(string pMeasureUnit)   //True, ha nem mennyiségi mértékegység
        {
            // The list is rebuilt on every call and holds 15 codes. Matching is exact and
            // case-sensitive, so PIECE matches while piece, Piece or PIECE with a trailing space
            // does not.
            List<string> mertekEgysegek = new List<string> { "PIECE", "KILOGRAM", "TON", "KWH", "DAY", "HOUR", "MINUTE", "MONTH", "LITER", "KILOMETER", "CUBIC_METER",   //Máértékegységek
                "METER", "LINEAR_METER", "CARTON", "PACK" };
            for (int i = 0; i < mertekEgysegek.Count; i++)
            {
                // Returns false on the first match. A null unit matches nothing, so the method
                // returns true for it.
                if (pMeasureUnit == mertekEgysegek[i]) return false;
            }
            return true;
        }
    }
}
