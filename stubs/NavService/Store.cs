// Stand-in for the tax authority's online invoice service: its state. Users and taxpayers are read
// from the data file; tokens, transactions and invoices are kept in memory while it runs.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace NavService
{
    public class User
    {
        public string Login, Password, SignKey, ExchangeKey, TaxNumber;
    }

    public class Invoice
    {
        public XElement Doc;
        public string Number, Operation;
        public Transaction Transaction;
        public int Index;

        public string Value(string name)
        {
            return Store.Find(Doc, name);
        }

        public string SupplierId { get { return Store.Find(Doc.Descendants().FirstOrDefault(e => e.Name.LocalName == "supplierTaxNumber"), "taxpayerId"); } }
        public string CustomerId { get { return Store.Find(Doc.Descendants().FirstOrDefault(e => e.Name.LocalName == "customerTaxNumber"), "taxpayerId"); } }
    }

    public class Item
    {
        public int Index;
        public string Operation, Status = "DONE";
        public byte[] Data;
        public List<string[]> TechnicalMessages = new List<string[]>();
        public List<string[]> BusinessMessages = new List<string[]>();
    }

    public class Transaction
    {
        public string Id, Login, TaxNumber;
        public DateTime InsDate;
        public List<Item> Items = new List<Item>();
    }

    public class Store
    {
        public readonly List<User> Users;
        public readonly List<XElement> Taxpayers;
        public readonly Dictionary<string, (string Login, DateTime ValidTo)> Tokens = new Dictionary<string, (string, DateTime)>();
        public readonly List<Transaction> Transactions = new List<Transaction>();
        public readonly List<Invoice> Invoices = new List<Invoice>();

        public Store(string dataFile)
        {
            XElement data = XElement.Load(dataFile);
            Users = data.Elements("user").Select(u => new User
            {
                Login = (string)u.Attribute("login"),
                Password = (string)u.Attribute("password"),
                SignKey = (string)u.Attribute("signKey"),
                ExchangeKey = (string)u.Attribute("exchangeKey"),
                TaxNumber = (string)u.Attribute("taxNumber")
            }).ToList();
            Taxpayers = data.Elements("taxpayer").ToList();
        }

        /// <summary>The text of the first element below <paramref name="parent"/> with this local name, whatever its namespace.</summary>
        public static string Find(XElement parent, string name)
        {
            return parent?.Descendants().FirstOrDefault(e => e.Name.LocalName == name)?.Value;
        }

        public IEnumerable<Invoice> Visible(User user, string direction)
        {
            return direction == "INBOUND" ? Invoices.Where(i => i.CustomerId == user.TaxNumber) : Invoices.Where(i => i.SupplierId == user.TaxNumber);
        }

        public Transaction NewTransaction(User user)
        {
            const string chars = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ";
            var random = new Random();
            var transaction = new Transaction
            {
                Id = new string(Enumerable.Range(0, 16).Select(_ => chars[random.Next(chars.Length)]).ToArray()),
                Login = user.Login,
                TaxNumber = user.TaxNumber,
                InsDate = DateTime.UtcNow
            };
            Transactions.Add(transaction);
            return transaction;
        }
    }
}
