// Stand-in for the vendor's library (Cobra.Util).
using System;
using System.Configuration;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Net;
using System.Reflection;
using System.Windows.Forms;
using Cobra.Base;

namespace Cobra.Util
{
    public class CustomComboBoxItem
    {
        public CustomComboBoxItem(int pId, string pName)
        {
            Id = pId;
            Name = pName;
        }

        public int Id { get; private set; }
        public string Name { get; private set; }

        public override string ToString()
        {
            return Name;
        }
    }

    public class InvalidValueException : Exception
    {
        public InvalidValueException(string message) : base(message) { }
    }

    public static class PluginParam
    {
        /// <summary>
        /// Loads the XML text into the DataSet. A DataSet that already has its tables (a typed one)
        /// takes the data into them; an inline schema is read only into an empty DataSet.
        /// </summary>
        public static void ReadXml(DataSet pDataSet, string pXml)
        {
            XmlReadMode mode = pDataSet.Tables.Count > 0 ? XmlReadMode.IgnoreSchema : XmlReadMode.Auto;
            using (StringReader reader = new StringReader(pXml))
            {
                pDataSet.ReadXml(reader, mode);
            }
        }
    }

    public static class Developer
    {
        /// <summary>
        /// Writes the pending values of the controls bound to the binding source into the data
        /// and ends the current edit.
        /// </summary>
        public static void EndEditBinding(BindingSource pBindingSource)
        {
            foreach (Binding binding in pBindingSource.CurrencyManager.Bindings)
            {
                if (binding.IsBinding) binding.WriteValue();
            }
            pBindingSource.EndEdit();
        }
    }

    /// <summary>
    /// The value held by an edit control; null when the field is empty.
    /// </summary>
    public class CField
    {
        public object Value { get; set; }

        public bool IsNull
        {
            get { return Value == null; }
        }
    }

    public class CDateTimeField : CField
    {
        public enum DisplayFormats
        {
            /// <summary>date: 2024.02.10</summary>
            d,
            /// <summary>date and time: 2024.02.10 14:30</summary>
            k
        }
    }

    public static class SqlFilter
    {
        public enum FilterTypes
        {
            Begins,
            Contains,
            Ends,
            Exact
        }

        /// <summary>
        /// The LIKE pattern for the text; LIKE's own wildcards in the text are matched literally.
        /// An empty text matches everything.
        /// </summary>
        public static string BuildFilter(FilterTypes pType, string pText)
        {
            string text = (pText ?? string.Empty).Trim().Replace("[", "[[]").Replace("%", "[%]").Replace("_", "[_]");
            switch (pType)
            {
                case FilterTypes.Contains:
                    return "%" + text + "%";
                case FilterTypes.Ends:
                    return "%" + text;
                case FilterTypes.Exact:
                    return text.Length == 0 ? "%" : text;
                default:
                    return text + "%";
            }
        }
    }

    public class AboutInfo
    {
        /// <summary>
        /// The host product's code (SG, MP, KH, CX) from the appSettings entry Cobra.Product.
        /// </summary>
        public string Description
        {
            get { return ConfigurationManager.AppSettings["Cobra.Product"] ?? string.Empty; }
        }
    }

    public static class BaseUtils
    {
        public static void StartBrowser(IWin32Window pOwner, string pUrl, bool pShowError)
        {
            try
            {
                Process.Start(pUrl);
            }
            catch (Exception ex)
            {
                if (pShowError) CMessageBox.Warning(pOwner, "A böngésző nem indítható: " + pUrl, ex.Message);
            }
        }
    }

    public static class RuntimePolicyHelper
    {
        /// <summary>
        /// On .NET Framework this binds the legacy v2 activation policy for mixed-mode assemblies;
        /// Mono has no such policy, so there is nothing to bind.
        /// </summary>
        public static void Initialize()
        {
        }
    }

    public class CheckVersion
    {
        /// <summary>
        /// Compares the update file at pUrl with the running program: 1 when the file is newer
        /// (it is then downloaded beside the program), 0 when not, -1 when the check fails.
        /// </summary>
        public int IsUpdated(string pUrl, string pName, int pProductId)
        {
            try
            {
                HttpWebRequest request = (HttpWebRequest)WebRequest.Create(pUrl);
                request.Method = "HEAD";
                request.Timeout = 10000;
                request.UserAgent = pName + "/" + pProductId.ToString(CultureInfo.InvariantCulture);
                DateTime published;
                using (HttpWebResponse response = (HttpWebResponse)request.GetResponse())
                {
                    published = response.LastModified.ToUniversalTime();
                }
                string exe = Assembly.GetEntryAssembly().Location;
                if (published <= File.GetLastWriteTimeUtc(exe)) return 0;
                using (WebClient client = new WebClient())
                {
                    client.DownloadFile(pUrl, Path.Combine(Path.GetDirectoryName(exe), Path.GetFileName(new Uri(pUrl).LocalPath)));
                }
                return 1;
            }
            catch (Exception)
            {
                return -1;
            }
        }
    }
}
