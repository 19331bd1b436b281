using System;
using System.Drawing;

namespace OnlineInvoice
{
    public partial class CheckStatusForm
    {
        /// <summary>
        /// Where Mono's Windows Forms differ: its BindingSource resolves the FK_OnlineInvoiceItem_OnlineInvoice
        /// member only once, against the invoice list's current row, so it is resolved again whenever that list
        /// or its position changes; its ToolStripTextBox takes no width from its Size.
        /// </summary>
        protected override void OnLoad(EventArgs e)
        {
            onlineInvoiceBindingSource.ListChanged += delegate { ResolveItemBinding(); };
            onlineInvoiceBindingSource.PositionChanged += delegate { ResolveItemBinding(); };
            fromLetterTextBox.Control.MinimumSize = toLetterTextBox.Control.MinimumSize = new Size(75, 0);
            base.OnLoad(e);
        }

        private void ResolveItemBinding()
        {
            // While a row is added or removed the position is not yet moved to a row; PositionChanged follows.
            if (onlineInvoiceBindingSource.Count > 0 && (onlineInvoiceBindingSource.Position < 0 || onlineInvoiceBindingSource.Position >= onlineInvoiceBindingSource.Count)) return;
            onlineInvoiceItemBindingSource.DataMember = string.Empty;
            onlineInvoiceItemBindingSource.DataMember = "FK_OnlineInvoiceItem_OnlineInvoice";
            itemBrowser.DataSource = null;
            itemBrowser.DataSource = onlineInvoiceItemBindingSource;
            // An empty list leaves the bound box as it was (the invoice row's text while the member was empty).
            if (onlineInvoiceItemBindingSource.Count == 0) errorCodeTextBox.Text = string.Empty;
        }
    }
}
