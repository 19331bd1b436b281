/*
 * Records invoices in an online-invoice table and triggers their upload to the tax authority's
 * service for whichever product the running application reports. GetProductId maps the application
 * description to a product code that picks a product-specific check table. IsNavFinalized and
 * IsToUpload read that table through a typed dataset, weigh the invoice's VAT against the
 * configured limit, and query the buyer's tax number over the network. Create inserts a tracking
 * row in its own transaction, commits it, then hands the invoice to MainManager for sending.
 * IsInternet gates both checks with a ping, and SetCommunicationutils copies test or production
 * credentials into the shared Utils settings before any sending.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OnlineSzamla;
using System.Security.Cryptography;
using System.Xml.Linq;

namespace OnlineInvoice{
    /// <summary>
    /// Static helper holding only static members, so its public fields are shared process-wide by
    /// every caller.
    /// </summary>
    public static class CreateOnlineInvoiceToNav{
       public static bool secondaryTaxPayer = false;
      public static string login=string.Empty;
        public static string taxNumber=string.Empty;
        public static string password=string.Empty;
        public static string signKey=string.Empty;
        public static string decKey=string.Empty;
    /// <summary>
    /// visszaadja a termékkódot
    /// SG=0,MP=1,KH=2,CX=3
    /// </summary>
    /// <returns></returns>
        public static int GetProductId(){
            // The product is chosen from the AboutInfo description string, not from configuration,
            // so the same build reports a different product depending on that description.
            Cobra.Util.AboutInfo cAbout=new Cobra.Util.AboutInfo();
            string AppProductName=cAbout.Description;
            switch(AppProductName){
                case "MP":
                    return (int)ProductType.Medi;
                case "SG":
                return (int)ProductType.Signalmik;
                case "KH":
                    return (int)ProductType.Khalas;
                case "CX":
                    return (int)ProductType.Drarovel;
                default:
                    // Any unrecognised description yields -1; Create turns this into an exception,
                    // IsToUpload into -6 and IsNavFinalized into -9.
                    return -1;
            }
        }
        /// <summary>
        /// beállítja a kommunikációs adatokat a táblázatból
        /// </summary>
        public static void SetCommunicationutils(){
            SettingsValue settingsValue=new SettingsValue();
            settingsValue.Load();
            // TestUsed chooses the whole credential set at once, so login, password, signing key
            // and exchange key always come from the same environment.
            if(settingsValue.TestUsed){
                Utils.login=settingsValue.TechnikaiFelhasznalo;
                Utils.password=settingsValue.Jelszo;
                Utils.signKey=settingsValue.AlairoKulcs;
                Utils.decKey=settingsValue.CsereKulcs;
                Utils.tesztUsed=true;
            }
            else{
                Utils.login=settingsValue.ElesTechnFelhasznalo;
                Utils.password=settingsValue.ElesJelszo;
                Utils.signKey=settingsValue.ElesAlairoKulcs;
                Utils.decKey=settingsValue.ElesCsereKulcs;
                Utils.tesztUsed=false;
            }
            // The tax number is shared by both environments, and the test warning is cleared on
            // every call regardless of which set was chosen.
            Utils.taxNumber=settingsValue.TaxNumber;
            Utils.tesztWarning=false;
        }

        /// <summary>
        /// létrehozza és elküldi a SOAP uzenetet
        /// </summary>
        /// <param name="pSzamlaId"></param>
        /// <param name="pAvatarId"></param>
        /// <param name="pConnection"></param>
        /// <param name="pInvoiceXmlType"></param>
        public static void Create(int pSzamlaId,int pAvatarId,string pSzamlaszam,string pVevo,SqlConnection pConnection,int pInvoiceXmlType){
            // The product check runs before the connection is opened or a transaction begun, so a
            // bad product code throws without touching the database.
            int productId=GetProductId();
            if (productId == -1) throw new System.Exception("Hibás termékkód miatt online számla feltöltés nem folytatható");
            CreateOnlineInvoiceDataSet dataSet=new CreateOnlineInvoiceDataSet();
            OnlineInvoice.CreateOnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter tableAdapter=new OnlineInvoice.CreateOnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter();
            CreateOnlineInvoiceDataSet.OnlineInvoiceRow row=null;
            // An already open connection is reused as is; a closed one is opened here and left
            // open for the caller afterwards.
            if(pConnection.State ==ConnectionState.Closed) pConnection.Open();
            SqlTransaction transaction;
            transaction = pConnection.BeginTransaction();
            MainManager mainManager=new MainManager(pConnection);
            tableAdapter.Connection=pConnection;
            tableAdapter.Transaction = transaction;
            try{
                OperationType pOperationType=OperationType.CREATE;
                // Only MODIFY and STORNO are mapped explicitly; every other value, including
                // unknown ones, is sent as CREATE.
                switch (pInvoiceXmlType){
                case (int)NavInvoiceOperationType.MODIFY:
                    pOperationType=OperationType.MODIFY;
                    break;
                case (int)NavInvoiceOperationType.STORNO:
                    pOperationType = OperationType.STORNO;
                    break;
                default:
                    pOperationType = OperationType.CREATE;
                    break;
                }
                dataSet.OnlineInvoice.Clear();
                row=dataSet.OnlineInvoice.NewOnlineInvoiceRow();
                row.SzamlaId=pSzamlaId;
                row.SzamlaAvatarId=pAvatarId;
                row.Szamlaszam=pSzamlaszam;
                row.Nev=pVevo;
                // Server and catalog are taken from the live connection, recording which database
                // the invoice came from.
                row.Server=pConnection.DataSource;
                row.Catalog=pConnection.Database;
                row.Createddate=DateTime.Now;
                row.InvoiceXmlType=pInvoiceXmlType;
                dataSet.OnlineInvoice.AddOnlineInvoiceRow(row);
                tableAdapter.Update(dataSet.OnlineInvoice);
                // The tracking row is committed before sending, so it stays stored even if
                // SendOnlineInvoice later fails.
                transaction.Commit();
                mainManager.SendOnlineInvoice(pSzamlaId,productId,pOperationType);
            }
            catch(Exception e){
                // After a successful Commit the transaction's Connection is null, so a failure in
                // SendOnlineInvoice skips Rollback here and only rethrows.
                if(transaction.Connection!=null) transaction.Rollback();
                throw e;
            }
            finally{
                // Disposal runs on every path, whether the insert, the commit or the send failed.
                transaction.Dispose();
            }
        }
     
        /// <summary>
        /// online számla letárolása a megadott tranzakcióban
        /// </summary>
        /// <param name="pSzamlaId"></param>
        /// <param name="pAvatarId"></param>
        /// <param name="pSzamlaszam"></param>
        /// <param name="pVevo"></param>
        /// <param name="pConnection"></param>
        /// <param name="pTransaction"></param>
        /// <param name="pInvoiceXmlType"></param>
        public static void CreateOnlineInvoice(int pSzamlaId, int pAvatarId, string pSzamlaszam, string pVevo, SqlConnection pConnection, SqlTransaction pTransaction, int pInvoiceXmlType)
        {
            // Same insert as Create, but inside the caller's transaction: nothing is committed,
            // rolled back or sent here, so the caller owns both the commit and any later upload.
            CreateOnlineInvoiceDataSet dataSet = new CreateOnlineInvoiceDataSet();
            OnlineInvoice.CreateOnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter tableAdapter = new OnlineInvoice.CreateOnlineInvoiceDataSetTableAdapters.OnlineInvoiceTableAdapter();
            CreateOnlineInvoiceDataSet.OnlineInvoiceRow row = null;
            MainManager mainManager = new MainManager(pConnection);
            tableAdapter.Connection = pConnection;
            tableAdapter.Transaction = pTransaction;
            try
            {
                dataSet.OnlineInvoice.Clear();
                row = dataSet.OnlineInvoice.NewOnlineInvoiceRow();
                row.SzamlaId = pSzamlaId;
                row.SzamlaAvatarId = pAvatarId;
                row.Szamlaszam = pSzamlaszam;
                row.Nev = pVevo;
                row.Server = pConnection.DataSource;
                row.Catalog = pConnection.Database;
                row.Createddate = DateTime.Now;
                row.InvoiceXmlType = pInvoiceXmlType;
                dataSet.OnlineInvoice.AddOnlineInvoiceRow(row);
                // If the caller later rolls back pTransaction, this row disappears with it.
                tableAdapter.Update(dataSet.OnlineInvoice);
             }
            catch (Exception e)
            {
                throw e;
            }
        }


        public static int CheckTaxNumber(string pTaxNumber){
            // Strips every non-digit, then keeps at most the first eight digits; for example
            // "12345678-2-42" becomes "12345678242" and then "12345678". A null argument makes
            // Regex.Replace throw.
            pTaxNumber=System.Text.RegularExpressions.Regex.Replace(pTaxNumber,"[^0-9]","");

            if(pTaxNumber.Length > 8){
                pTaxNumber=pTaxNumber.Substring(0,8);
            }

            SzlaQueryTaxpayer request=new SzlaQueryTaxpayer();
            request.SetTaxNumber(pTaxNumber);
            string strSoapData=request.GenXML();
            // The request is sent synchronously; its response fields are read right after Send
            // returns.
            request.Send(strSoapData);
            // A non-empty response decides between a valid (0) and an unknown (-1) tax number; an
            // empty response means no usable answer.
            if (!string.IsNullOrEmpty(request.response))
            {
                if (request.isValidTaxpayer)
                {
                    return 0;//van ilyen adoszam
                }
                return -1;//nincs ilyen adoszam
            }
            string strError = request.errorresponse;

            //-2 minden mas eset
            return -2;//minden mas eset technikai hiba

        }
        /// <summary>
        /// Returns true for every input; IsNavFinalized relies on this value for its XML checks.
        /// </summary>
        public static bool CheckXmldata(int pSzamlaId,SqlConnection pConnection){
             return true;
        }

        /// <summary>
        /// Returns 0 only when the invoice's VAT reaches the configured limit; -3 means no
        /// internet, -10 an empty tax number, -11 a buyer the service reports as not a valid taxpayer,
        /// -5 no invoice row for pSzamlaId, -6 an unknown product, and -1 every other case.
        /// </summary>
        public static int IsToUpload(int pSzamlaId,string pTaxNumber,SqlConnection pConnection){
            // The connectivity check comes first, so without a ping reply no database or service
            // call is made.
            if(!IsInternet()){
                return -3;
            }
            if (pTaxNumber.Length == 0) return -10;

            // Unlike CheckTaxNumber, the tax number is sent here exactly as passed, without
            // removing non-digits or shortening it.
            SzlaQueryTaxpayer request = new SzlaQueryTaxpayer();
            request.SetTaxNumber(pTaxNumber);
            string strSoapData = request.GenXML();
            // XDocument.Parse throws if the generated request is not well-formed XML, which stops
            // the check before anything is sent.
            XDocument xDocument=XDocument.Parse(strSoapData);
            string s=xDocument.ToString();
            request.Send(strSoapData);
            // Only an answer that explicitly rejects the taxpayer gives -11; an empty response
            // falls through and the invoice check continues.
            if(!string.IsNullOrEmpty(request.response) &&  !request.isValidTaxpayer) return -11;

            SettingsValue settingsValue=new SettingsValue();
            settingsValue.Load();
            OnlineInvoiceDataSet ds=new OnlineInvoiceDataSet();
            ds.CheckInvoice.Clear();
            OnlineInvoiceDataSet.CheckInvoiceRow row=null;

            // The check row starts with Afa 0, UpLoaded true and NavStatus -1; each product branch
            // overwrites these from the first row of its own table.
            row=ds.CheckInvoice.NewCheckInvoiceRow();
            row.Afa=0;
            row.UpLoaded=true;
            row.NavStatus=-1;

            ds.CheckInvoice.AddCheckInvoiceRow(row);
            Cobra.Util.AboutInfo cAbout=new Cobra.Util.AboutInfo();

            switch(GetProductId()){
                case (int)ProductType.Medi:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckMediInvoiceTableAdapter tableAdapterM=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckMediInvoiceTableAdapter();
                        tableAdapterM.Connection=pConnection;
                        tableAdapterM.Fill(ds.CheckMediInvoice,pSzamlaId);
                        if(ds.CheckMediInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckMediInvoiceRow mediSzamla=(OnlineInvoiceDataSet.CheckMediInvoiceRow)ds.CheckMediInvoice.Rows[0];
                        row.Afa=mediSzamla.Afa;
                        // The product table stores the upload flag as a number: 0 means not
                        // uploaded, any other value means uploaded.
                        if(mediSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=mediSzamla.NavStatus;
                        row.StornoDoneId=mediSzamla.StornoDoneId;
                    break;
                case (int)ProductType.Signalmik:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckSignalInvoiceTableAdapter tableAdapterS=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckSignalInvoiceTableAdapter();
                        tableAdapterS.Connection=pConnection;
                        tableAdapterS.Fill(ds.CheckSignalInvoice,pSzamlaId);
                        if(ds.CheckSignalInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckSignalInvoiceRow signalSzamla=(OnlineInvoiceDataSet.CheckSignalInvoiceRow)ds.CheckSignalInvoice.Rows[0];
                        row.Afa=signalSzamla.Afa;
                        if(signalSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=signalSzamla.NavStatus;
                        row.StornoDoneId=signalSzamla.StornoDoneId;
                    break;
                case (int)ProductType.Khalas:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckKhalasInvoiceTableAdapter tableAdapterK=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckKhalasInvoiceTableAdapter();
                        tableAdapterK.Connection=pConnection;
                        tableAdapterK.Fill(ds.CheckKhalasInvoice,pSzamlaId);
                        if(ds.CheckKhalasInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckKhalasInvoiceRow khalasSzamla=(OnlineInvoiceDataSet.CheckKhalasInvoiceRow)ds.CheckKhalasInvoice.Rows[0];
                        row.Afa=khalasSzamla.Afa;
                        if(khalasSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=khalasSzamla.NavStatus;
                        row.StornoDoneId=khalasSzamla.StornoDoneId;
                    break;
                case (int)ProductType.Drarovel:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckLorlaliaInvoiceTableAdapter tableAdapterC=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckLorlaliaInvoiceTableAdapter();
                        tableAdapterC.Connection=pConnection;
                        tableAdapterC.Fill(ds.CheckLorlaliaInvoice,pSzamlaId);
                        if(ds.CheckLorlaliaInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckLorlaliaInvoiceRow lorlaliaSzamla=(OnlineInvoiceDataSet.CheckLorlaliaInvoiceRow)ds.CheckLorlaliaInvoice.Rows[0];
                        // Only this product's table can hold a null VAT, which is read as 0 so the
                        // later limit check treats the invoice as below any positive limit.
                        if(lorlaliaSzamla.IsAfaNull()) row.Afa=0;
                        else row.Afa=lorlaliaSzamla.Afa;
                        if(lorlaliaSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=lorlaliaSzamla.NavStatus;
                        row.StornoDoneId=lorlaliaSzamla.StornoDoneId;
                    break;
                default:
                  return -6;
            }//switch
            bool afaOk=!row.IsAfaNull();
            // The configured limit is multiplied by 1000; for example a limit of 100 gives 100000,
            // so an Afa of -150000 passes because its absolute value 150000 is at least 100000.
            bool vatLimit=Math.Abs(row.Afa)>=settingsValue.VatValueLimit*1000;
            bool taxOnlyForCitizen=CheckTaxNumber(pTaxNumber)>0;
            // The upload flag and NAV status are not consulted here, so an already uploaded
            // invoice above the limit still returns 0.
            if (!row.IsAfaNull() && Math.Abs(row.Afa)>=settingsValue.VatValueLimit*1000) return 0;//OK

            
                     
            return -1;//nem kell feltölteni
        }
        
        /// <summary>
        /// megmondja hogy el kell e küldeni a számlát NAV felé
        /// </summary>
        /// <param name="pSzamlaId"></param>
        /// <param name="pAvatarId"></param>
        /// <param name="pSzamlaszam"></param>
        /// <param name="pVevo"></param>
        /// <param name="pConnection"></param>
        /// <param name="pTaxNumber"></param>
        /// <param name="pMessege"></param>
        /// <param name="pInvoiceXmlType"></param>
        /// <returns>visszaadja hogy szükség van e NAV felé küldeni számlát
        /// 0-feltöltés folyamatban
        /// -1-nem kell feltölteni mert az áfa kisebb a kötelező értéknél
        /// -2-szamla korábban fel van véve feltöltésre
        /// -4-hibás xml adat
        /// -5-hibás belső azonosító
        /// -6-nincs hibás vevő adószám vagy hiányzó vevő adószám
        /// -7-exception lépett fel
        /// -9-nem értelmezett hiba
        /// </returns>
        public static int IsNavFinalized(int pSzamlaId,int pAvatarId,string pSzamlaszam,string pVevo,SqlConnection pConnection,string pTaxNumber,out string pMessege,int pInvoiceXmlType){
                // Returns -3 with a message when the ping fails; this code is not among the
                // documented return values.
                if(!IsInternet()){
                 pMessege="Nincs internet";
                    return -3;
                }

            SettingsValue settingsValue=new SettingsValue();
            settingsValue.Load();
            OnlineInvoiceDataSet ds=new OnlineInvoiceDataSet();
            ds.CheckInvoice.Clear();
            OnlineInvoiceDataSet.CheckInvoiceRow row=null;

            row=ds.CheckInvoice.NewCheckInvoiceRow();
            row.Afa=0;
            row.UpLoaded=true;
            row.NavStatus=-1;

            ds.CheckInvoice.AddCheckInvoiceRow(row);
            Cobra.Util.AboutInfo cAbout=new Cobra.Util.AboutInfo();
            // Set before the switch so that every -5 return from a branch carries this message.
            pMessege="Hibás belső azonosító (SzamlaId)";
            switch(GetProductId()){
                case (int)ProductType.Medi:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckMediInvoiceTableAdapter tableAdapterM=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckMediInvoiceTableAdapter();
                        tableAdapterM.Connection=pConnection;
                        tableAdapterM.Fill(ds.CheckMediInvoice,pSzamlaId);
                        if(ds.CheckMediInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckMediInvoiceRow mediSzamla=(OnlineInvoiceDataSet.CheckMediInvoiceRow)ds.CheckMediInvoice.Rows[0];
                        row.Afa=mediSzamla.Afa;
                        if(mediSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=mediSzamla.NavStatus;
                        row.StornoDoneId=mediSzamla.StornoDoneId;
                    break;
                case (int)ProductType.Signalmik:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckSignalInvoiceTableAdapter tableAdapterS=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckSignalInvoiceTableAdapter();
                        tableAdapterS.Connection=pConnection;
                        tableAdapterS.Fill(ds.CheckSignalInvoice,pSzamlaId);
                        if(ds.CheckSignalInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckSignalInvoiceRow signalSzamla=(OnlineInvoiceDataSet.CheckSignalInvoiceRow)ds.CheckSignalInvoice.Rows[0];
                        row.Afa=signalSzamla.Afa;
                        if(signalSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=signalSzamla.NavStatus;
                        row.StornoDoneId=signalSzamla.StornoDoneId;
                    break;
                case (int)ProductType.Khalas:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckKhalasInvoiceTableAdapter tableAdapterK=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckKhalasInvoiceTableAdapter();
                        tableAdapterK.Connection=pConnection;
                        tableAdapterK.Fill(ds.CheckKhalasInvoice,pSzamlaId);
                        if(ds.CheckKhalasInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckKhalasInvoiceRow khalasSzamla=(OnlineInvoiceDataSet.CheckKhalasInvoiceRow)ds.CheckKhalasInvoice.Rows[0];
                        row.Afa=khalasSzamla.Afa;
                        if(khalasSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=khalasSzamla.NavStatus;
                        row.StornoDoneId=khalasSzamla.StornoDoneId;
                    break;
                case (int)ProductType.Drarovel:
                        OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckLorlaliaInvoiceTableAdapter tableAdapterC=new OnlineInvoice.OnlineInvoiceDataSetTableAdapters.CheckLorlaliaInvoiceTableAdapter();
                        tableAdapterC.Connection=pConnection;
                        tableAdapterC.Fill(ds.CheckLorlaliaInvoice,pSzamlaId);
                        if(ds.CheckLorlaliaInvoice.Rows.Count==0)return -5;
                        OnlineInvoiceDataSet.CheckLorlaliaInvoiceRow lorlaliaSzamla=(OnlineInvoiceDataSet.CheckLorlaliaInvoiceRow)ds.CheckLorlaliaInvoice.Rows[0];  
                        //lorlalia verziónál van olyan tábla ahol nincs afa
                        if(lorlaliaSzamla.IsAfaNull()) row.Afa=0;
                        else row.Afa=lorlaliaSzamla.Afa;
                        if(lorlaliaSzamla.UpLoaded==0) row.UpLoaded=false;
                        else row.UpLoaded=true;
                        row.NavStatus=lorlaliaSzamla.NavStatus;
                        row.StornoDoneId=lorlaliaSzamla.StornoDoneId;
                    break;
                default:
                    pMessege="Nem értelmezett hiba";
                  // An unknown product gives -9 here, whereas IsToUpload returns -6 for the same
                  // case.
                  return -9;
            }//switch

            bool xmldataOk=CheckXmldata(pSzamlaId,pConnection);
            // This call queries the taxpayer service again; its 0, -1 or -2 result drives both the
            // upload decision and the -6 message below.
            int taxNumberOk=CheckTaxNumber(pTaxNumber);
            bool notNull=!row.IsAfaNull();
            // A limit of 0 lets every invoice pass the VAT test; otherwise the absolute VAT must
            // reach limit times 1000, e.g. limit 50 needs at least 50000.
            bool vatLimit=Math.Abs(row.Afa) >= settingsValue.VatValueLimit * 1000 || settingsValue.VatValueLimit == 0  ;
            // All five conditions must hold together: VAT present, limit reached, not yet
            // uploaded, tax number confirmed valid and XML accepted.
            if(notNull && vatLimit && !row.UpLoaded&& 
                taxNumberOk==0 && xmldataOk){
                //SOAP-ban küldeni
                try{
                    // Create runs synchronously and commits its row before sending, so a -7 can be
                    // returned even though the tracking row was already stored.
                    Create(pSzamlaId,pAvatarId,pSzamlaszam,pVevo,pConnection,pInvoiceXmlType);
                    pMessege="Számal online feltöltése sikeresen elindult";
                    return 0;
                }
                catch(Exception e){
                    pMessege="Exception lépett fel: " + Environment.NewLine+ e.Message;
                    return -7;
                }
            }
            // The reasons are checked in a fixed order, so an invoice both below the limit and
            // already uploaded returns -1, never -2. With a limit of 0 this test is never true.
            if(Math.Abs(row.Afa) < settingsValue.VatValueLimit * 1000){
                pMessege="Nem kell feltölteni, mert ÁFA kisebb a kötelező értéknél";
                return -1;}
            // Reached only when the VAT limit was met, so -2 means the upload flag alone blocked
            // sending.
            if(row.UpLoaded){  
                pMessege="Korábban már megtörtént a számla feltöltése";
                 return -2;}
             if(!xmldataOk){
                 pMessege="Hibás a generált XML adat";
                 return -4;}
            if(!xmldataOk){
                pMessege="Hibás belső azonosító";
                return -5;}
             // Only a tax number the service explicitly rejects gives -6; an empty service
             // response (-2) falls through to -9.
             if(taxNumberOk==-1){
                 pMessege="Hibás vagy hiányzó vevő adószám";
                 return -6;}                       

            // Catches every remaining case, such as a technical error in the tax number query.
            pMessege="Nem értelmezett hiba";
            return -9;
        }
        /// <summary>
        /// pSzamlaId and pConnection are not read in this body; apart from the settings Load, the
        /// work is SetCommunicationutils refreshing the Utils credentials.
        /// </summary>
        public static void CreateSecondaryTokens(int pSzamlaId,SqlConnection pConnection){
            SettingsValue settingsValue=new SettingsValue();
            settingsValue.Load();
              SetCommunicationutils();
        }
        /// <summary>
        ///van e netkapcsolat
        /// </summary>
        /// <returns></returns>
            public static bool IsInternet(){
                // Any exception, for example from an unparsable serviceUrl or a failed ping, is
                // swallowed and reported as no connection.
                try{
                    System.Net.NetworkInformation.Ping ping=new System.Net.NetworkInformation.Ping();
                    string serviceUrl=new AppSettings().Load().serviceUrl;
                    // Pings the host part of the configured service URL, or nav.gov.hu when none
                    // is set, waiting at most 3000 ms; a host that does not answer ping reads as
                    // offline.
                    System.Net.NetworkInformation.PingReply pr=ping.Send(string.IsNullOrEmpty(serviceUrl) ? "nav.gov.hu" : new Uri(serviceUrl).Host,3000);
                    if(pr.Status==System.Net.NetworkInformation.IPStatus.Success){
                        return true;
                    }

               }
                catch{}
                // Every status other than Success, including a timeout, ends here as false.
                return false;
            }
           
    }

}
