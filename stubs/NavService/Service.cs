// Stand-in for the tax authority's online invoice service: the operations. Every request is checked
// (login, password hash, request signature) before its operation runs on the kept state.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using System.Xml;
using System.Xml.Linq;

namespace NavService
{
    public class Service
    {
        static readonly XNamespace Api = "http://schemas.nav.gov.hu/OSA/2.0/api";
        static readonly XNamespace Data = "http://schemas.nav.gov.hu/OSA/2.0/data";
        const int PageSize = 100;

        readonly Store store;

        public Service(Store store)
        {
            this.store = store;
        }

        public Reply Handle(string operation, string body)
        {
            XElement request;
            try
            {
                request = XElement.Parse(body);
            }
            catch (XmlException e)
            {
                return Exception("A kérés nem értelmezhető XML: " + e.Message);
            }
            if (operation.Length == 0 || request.Name != Api + (char.ToUpper(operation[0]) + operation.Substring(1) + "Request"))
                return Exception("Ismeretlen művelet vagy kérés: " + operation + " / " + request.Name.LocalName);

            string requestId = Store.Find(request, "requestId");
            User user = store.Users.FirstOrDefault(u => u.Login == Store.Find(request, "login"));
            if (user == null || Hex(SHA512.HashData(Encoding.ASCII.GetBytes(user.Password))) != Store.Find(request, "passwordHash"))
                return Error(requestId, 401, "INVALID_SECURITY_USER", "Helytelen authentikációs adatok");
            if (user.TaxNumber != Store.Find(request.Element(Api + "user"), "taxNumber"))
                return Error(requestId, 401, "INVALID_USER_RELATION", "A technikai felhasználó nem az adott adószámhoz tartozik");
            if (!DateTime.TryParse(Store.Find(request, "timestamp"), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal, out DateTime timestamp))
                return Error(requestId, 400, "INVALID_REQUEST", "Hibás időbélyeg");

            string signed = requestId + timestamp.ToString("yyyyMMddHHmmss") + user.SignKey;
            if (operation == "manageInvoice")
                signed += string.Concat(Operations(request).Select(o => Sha3(Store.Find(o, "invoiceOperation") + Store.Find(o, "invoiceData"))));
            if (operation == "manageAnnulment")
                signed += string.Concat(Operations(request).Select(o => Sha3("ANNUL" + Store.Find(o, "invoiceAnnulment"))));
            if (Sha3(signed) != Store.Find(request, "requestSignature"))
                return Error(requestId, 401, "INVALID_REQUEST_SIGNATURE", "Helytelen kérés aláírás");

            try
            {
                switch (operation)
                {
                    case "tokenExchange": return TokenExchange(requestId, user);
                    case "manageInvoice": return Manage(request, requestId, user, false);
                    case "manageAnnulment": return Manage(request, requestId, user, true);
                    case "queryTransactionStatus": return QueryTransactionStatus(request, requestId, user);
                    case "queryTransactionList": return QueryTransactionList(request, requestId, user);
                    case "queryInvoiceData": return QueryInvoice(request, requestId, user, false);
                    case "queryInvoiceCheck": return QueryInvoice(request, requestId, user, true);
                    case "queryInvoiceDigest": return QueryInvoiceDigest(request, requestId, user);
                    case "queryInvoiceChainDigest": return QueryInvoiceChainDigest(request, requestId, user);
                    case "queryTaxpayer": return QueryTaxpayer(request, requestId);
                    default: return Exception("Ismeretlen művelet: " + operation);
                }
            }
            catch (Exception e) when (e is FormatException || e is ArgumentException || e is OverflowException)
            {
                return Error(requestId, 400, "INVALID_REQUEST", "A kérés nem értelmezhető: " + e.Message);
            }
        }

        Reply TokenExchange(string requestId, User user)
        {
            string token = Guid.NewGuid().ToString("N") + Guid.NewGuid().ToString("N").Substring(0, 16);
            DateTime from = DateTime.UtcNow, to = from.AddMinutes(5);
            store.Tokens[token] = (user.Login, to);
            using Aes aes = Aes.Create();
            aes.Key = Encoding.ASCII.GetBytes(user.ExchangeKey);
            byte[] encoded = aes.EncryptEcb(Encoding.ASCII.GetBytes(token), PaddingMode.PKCS7);
            return Ok("TokenExchangeResponse", requestId,
                new XElement(Api + "encodedExchangeToken", Convert.ToBase64String(encoded)),
                new XElement(Api + "tokenValidityFrom", Time(from)),
                new XElement(Api + "tokenValidityTo", Time(to)));
        }

        Reply Manage(XElement request, string requestId, User user, bool annulment)
        {
            string token = Store.Find(request, "exchangeToken") ?? "";
            if (!store.Tokens.TryGetValue(token, out var live) || live.Login != user.Login)
                return Error(requestId, 400, "INVALID_EXCHANGE_TOKEN", "Ismeretlen adatszolgáltatási token");
            store.Tokens.Remove(token);
            if (live.ValidTo < DateTime.UtcNow)
                return Error(requestId, 400, "INVALID_EXCHANGE_TOKEN", "Lejárt adatszolgáltatási token");

            // Every item is decided here, before the reply is sent, so its status is only ever
            // DONE or ABORTED; the real service accepts the transaction first and processes it
            // later, so a status query there can still show RECEIVED or PROCESSING.
            Transaction transaction = store.NewTransaction(user);
            foreach (XElement operation in Operations(request))
            {
                var item = new Item
                {
                    Index = int.Parse(Store.Find(operation, "index")),
                    Operation = annulment ? "ANNUL" : Store.Find(operation, "invoiceOperation"),
                    Data = Convert.FromBase64String(Store.Find(operation, annulment ? "invoiceAnnulment" : "invoiceData"))
                };
                transaction.Items.Add(item);
                XElement doc;
                // The invoice data is only parsed as XML and never checked against the data
                // schema, unlike the real service, which reports schema errors as technical
                // validation messages.
                try
                {
                    doc = XElement.Parse(Encoding.UTF8.GetString(item.Data));
                }
                catch (XmlException e)
                {
                    Abort(item, item.TechnicalMessages, "SCHEMA_VIOLATION", "Az adat nem értelmezhető XML: " + e.Message);
                    continue;
                }
                var invoice = new Invoice { Doc = doc, Number = Store.Find(doc, "invoiceNumber"), Operation = item.Operation, Transaction = transaction, Index = item.Index };
                IEnumerable<Invoice> own = store.Visible(user, "OUTBOUND");
                string reference = Store.Find(doc, annulment ? "annulmentReference" : "originalInvoiceNumber");
                // The only business checks made here are that the referenced invoice exists and
                // that a new invoice number is unique, while the real service runs many more
                // business validations on the invoice content.
                if (annulment || item.Operation != "CREATE")
                {
                    if (!own.Any(i => i.Number == reference))
                        Abort(item, item.BusinessMessages, "INVOICE_NOT_FOUND", "A hivatkozott számla nem található: " + reference);
                }
                else if (invoice.Number == null || own.Any(i => i.Number == invoice.Number))
                    Abort(item, item.BusinessMessages, "INVOICE_NUMBER_NOT_UNIQUE", "A számlaszám hiányzik vagy már szerepel: " + invoice.Number);
                if (!annulment && item.Status == "DONE")
                    store.Invoices.Add(invoice);
            }
            return Ok(annulment ? "ManageAnnulmentResponse" : "ManageInvoiceResponse", requestId, new XElement(Api + "transactionId", transaction.Id));
        }

        Reply QueryTransactionStatus(XElement request, string requestId, User user)
        {
            Transaction transaction = store.Transactions.FirstOrDefault(t => t.Id == Store.Find(request, "transactionId") && t.TaxNumber == user.TaxNumber);
            if (transaction == null)
                return Error(requestId, 400, "INVALID_REQUEST", "Ismeretlen tranzakció azonosító: " + Store.Find(request, "transactionId"));
            bool original = Store.Find(request, "returnOriginalRequest") == "true";
            return Ok("QueryTransactionStatusResponse", requestId,
                new XElement(Api + "processingResults",
                    transaction.Items.Select(i => new XElement(Api + "processingResult",
                        new XElement(Api + "index", i.Index),
                        new XElement(Api + "invoiceStatus", i.Status),
                        i.TechnicalMessages.Select(m => Message("technicalValidationMessages", m)),
                        i.BusinessMessages.Select(m => Message("businessValidationMessages", m)),
                        new XElement(Api + "compressedContentIndicator", "false"),
                        original ? new XElement(Api + "originalRequest", Convert.ToBase64String(i.Data)) : null)),
                    new XElement(Api + "originalRequestVersion", "2.0")));
        }

        Reply QueryTransactionList(XElement request, string requestId, User user)
        {
            XElement insDate = request.Element(Api + "insDate");
            DateTime from = DateTime.Parse(Store.Find(insDate, "dateTimeFrom"), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            DateTime to = DateTime.Parse(Store.Find(insDate, "dateTimeTo"), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
            var found = store.Transactions.Where(t => t.TaxNumber == user.TaxNumber && t.InsDate >= from && t.InsDate <= to).ToList();
            return Ok("QueryTransactionListResponse", requestId,
                Page("transactionListResult", request, found, t => new XElement(Api + "transaction",
                    new XElement(Api + "insDate", Time(t.InsDate)),
                    new XElement(Api + "insCusUser", t.Login),
                    new XElement(Api + "source", "MGM"),
                    new XElement(Api + "transactionId", t.Id),
                    new XElement(Api + "originalRequestVersion", "2.0"),
                    new XElement(Api + "itemCount", t.Items.Count))));
        }

        Reply QueryInvoice(XElement request, string requestId, User user, bool check)
        {
            XElement query = request.Element(Api + "invoiceNumberQuery");
            string supplier = Store.Find(query, "supplierTaxNumber");
            Invoice invoice = store.Visible(user, Store.Find(query, "invoiceDirection"))
                .LastOrDefault(i => i.Number == Store.Find(query, "invoiceNumber") && (supplier == null || i.SupplierId == supplier));
            if (check)
                return Ok("QueryInvoiceCheckResponse", requestId, new XElement(Api + "invoiceCheckResult", invoice != null ? "true" : "false"));
            return Ok("QueryInvoiceDataResponse", requestId, invoice == null ? null :
                new XElement(Api + "invoiceDataResult",
                    new XElement(Api + "invoiceData", Convert.ToBase64String(Encoding.UTF8.GetBytes(invoice.Doc.ToString(SaveOptions.DisableFormatting)))),
                    new XElement(Api + "auditData",
                        new XElement(Api + "insdate", Time(invoice.Transaction.InsDate)),
                        new XElement(Api + "insCusUser", invoice.Transaction.Login),
                        new XElement(Api + "source", "MGM"),
                        new XElement(Api + "transactionId", invoice.Transaction.Id),
                        new XElement(Api + "index", invoice.Index),
                        new XElement(Api + "originalRequestVersion", "2.0")),
                    new XElement(Api + "compressedContentIndicator", "false")));
        }

        Reply QueryInvoiceDigest(XElement request, string requestId, User user)
        {
            XElement mandatory = request.Descendants(Api + "mandatoryQueryParams").FirstOrDefault()?.Elements().FirstOrDefault();
            if (mandatory == null)
                return Error(requestId, 400, "INVALID_REQUEST", "Hiányzó kötelező lekérdezési paraméter");
            IEnumerable<Invoice> found = store.Visible(user, Store.Find(request, "invoiceDirection"));
            // Only the mandatory parameter filters the invoices here; any additional, relational
            // or transaction query parameters in the request are ignored, whereas the real service
            // applies them as well.
            switch (mandatory.Name.LocalName)
            {
                case "invoiceIssueDate":
                    string dateFrom = Store.Find(mandatory, "dateFrom"), dateTo = Store.Find(mandatory, "dateTo");
                    found = found.Where(i => string.CompareOrdinal(i.Value("invoiceIssueDate"), dateFrom) >= 0 && string.CompareOrdinal(i.Value("invoiceIssueDate"), dateTo) <= 0);
                    break;
                case "insDate":
                    DateTime from = DateTime.Parse(Store.Find(mandatory, "dateTimeFrom"), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
                    DateTime to = DateTime.Parse(Store.Find(mandatory, "dateTimeTo"), CultureInfo.InvariantCulture, DateTimeStyles.AdjustToUniversal);
                    found = found.Where(i => i.Transaction.InsDate >= from && i.Transaction.InsDate <= to);
                    break;
                default:
                    found = found.Where(i => i.Value("originalInvoiceNumber") == mandatory.Value);
                    break;
            }
            return Ok("QueryInvoiceDigestResponse", requestId, Page("invoiceDigestResult", request, found.ToList(), i => new XElement(Api + "invoiceDigest",
                Optional("invoiceNumber", i.Number),
                Optional("invoiceOperation", i.Operation),
                Optional("invoiceCategory", i.Value("invoiceCategory") ?? "NORMAL"),
                Optional("invoiceIssueDate", i.Value("invoiceIssueDate")),
                Optional("supplierTaxNumber", i.SupplierId),
                Optional("supplierName", i.Value("supplierName")),
                Optional("customerTaxNumber", i.CustomerId),
                Optional("customerName", i.Value("customerName")),
                Optional("paymentMethod", i.Value("paymentMethod")),
                Optional("paymentDate", i.Value("paymentDate")),
                Optional("invoiceAppearance", i.Value("invoiceAppearance")),
                Optional("source", "MGM"),
                Optional("invoiceDeliveryDate", i.Value("invoiceDeliveryDate")),
                Optional("currency", i.Value("currencyCode")),
                Optional("invoiceNetAmount", i.Value("invoiceNetAmount")),
                Optional("invoiceNetAmountHUF", i.Value("invoiceNetAmountHUF")),
                Optional("invoiceVatAmount", i.Value("invoiceVatAmount")),
                Optional("invoiceVatAmountHUF", i.Value("invoiceVatAmountHUF")),
                Optional("transactionId", i.Transaction.Id),
                Optional("index", i.Index.ToString()),
                Optional("originalInvoiceNumber", i.Value("originalInvoiceNumber")),
                Optional("modificationIndex", i.Value("modificationIndex")),
                Optional("insDate", Time(i.Transaction.InsDate)))));
        }

        Reply QueryInvoiceChainDigest(XElement request, string requestId, User user)
        {
            XElement query = request.Element(Api + "invoiceChainQuery");
            string number = Store.Find(query, "invoiceNumber"), taxNumber = Store.Find(query, "taxNumber");
            var chain = store.Visible(user, Store.Find(query, "invoiceDirection"))
                .Where(i => (taxNumber == null || i.SupplierId == taxNumber) && ((i.Number == number && i.Operation == "CREATE") || i.Value("originalInvoiceNumber") == number))
                .ToList();
            return Ok("QueryInvoiceChainDigestResponse", requestId, Page("invoiceChainDigestResult", request, chain, i => new XElement(Api + "invoiceChainElement",
                new XElement(Api + "invoiceChainDigest",
                    Optional("invoiceNumber", i.Number),
                    Optional("invoiceOperation", i.Operation),
                    Optional("supplierTaxNumber", i.SupplierId),
                    Optional("customerTaxNumber", i.CustomerId),
                    Optional("insDate", Time(i.Transaction.InsDate)),
                    Optional("originalRequestVersion", "2.0")),
                i.Operation == "CREATE" ? null : new XElement(Api + "invoiceReferenceData",
                    Optional("originalInvoiceNumber", i.Value("originalInvoiceNumber")),
                    Optional("modifyWithoutMaster", i.Value("modifyWithoutMaster") ?? "false"),
                    Optional("modificationIndex", i.Value("modificationIndex"))))));
        }

        Reply QueryTaxpayer(XElement request, string requestId)
        {
            string taxNumber = request.Element(Api + "taxNumber")?.Value ?? "";
            XElement taxpayer = store.Taxpayers.FirstOrDefault(t => taxNumber.StartsWith((string)t.Attribute("taxpayerId")));
            var infoDate = new XElement(Api + "infoDate", Time(DateTime.UtcNow.Date));
            if (taxpayer == null)
                return Ok("QueryTaxpayerResponse", requestId, infoDate, new XElement(Api + "taxpayerValidity", "false"));
            return Ok("QueryTaxpayerResponse", requestId, infoDate,
                new XElement(Api + "taxpayerValidity", "true"),
                new XElement(Api + "taxpayerData",
                    new XElement(Api + "taxpayerName", (string)taxpayer.Attribute("name")),
                    new XElement(Api + "taxNumberDetail",
                        new XElement(Data + "taxpayerId", (string)taxpayer.Attribute("taxpayerId")),
                        new XElement(Data + "vatCode", (string)taxpayer.Attribute("vatCode")),
                        new XElement(Data + "countyCode", (string)taxpayer.Attribute("countyCode"))),
                    new XElement(Api + "taxpayerAddressList",
                        new XElement(Api + "taxpayerAddressItem",
                            new XElement(Api + "taxpayerAddressType", (string)taxpayer.Attribute("addressType")),
                            new XElement(Api + "taxpayerAddress",
                                new[] { "countryCode", "postalCode", "city", "streetName", "publicPlaceCategory", "number" }
                                    .Select(a => new XElement(Data + a, (string)taxpayer.Attribute(a))))))));
        }

        static IEnumerable<XElement> Operations(XElement request)
        {
            XElement list = request.Element(Api + "invoiceOperations") ?? request.Element(Api + "annulmentOperations");
            return list == null ? Enumerable.Empty<XElement>() : list.Elements().Where(e => e.HasElements);
        }

        static void Abort(Item item, List<string[]> messages, string code, string message)
        {
            item.Status = "ABORTED";
            messages.Add(new[] { "ERROR", code, message });
        }

        static XElement Message(string name, string[] message)
        {
            return new XElement(Api + name,
                new XElement(Api + "validationResultCode", message[0]),
                new XElement(Api + "validationErrorCode", message[1]),
                new XElement(Api + "message", message[2]));
        }

        static XElement Page<T>(string name, XElement request, List<T> all, Func<T, XElement> row)
        {
            int page = Math.Max(1, int.Parse(Store.Find(request, "page") ?? "1"));
            return new XElement(Api + name,
                new XElement(Api + "currentPage", page),
                new XElement(Api + "availablePage", (all.Count + PageSize - 1) / PageSize),
                all.Skip((page - 1) * PageSize).Take(PageSize).Select(row));
        }

        static XElement Optional(string name, string value)
        {
            return value == null ? null : new XElement(Api + name, value);
        }

        static Reply Ok(string root, string requestId, params object[] content)
        {
            return new Reply(200, Document(new XElement(Api + root, Header(requestId), Result("OK", null, null), content)));
        }

        static Reply Error(string requestId, int status, string code, string message)
        {
            return new Reply(status, Document(new XElement(Api + "GeneralErrorResponse", Header(requestId), Result("ERROR", code, message))));
        }

        static Reply Exception(string message)
        {
            return new Reply(500, Document(new XElement(Api + "GeneralExceptionResponse",
                new XElement(Api + "funcCode", "ERROR"),
                new XElement(Api + "errorCode", "OPERATION_FAILED"),
                new XElement(Api + "message", message))));
        }

        static XElement Header(string requestId)
        {
            return new XElement(Api + "header",
                new XElement(Api + "requestId", requestId),
                new XElement(Api + "timestamp", Time(DateTime.UtcNow)),
                new XElement(Api + "requestVersion", "2.0"),
                new XElement(Api + "headerVersion", "1.0"));
        }

        static XElement Result(string funcCode, string errorCode, string message)
        {
            return new XElement(Api + "result", new XElement(Api + "funcCode", funcCode), Optional("errorCode", errorCode), Optional("message", message));
        }

        static string Document(XElement root)
        {
            root.Add(new XAttribute(XNamespace.Xmlns + "ns2", Data));
            return "<?xml version=\"1.0\" encoding=\"UTF-8\" standalone=\"yes\"?>" + root.ToString(SaveOptions.DisableFormatting);
        }

        static string Time(DateTime utc)
        {
            return utc.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'", CultureInfo.InvariantCulture);
        }

        static string Sha3(string text)
        {
            return Hex(SHA3_512.HashData(Encoding.ASCII.GetBytes(text)));
        }

        static string Hex(byte[] bytes)
        {
            return Convert.ToHexString(bytes);
        }
    }
}
