/*
 * Submits invoice XML to an online invoice service, polls its processing status, checks tax
 * numbers and records the outcome in an OnlineInvoice database row and its OnlineInvoiceItem
 * history. A submission calls ExchangeToken, sends the manage-invoice request, then calls
 * QueryInvoiceStatus with the returned transaction id and writes both answers to the row found by
 * invoice id inside one SQL transaction. ManageInvoiceStatus repeats only the status query and
 * adds a history row when the stored status has changed. Responses are read by searching the
 * indented XML text for opening and closing tags, and the dataset, table adapters and current rows
 * are instance fields shared by these methods.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Xml.Linq;
using System.Xml.Serialization;
using LorlaLiaLicence;
using Cobra.Common.Utility;
using OnlineSzamla;

namespace OnlineInvoice
{
    /// <summary>
    /// Holds one dataset and one set of table adapters per instance, so every public method that
    /// writes to the database works on the same in-memory tables and reassigns the shared adapters'
    /// connection and transaction on each call.
    /// </summary>
    public class OnlineInvoiceManager
    {
        /// <summary>
        /// Shared typed dataset; the OnlineInvoice table is refilled for the given invoice id on
        /// each write path, and the first row found is the one that gets updated.
        /// </summary>
        private OnlineInvoiceDataSet onlineInvoiceDataSet = new OnlineInvoiceDataSet();
        private OnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter onlineInvoiceTableAdapter = new OnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter();
        private OnlineInvoiceDataSetTableAdapters.OnlineInvoiceItemTableAdapter onlineInvoiceItemTableAdapter = new OnlineInvoiceDataSetTableAdapters.OnlineInvoiceItemTableAdapter();
        /// <summary>
        /// Reads the last recorded status of an invoice, used by ManageInvoiceStatus to decide
        /// whether a new history row is needed.
        /// </summary>
        private OnlineInvoiceDataSetTableAdapters.CheckLastStatusTableAdapter checkLastStatusTableAdapter = new OnlineInvoiceDataSetTableAdapters.CheckLastStatusTableAdapter();
        /// <summary>
        /// Current invoice row and history row, kept as fields and overwritten by each call rather
        /// than passed between methods.
        /// </summary>
        private OnlineInvoiceDataSet.OnlineInvoiceRow olirow = null;
        private OnlineInvoiceDataSet.OnlineInvoiceItemRow olitrow = null;
        private SettingsValue settingsValue = new SettingsValue();
        /// <summary>
        /// Library settings object; SoftwareSettings fills and saves it, and the constructor then
        /// loads it again so the saved software data is what the requests read.
        /// </summary>
        private OnlineSzamla.AppSettings xsettings = new OnlineSzamla.AppSettings().Load();
        private bool isFromCheckStatusForm = false;

        public bool IsFromCheckStatusForm
        {
            set { isFromCheckStatusForm = value; }
        }

        /// <summary>
        /// The order matters: SoftwareSettings must run before the reload of xsettings, because it
        /// writes the values that the reload reads back, and the communication setup is done last.
        /// </summary>
        public OnlineInvoiceManager()
        {
            if (isFromCheckStatusForm) return;
            settingsValue.Load();
            SoftwareSettings();
            xsettings = xsettings.Load();
            Utils.Initparams();
            Utils.initUSer();
            CreateOnlineInvoiceToNav.SetCommunicationutils();
        }

        /// <summary>
        /// Returns the decoded exchange token when the service answered, otherwise the error
        /// response text, so a caller gets a string in both cases and cannot tell them apart by
        /// type; ManageInvoiceData passes the result on as the exchange token either way.
        /// </summary>
        public string ExchangeToken()
        {
            string errormessage = String.Empty;
            string elenvalto = String.Empty;

            SzlaTokenExchangeRequest tokenexchangerequest = new SzlaTokenExchangeRequest();
            string xml = tokenexchangerequest.GenXML();
            tokenexchangerequest.Send(xml);
            // A non-empty response counts as success; any other outcome falls to the error branch,
            // where both sub-branches return the same errorresponse text.
            if (!string.IsNullOrEmpty(tokenexchangerequest.response))
            {
                return tokenexchangerequest.decodedExchangeToken;
            }
            else
            {
                if (tokenexchangerequest.GeneralError != null && tokenexchangerequest.GeneralError.technicalValidationMessages != null)
                {
                    errormessage = tokenexchangerequest.errorresponse;
                    elenvalto = tokenexchangerequest.GeneralError.ToString();
                }
                else
                {
                    errormessage = tokenexchangerequest.errorresponse;
                    elenvalto = Convert.ToString(tokenexchangerequest.GeneralError);
                }
                return errormessage;
            }
        }

        /// <summary>
        /// Sends one invoice and stores the result for the invoice row with id pSzamlaId; an empty
        /// response takes the failure branch, which marks the row as a sending error, while a
        /// response takes the success branch, which records the transaction id and the first status
        /// query. If no row matches pSzamlaId, neither branch writes anything and no exception is
        /// raised.
        /// </summary>
        public void ManageInvoiceData(string pBase64XML, OperationType pOperation, int pSzamlaId, SqlConnection pConnection, string pXML)
        {
            int startpos = 0;
            int length = 0;

            string ret = string.Empty;
            string funkCode = string.Empty;
            string requestId = string.Empty;
            string timestemp = string.Empty;
            string invStat = string.Empty;
            string message = string.Empty;
            string errorCode = string.Empty;
            string manageInvoiceRequestXml = string.Empty;
            string manageInvoiceresponceXML = string.Empty;
            string queryStatusResponseXml = string.Empty;

            // The token is fetched fresh for every submission and assigned to the request before
            // GenXML, so the generated XML contains it.
            string tokenexchange = ExchangeToken();

            SzlaManageInvoiceRequest manageinvoicerequest = new SzlaManageInvoiceRequest();
            // The operation enum is passed to the request as its integer value.
            manageinvoicerequest.AddSzamlaXML(pXML, (int) pOperation);
            manageinvoicerequest.exchangeToken = tokenexchange;
            string xml = manageinvoicerequest.GenXML();
            // The request is re-serialised indented so that it can be stored readably.
            XDocument doc = XDocument.Parse(xml);
            manageInvoiceRequestXml = doc.ToString();
            manageinvoicerequest.Send(xml);
            XDocument docresponse = null;
            // No response means the send failed; the error details are then read from
            // errorresponse and GeneralError instead.
            if (String.IsNullOrEmpty(manageinvoicerequest.response))
            {
                onlineInvoiceTableAdapter.Connection = pConnection;
                onlineInvoiceItemTableAdapter.Connection = pConnection;

                onlineInvoiceTableAdapter.Fill(onlineInvoiceDataSet.OnlineInvoice, pSzamlaId);
                if (onlineInvoiceDataSet.OnlineInvoice.Rows.Count > 0)
                {
                    // The connection is opened only if closed, because BeginTransaction needs an
                    // open connection; both adapters are bound to the transaction so their Update
                    // calls commit or roll back together.
                    if (pConnection.State == ConnectionState.Closed)
                        pConnection.Open();
                    SqlTransaction transaction = pConnection.BeginTransaction();
                    onlineInvoiceTableAdapter.Transaction = transaction;
                    onlineInvoiceItemTableAdapter.Transaction = transaction;
                    try
                    {
                        olirow = (OnlineInvoiceDataSet.OnlineInvoiceRow)onlineInvoiceDataSet.OnlineInvoice.Rows[0];
                        // The failure path always stores "ERROR" as the status text and
                        // SendingError as the status code, whatever the error was.
                        olirow.NavStatusText = "ERROR";

                        // Tag search by offset: 9 is the length of "<message>". For
                        // "<message>abc</message>" at index 0, startpos is 9, the closing tag is
                        // at 12 and length is 3, giving "abc"; if either tag is missing IndexOf
                        // gives -1 and length is not positive, so the whole request XML is stored
                        // instead.
                        startpos = manageInvoiceRequestXml.IndexOf("<message>") + 9;
                        length = manageInvoiceRequestXml.IndexOf("</message>") - startpos;
                        if (length > 0)
                            olirow.TokenPesponseXml = manageInvoiceRequestXml.Substring(startpos, length);
                        else
                            olirow.TokenPesponseXml = manageInvoiceRequestXml;
                        olirow.SzamlaXml = pXML;
                        // On this path manageInvoiceresponceXML is still empty, since it is only
                        // filled when a response arrives; it may be replaced just below.
                        olirow.ManageInvoiceResponseXml = manageInvoiceresponceXML;
                        olirow.NavStatus = (Int32)OnlineSzamlaStatusa.SendingError;

                        if (manageinvoicerequest.GeneralError != null && manageinvoicerequest.GeneralError.technicalValidationMessages != null)
                        {
                            // The validation message array is passed only when GeneralError and
                            // its technicalValidationMessages are both non-null, because
                            // GetErrorResponse iterates over it when that array is present.
                            olirow.ResponseLog = GetErrorResponse(manageinvoicerequest.errorresponse, manageinvoicerequest.GeneralError, manageinvoicerequest.GeneralError.technicalValidationMessages);
                        }
                        else
                        {
                            olirow.ResponseLog = GetErrorResponse(manageinvoicerequest.errorresponse, manageinvoicerequest.GeneralError, null);
                        }


                        // The log holds the formatted error response followed by the generated
                        // request XML under a separate heading.
                        olirow.ResponseLog = olirow.ResponseLog + Environment.NewLine + Environment.NewLine + "API XML -->" + Environment.NewLine + xml;

                        // The first <message> element found in the combined log, which is searched
                        // from the error part onwards, becomes ManageInvoiceResponseXml; when none
                        // is found the empty value set above stays.
                        startpos = olirow.ResponseLog.IndexOf("<message>") + 9;
                        length = olirow.ResponseLog.IndexOf("</message>") - startpos;
                        if (length > 0)
                            olirow.ManageInvoiceResponseXml = olirow.ResponseLog.Substring(startpos, length);
                        onlineInvoiceTableAdapter.Update(onlineInvoiceDataSet.OnlineInvoice);
                        transaction.Commit();
                    }
                    catch (Exception e)
                    {
                        transaction.Rollback();
                        throw new Exception(e.Message);
                    }
                }
                else
                {
                }
                
            }
            else
            {
                // The response is re-serialised indented before the tag search, so the extracted
                // values come from that formatted text.
                docresponse = XDocument.Parse(manageinvoicerequest.response);
                string responsexml = docresponse.ToString();
                manageInvoiceresponceXML = responsexml;
                // 15 is the length of "<transactionId>"; the extracted id is what the status query
                // below uses. The same pattern follows with 10 for "<funcCode>" and 11 for
                // "<requestId>" and "<timestamp>".
                startpos = responsexml.IndexOf("<transactionId>") + 15;
                length = responsexml.IndexOf("</transactionId>") - startpos;
                if (length > 0)
                    ret = responsexml.Substring(startpos, length);

                startpos = responsexml.IndexOf("<funcCode>") + 10;
                length = responsexml.IndexOf("</funcCode>") - startpos;
                if (length > 0)
                    funkCode = responsexml.Substring(startpos, length);

                startpos = responsexml.IndexOf("<requestId>") + 11;
                length = responsexml.IndexOf("</requestId>") - startpos;
                if (length > 0)
                    requestId = responsexml.Substring(startpos, length);

                startpos = responsexml.IndexOf("<timestamp>") + 11;
                length = responsexml.IndexOf("</timestamp>") - startpos;
                if (length > 0)
                    timestemp = responsexml.Substring(startpos, length);

                // Status is queried straight after submission with the new transaction id; if that
                // query fails, QueryInvoiceStatus returns error text with no invoiceStatus tag, so
                // invStat becomes "ERROR".
                responsexml = QueryInvoiceStatus(ret);
                queryStatusResponseXml = responsexml;

                // Tabs and line breaks are removed so the extracted values hold no formatting
                // characters and can be matched exactly in the status switch.
                responsexml = Regex.Replace(responsexml, @"\t|\n|\r", "");
                startpos = responsexml.IndexOf("<invoiceStatus>") + 15;
                length = responsexml.IndexOf("</invoiceStatus>") - startpos;
                if (length > 0)
                    invStat = responsexml.Substring(startpos, length);
                else
                    invStat = "ERROR";

                startpos = responsexml.IndexOf("<message>") + 9;
                length = responsexml.IndexOf("</message>") - startpos;
                if (length > 0)
                    message = responsexml.Substring(startpos, length);

                // The error code is optional in the status response and defaults to empty.
                startpos = responsexml.IndexOf("<errorCode>") + 11;
                length = responsexml.IndexOf("</errorCode>") - startpos;
                if (length > 0)
                    errorCode = responsexml.Substring(startpos, length);
                else
                    errorCode = string.Empty;

                onlineInvoiceTableAdapter.Connection = pConnection;
                onlineInvoiceItemTableAdapter.Connection = pConnection;

                onlineInvoiceTableAdapter.Fill(onlineInvoiceDataSet.OnlineInvoice, pSzamlaId);
                if (onlineInvoiceDataSet.OnlineInvoice.Rows.Count > 0)
                {
                    if (pConnection.State == ConnectionState.Closed)
                        pConnection.Open();
                    SqlTransaction transaction = pConnection.BeginTransaction();
                    onlineInvoiceTableAdapter.Transaction = transaction;
                    onlineInvoiceItemTableAdapter.Transaction = transaction;
                    try
                    {
                        // The first matching row is updated; the manage request XML is stored in
                        // full on this path, unlike the failure path.
                        olirow = (OnlineInvoiceDataSet.OnlineInvoiceRow)onlineInvoiceDataSet.OnlineInvoice.Rows[0];
                        olirow.TransactionId = ret;
                        olirow.NavStatusText = invStat;
                        olirow.TokenPesponseXml = manageInvoiceRequestXml;
                        olirow.SzamlaXml = pXML;
                        olirow.ManageInvoiceResponseXml = manageInvoiceresponceXML;
                        // Only the four listed status texts set NavStatus; any other text,
                        // including "ERROR", leaves the value that was loaded from the database.
                        switch (invStat)
                        {
                            case "RECEIVED":
                                olirow.NavStatus = (int)OnlineSzamlaStatusa.SendedSuccessfully;
                                break;
                            case "PROCESSING":
                                olirow.NavStatus = (int)OnlineSzamlaStatusa.InProcessing;
                                break;
                            case "DONE":
                                olirow.NavStatus = (int)OnlineSzamlaStatusa.Ready;
                                break;
                            case "ABORTED":
                                olirow.NavStatus = (int)OnlineSzamlaStatusa.Cancelled;
                                break;
                        }
                        // ResponseLog holds the indented status query response, not the manage
                        // response, which is kept in ManageInvoiceResponseXml.
                        olirow.ResponseLog = queryStatusResponseXml;
                        // The invoice row is saved first so its Id is available for the history
                        // row's foreign key.
                        onlineInvoiceTableAdapter.Update(onlineInvoiceDataSet.OnlineInvoice);
                        // A history row is added on every successful submission, combining ids and
                        // timestamp from the manage response with status, message and error code
                        // from the status query.
                        olitrow = this.onlineInvoiceDataSet.OnlineInvoiceItem.NewOnlineInvoiceItemRow();
                        olitrow.OnlineInvoiceId = olirow.Id;
                        olitrow.Timestemp = timestemp;
                        olitrow.NavStatus = olirow.NavStatus;
                        olitrow.NavStatusText = olirow.NavStatusText;
                        olitrow.FunkCode = funkCode;
                        olitrow.RequestId = requestId;
                        olitrow.StatusLog = message;
                        olitrow.ErrorCode = errorCode;
                        this.onlineInvoiceDataSet.OnlineInvoiceItem.AddOnlineInvoiceItemRow(olitrow);
                        onlineInvoiceItemTableAdapter.Update(this.onlineInvoiceDataSet.OnlineInvoiceItem);
                        transaction.Commit();

                    }
                    catch (Exception e)
                    {
                        transaction.Rollback();
                        throw new Exception(e.Message);
                    }
                }
                else
                {
                }
            }
        }

        /// <summary>
        /// Polls the status of an already submitted invoice by transaction id and updates the row
        /// for pSzamlaId; a history row is added only when the status code differs from the last
        /// recorded one. If no row matches pSzamlaId, nothing is written.
        /// </summary>
        public void ManageInvoiceStatus(string pTranzakcioID, SqlConnection pConnection, int pSzamlaId)
        {
            int startpos = 0;
            int length = 0;

            string ret = string.Empty;
            string funkCode = string.Empty;
            string requestId = string.Empty;
            string timestemp = string.Empty;
            string invStat = string.Empty;
            string message = string.Empty;
            string errorCode = string.Empty;
            string queryStatusResponseXml = string.Empty;

            // Unlike ManageInvoiceData, every field here, including transactionId and timestamp,
            // comes from the status query response.
            string responsexml = QueryInvoiceStatus(pTranzakcioID);
            queryStatusResponseXml = responsexml;
            // The raw, indented response is kept in queryStatusResponseXml for the history item,
            // and only the stripped copy is searched.
            responsexml = Regex.Replace(responsexml, @"\t|\n|\r", "");
            startpos = responsexml.IndexOf("<transactionId>") + 15;
            length = responsexml.IndexOf("</transactionId>") - startpos;
            if (length > 0)
                ret = responsexml.Substring(startpos, length);

            startpos = responsexml.IndexOf("<funcCode>") + 10;
            length = responsexml.IndexOf("</funcCode>") - startpos;
            if (length > 0)
                funkCode = responsexml.Substring(startpos, length);

            startpos = responsexml.IndexOf("<requestId>") + 11;
            length = responsexml.IndexOf("</requestId>") - startpos;
            if (length > 0)
                requestId = responsexml.Substring(startpos, length);

            startpos = responsexml.IndexOf("<timestamp>") + 11;
            length = responsexml.IndexOf("</timestamp>") - startpos;
            if (length > 0)
                timestemp = responsexml.Substring(startpos, length);

            // If the response has no invoiceStatus, invStat stays empty, no switch case matches
            // and NavStatus keeps its stored value while NavStatusText is set to empty.
            startpos = responsexml.IndexOf("<invoiceStatus>") + 15;
            length = responsexml.IndexOf("</invoiceStatus>") - startpos;
            if (length > 0)
                invStat = responsexml.Substring(startpos, length);

            // The inner length check repeats the outer one, so message is set only when both tags
            // are found.
            startpos = responsexml.IndexOf("<message>") + 9;
            length = responsexml.IndexOf("</message>") - startpos;
            if (length > 0)
            {
                if (length > 0)
                    message = responsexml.Substring(startpos, length);
            }
            else
                message = string.Empty;


            startpos = responsexml.IndexOf("<errorCode>") + 11;
            length = responsexml.IndexOf("</errorCode>") - startpos;
            if (length > 0)
            {
                errorCode = responsexml.Substring(startpos, length);
            }
            else
                errorCode = string.Empty;

            onlineInvoiceTableAdapter.Connection = pConnection;
            onlineInvoiceItemTableAdapter.Connection = pConnection;
            checkLastStatusTableAdapter.Connection = pConnection;

            // Clearing the history table first leaves only the row added below pending, so the
            // item Update inserts just that row.
            onlineInvoiceDataSet.OnlineInvoiceItem.Clear();
            onlineInvoiceTableAdapter.Fill(onlineInvoiceDataSet.OnlineInvoice, pSzamlaId);
            if (onlineInvoiceDataSet.OnlineInvoice.Rows.Count > 0)
            {
                if (pConnection.State == ConnectionState.Closed)
                    pConnection.Open();
                // All three adapters share the transaction, so the status update, the last-status
                // read and the history insert commit or roll back as one unit.
                SqlTransaction transaction = pConnection.BeginTransaction();
                onlineInvoiceTableAdapter.Transaction = transaction;
                onlineInvoiceItemTableAdapter.Transaction = transaction;
                checkLastStatusTableAdapter.Transaction = transaction;
                try
                {
                    olirow = (OnlineInvoiceDataSet.OnlineInvoiceRow)onlineInvoiceDataSet.OnlineInvoice.Rows[0];
                    // The transaction id passed in is stored as given, not the one parsed from the
                    // response.
                    olirow.TransactionId = pTranzakcioID;
                    olirow.NavStatusText = invStat;
                    switch (invStat)
                    {
                        case "RECEIVED":
                            olirow.NavStatus = (int)OnlineSzamlaStatusa.SendedSuccessfully;
                            break;
                        case "PROCESSING":
                            olirow.NavStatus = (int)OnlineSzamlaStatusa.InProcessing;
                            break;
                        case "DONE":
                            olirow.NavStatus = (int)OnlineSzamlaStatusa.Ready;
                            break;
                        case "ABORTED":
                            olirow.NavStatus = (int)OnlineSzamlaStatusa.Cancelled;
                            break;
                    }
                    // The row is saved before the last-status read, inside the same transaction.
                    onlineInvoiceTableAdapter.Update(onlineInvoiceDataSet.OnlineInvoice);

                    // Rows[0] assumes the last-status query returns at least one row; an empty
                    // result throws, which rolls back the status update as well.
                    checkLastStatusTableAdapter.Fill(onlineInvoiceDataSet.CheckLastStatus, olirow.Id);
                    // The comparison is on the numeric status only; a repeated poll returning the
                    // same status adds no history row.
                    if (olirow.NavStatus != (int)onlineInvoiceDataSet.CheckLastStatus.Rows[0][onlineInvoiceDataSet.CheckLastStatus.NavStatusColumn])
                    {
                        olitrow = this.onlineInvoiceDataSet.OnlineInvoiceItem.NewOnlineInvoiceItemRow();
                        olitrow.OnlineInvoiceId = olirow.Id;
                        olitrow.Timestemp = timestemp;
                        olitrow.NavStatus = olirow.NavStatus;
                        olitrow.NavStatusText = olirow.NavStatusText;
                        olitrow.FunkCode = funkCode;
                        olitrow.RequestId = requestId;
                        olitrow.StatusLog = message;
                        olitrow.ErrorCode = errorCode;
                        // Unlike ManageInvoiceData, the raw indented status response is also
                        // stored on the history row.
                        olitrow.PesponseXml = queryStatusResponseXml;
                        this.onlineInvoiceDataSet.OnlineInvoiceItem.AddOnlineInvoiceItemRow(olitrow);
                        onlineInvoiceItemTableAdapter.Update(this.onlineInvoiceDataSet.OnlineInvoiceItem);
                    }
                    transaction.Commit();
                }
                catch (Exception e)
                {
                    transaction.Rollback();
                    throw new Exception(e.Message);
                }


            }
            else
            {
            }
        }

        /// <summary>
        /// Sends a transaction status query with returnOriginalRequest set and returns either the
        /// indented response XML or, on failure, the error response text; callers detect failure
        /// only by the missing status tags.
        /// </summary>
        private string QueryInvoiceStatus(string pTranzakcioID)
        {
            string errormessage = string.Empty;
            string elenvalto = string.Empty;
            string generror = String.Empty;

            SzlaQueryTransactionStatus querytrans = new SzlaQueryTransactionStatus();
            querytrans.SetTransactionID(pTranzakcioID);
            querytrans.returnOriginalRequest = true;
            string xml = querytrans.GenXML();
            querytrans.Send(xml);
            errormessage = querytrans.errorresponse;
            // GeneralError may be null, so it is checked here and again in the failure branch
            // below.
            if (querytrans.GeneralError != null)
                generror = querytrans.GeneralError.ToString();

            if (!string.IsNullOrEmpty(querytrans.response))
            {
                string response = querytrans.response;
                XDocument doc = XDocument.Parse(response);
                response = doc.ToString();
                return response;
            }
            else
            {
                if (querytrans.GeneralError != null && querytrans.GeneralError.technicalValidationMessages != null)
                {
                    errormessage = querytrans.errorresponse;
                    elenvalto = querytrans.GeneralError.ToString();
                }
                else
                {
                    errormessage = querytrans.errorresponse;
                    elenvalto = generror;
                }
                return errormessage;
            }
        }

        /// <summary>
        /// Checks a tax number and reports the result through three out values: returns 0 for a
        /// valid taxpayer with data, -1 when the number is invalid or the data is missing, and -2
        /// when no response arrived. All out values are set to empty first so each path leaves them
        /// defined.
        /// </summary>
        public int QueryTaxPayer(string pTaxNumber, out string pMessage, out string pXDocument, out string pResultMessage)
        {
            pMessage = pXDocument = pResultMessage = string.Empty;
            SzlaQueryTaxpayer querytaxpayer = new SzlaQueryTaxpayer();
            querytaxpayer.SetTaxNumber(pTaxNumber);
            string xml = querytaxpayer.GenXML();
            XDocument doc = XDocument.Parse(xml);
            string requestXml = doc.ToString();
            querytaxpayer.Send(xml);
            if (!String.IsNullOrEmpty(querytaxpayer.response))
            {
                XDocument docresponse = XDocument.Parse(querytaxpayer.response);
                pXDocument = docresponse.ToString();
                // Validity requires both the library's isValidTaxpayer flag and taxpayer data; a
                // valid flag without data still returns -1.
                if (querytaxpayer.isValidTaxpayer && querytaxpayer.TaxPayer.taxpayerData != null)
                {
                    pMessage = "Érvényes adószám. NAV szerint nyilvántartott adóalany neve:" + Environment.NewLine + querytaxpayer.TaxPayer.taxpayerData.taxpayerName;
                    pResultMessage = querytaxpayer.TaxPayer.taxpayerData.taxpayerName;
                    return 0;
                }
                else
                {
                    pMessage = "Érvénytelen adószám";
                    // On the -1 path the registered name is still returned when taxpayer data is
                    // present.
                    pResultMessage = querytaxpayer.TaxPayer.taxpayerData != null ? querytaxpayer.TaxPayer.taxpayerData.taxpayerName : string.Empty;
                    return -1;
                }
            }
            else
            {
                // On the -2 path both pXDocument and pResultMessage receive the indented error
                // XML; XDocument.Parse throws if errorresponse is empty or not XML.
                XDocument docresponse = XDocument.Parse(querytaxpayer.errorresponse);
                pXDocument = docresponse.ToString();
                pMessage = "Adatlekérési hiba";
                pResultMessage = XDocument.Parse(querytaxpayer.errorresponse).ToString();
                return -2;
            }
        }

        /// <summary>
        /// Variant of QueryTaxPayer with the same return codes, but validity depends only on
        /// isValidTaxpayer and the name is taken by text search in the indented response.
        /// </summary>
        public int QueryTaxPayer11(string pTaxNumber, out string pMessage, out string pXDocument, out string pResultMessage)
        {
            int startpos = 0;
            int length = 0;
            SzlaQueryTaxpayer querytaxpayer = new SzlaQueryTaxpayer();
            querytaxpayer.SetTaxNumber(pTaxNumber);
            string xml = querytaxpayer.GenXML();
            XDocument doc = XDocument.Parse(xml);
            string requestXml = doc.ToString();
            querytaxpayer.Send(xml);
            if (!String.IsNullOrEmpty(querytaxpayer.response))
            {
                XDocument docresponse = XDocument.Parse(querytaxpayer.response);
                pXDocument = docresponse.ToString();
                // The name is read here through XML navigation, but pResultMessage is later set
                // from the tag search below.
                XElement element = docresponse.Descendants().Where(n => n.Name == "taxpayerName").FirstOrDefault();
                string resultmessage = string.Empty;
                if (element != null)
                    resultmessage = element.Value;

                var id = from e in docresponse.Descendants("taxpayerData")
                         select new
                         {
                             name = e.Element("taxpayerName").Value
                         };

                var xev = id.FirstOrDefault();
                if (xev != null)
                    resultmessage = xev.name;

                // 14 is the length of "<taxpayerName>"; the first occurrence in the indented
                // response is used, or an empty string when the tag is absent.
                startpos = pXDocument.IndexOf("<taxpayerName>") + 14;
                length = pXDocument.IndexOf("</taxpayerName>") - startpos;
                if (length > 0)
                    pResultMessage = pXDocument.Substring(startpos, length);
                else
                    pResultMessage = string.Empty;
                if (querytaxpayer.isValidTaxpayer)
                {
                    pMessage = "Érvényes adószám";
                    return 0;
                }
                else
                {
                    pMessage = "Érvénytelen adószám";
                    return -1;
                }
            }
            else
            {
                XDocument docresponse = XDocument.Parse(querytaxpayer.errorresponse);
                pXDocument = docresponse.ToString();
                pResultMessage = string.Empty;
                pMessage = "Adatlekérési hiba";
                startpos = pXDocument.IndexOf("<message>Field") + 14;
                length = pXDocument.IndexOf("</technicalValidationMessages>") - startpos - 14;

                // When an error response exists, the whole indented error XML is appended below
                // the error message so it can be shown in full.
                if (querytaxpayer.errorresponse.Length > 0)
                    pMessage = pMessage + Environment.NewLine + pXDocument;
                return -2;
            }
        }



        /// <summary>
        /// Writes fixed developer details and a product-specific software id, name and main version
        /// into the library settings, then saves them. Product id -1 gets the same id and name as
        /// GSzamla but main version 7; any other unlisted id leaves those three values as they were
        /// loaded.
        /// </summary>
        public void SoftwareSettings()
        {
            xsettings.software = true;
            xsettings.softwareDevContact = "developer@devcontact.example";
            xsettings.softwareDevCountryCode = "HU";
            xsettings.softwareDevName = "Minta Fejlesztő";
            xsettings.softwareDevTaxNumber = "00000000";
            xsettings.softwareOperation = 0;
            switch (CreateOnlineInvoiceToNav.GetProductId())
            {
                case (int)Products.GSzamla:
                    xsettings.softwareId = "SOFTWARE_ID_GSZAMLA";
                    xsettings.softwareName = "Lorlalia.Gszamla";
                    xsettings.softwareMainVersion = "5";
                    break;
                case (int)Products.Fvas:
                    xsettings.softwareId = "SOFTWARE_ID_FLEETINVOICING";
                    xsettings.softwareName = "Lorlalia.FleetInvoicing";
                    xsettings.softwareMainVersion = "5";
                    break;
                case (int)Products.KUF:
                    xsettings.softwareId = "SOFTWARE_ID_KSZAMLA";
                    xsettings.softwareName = "Lorlalia.Kszámla";
                    xsettings.softwareMainVersion = "5";
                    break;
                case (int)Products.Cobra:
                    xsettings.softwareId = "SOFTWARE_ID_INVOICING";
                    xsettings.softwareName = "Lorlalia.Invoicing";
                    xsettings.softwareMainVersion = "7";
                    break;
                case -1:
                    xsettings.softwareId = "SOFTWARE_ID_GSZAMLA";
                    xsettings.softwareName = "Lorlalia.Gszamla";
                    xsettings.softwareMainVersion = "7";
                    break;
            }
            xsettings.Save();
        }

        /// <summary>
        /// Builds a readable error log: the error response re-indented, then, when GeneralError has
        /// technical validation messages, one block per item of errors with function code, error
        /// code, validation code, its name and message. Parsing throws if errorresponse is not
        /// valid XML.
        /// </summary>
        private string GetErrorResponse(string errorresponse, OnlineSzamla.GeneralErrorResponse generalerror, OnlineSzamla.TechnicalValidationResultType[] errors)
        {
            string hibauzenet = string.Empty;
            List<ErrorMessages> messageses = new List<ErrorMessages>();
            XDocument docresponse = XDocument.Parse(errorresponse);
            hibauzenet = "Hiba válasz (XML) -->" + Environment.NewLine + docresponse.ToString() + Environment.NewLine + Environment.NewLine + "Kibontott adatok -->" + Environment.NewLine;
            if (generalerror != null)
                if (generalerror.technicalValidationMessages != null)
                    foreach (var error in errors)
                    {
                        hibauzenet += "FuncCode --> " + generalerror.result.funcCode + Environment.NewLine;
                        hibauzenet += "ErrorCode --> " + generalerror.result.errorCode + Environment.NewLine;
                        hibauzenet += "ValidationResultCode --> " + error.validationResultCode + Environment.NewLine;
                        // Enum.GetName returns null when the code has no matching name in
                        // BusinessResultCodeType, which concatenates as an empty string.
                        hibauzenet += "ValidationResult --> " + Enum.GetName(typeof(OnlineSzamla.BusinessResultCodeType), error.validationResultCode) + Environment.NewLine;
                        hibauzenet += "Validationmessage --> " + error.message + Environment.NewLine;
                        hibauzenet += "FuncCode --> " + generalerror.result.funcCode + Environment.NewLine;
                    }
            return hibauzenet;
        }

        /// <summary>
        /// Plain data holder extending BasicResultType with a validation code, result text and
        /// message, each stored in its own backing field.
        /// </summary>
        public class ErrorMessages : BasicResultType
        {
            BusinessResultCodeType validationResultCodeField;
            string validationResultField;
            string validationmessageField;

            public ErrorMessages()
            { }

            public BusinessResultCodeType validationResultCode
            {
                get
                {
                    return this.validationResultCodeField;
                }
                set
                {
                    this.validationResultCodeField = value;
                }
            }

            public string validationResult
            {
                get
                {
                    return this.validationResultField;
                }
                set
                {
                    this.validationResultField = value;
                }
            }
            public string validationmessage
            {
                get
                {
                    return this.validationmessageField;
                }
                set
                {
                    this.validationmessageField = value;
                }
            }
        }
    }
}
