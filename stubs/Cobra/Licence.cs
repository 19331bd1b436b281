// Stand-in for the vendor's licence libraries (LorlaLiaLicence, ClicXoftLicence). It never finds a
// licence: no key, file, setting or date loads one, so the programs run under their own trial rules.
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Cobra.Context;

namespace LorlaLiaLicence.Licence
{
    public class LicenceInformation
    {
        public bool Loaded()
        {
            return false;
        }

        public int ProductId
        {
            get { return 0; }
        }

        public bool IsDemo
        {
            get { return true; }
        }

        public string LicenceTo
        {
            get { return string.Empty; }
        }
    }
}

namespace ClicXoftLicence.Licence
{
    /// <summary>
    /// Shows the licence state for the program in the given folder.
    /// </summary>
    public class LicenceViewForm : Form
    {
        public LicenceViewForm(string pPath)
        {
            Text = "Licenc";
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(420, 110);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MinimizeBox = MaximizeBox = false;
            System.Windows.Forms.Label label = new System.Windows.Forms.Label();
            label.Dock = DockStyle.Fill;
            label.Padding = new Padding(10);
            label.Text = "Nincs betöltött licenc." + Environment.NewLine + Environment.NewLine + "Program mappája: " + pPath;
            Controls.Add(label);
        }
    }
}

namespace ClicXoftLicence.Log
{
    /// <summary>
    /// Shows the error log (CApplicationContext.LogFileName).
    /// </summary>
    public class ErrorLogViewer : Form
    {
        public ErrorLogViewer()
        {
            Text = "Hibanapló";
            StartPosition = FormStartPosition.CenterParent;
            ClientSize = new Size(600, 400);
            TextBox logTextBox = new TextBox();
            logTextBox.Multiline = true;
            logTextBox.ReadOnly = true;
            logTextBox.ScrollBars = ScrollBars.Both;
            logTextBox.WordWrap = false;
            logTextBox.Dock = DockStyle.Fill;
            string fileName = CApplicationContext.LogFileName;
            logTextBox.Text = File.Exists(fileName) ? File.ReadAllText(fileName) : "A hibanapló üres.";
            Controls.Add(logTextBox);
        }
    }
}
