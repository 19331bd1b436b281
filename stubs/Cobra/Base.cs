// Stand-in for the vendor's library (Cobra.Base): base forms, message boxes, wait box.
using System;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;
using Cobra.Custom;
using Cobra.Db;
using Cobra.Util;

namespace Cobra.Base
{
    public enum RecResults
    {
        Ok,
        Deleted,
        Render,
        Exit
    }

    public static class CMessageBox
    {
        public static string MsgErrNotNull = "A kötelező adatok nincsenek kitöltve!";
        internal const string MsgErrValue = "Hibás adat: egy mező értéke nem értelmezhető.";

        public static void Warning(string pText)
        {
            MessageBox.Show(pText, "Figyelmeztetés", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        public static void Warning(IWin32Window pOwner, string pText)
        {
            MessageBox.Show(pOwner, pText, "Figyelmeztetés", MessageBoxButtons.OK, MessageBoxIcon.Warning);
        }

        public static void Warning(IWin32Window pOwner, string pText, string pDetail)
        {
            Warning(pOwner, WithDetail(pText, pDetail));
        }

        public static void Information(IWin32Window pOwner, string pText)
        {
            MessageBox.Show(pOwner, pText, "Információ", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        public static void Success()
        {
            MessageBox.Show("A művelet sikeresen befejeződött.", "Információ", MessageBoxButtons.OK, MessageBoxIcon.Information);
        }

        public static void Success(IWin32Window pOwner, string pText)
        {
            Information(pOwner, pText);
        }

        public static void Error(IWin32Window pOwner, string pText, Exception pException)
        {
            MessageBox.Show(pOwner, WithDetail(pText, pException.Message), "Hiba", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        public static DialogResult Show(string pText, string pCaption, MessageBoxButtons pButtons, MessageBoxIcon pIcon)
        {
            return MessageBox.Show(pText, pCaption, pButtons, pIcon);
        }

        public static DialogResult Show(string pText, string pCaption, MessageBoxButtons pButtons, MessageBoxIcon pIcon,
            MessageBoxDefaultButton pDefaultButton)
        {
            return MessageBox.Show(pText, pCaption, pButtons, pIcon, pDefaultButton);
        }

        public static DialogResult Show(string pText, string pCaption, MessageBoxButtons pButtons, MessageBoxIcon pIcon,
            MessageBoxDefaultButton pDefaultButton, string pDetail)
        {
            return MessageBox.Show(WithDetail(pText, pDetail), pCaption, pButtons, pIcon, pDefaultButton);
        }

        public static DialogResult Show(IWin32Window pOwner, string pText, string pCaption, MessageBoxButtons pButtons,
            MessageBoxIcon pIcon, MessageBoxDefaultButton pDefaultButton, string pDetail)
        {
            return MessageBox.Show(pOwner, WithDetail(pText, pDetail), pCaption, pButtons, pIcon, pDefaultButton);
        }

        private static string WithDetail(string pText, string pDetail)
        {
            return string.IsNullOrEmpty(pDetail) ? pText : pText + Environment.NewLine + Environment.NewLine + pDetail;
        }
    }

    /// <summary>
    /// A small modeless window that tells what a long job is doing.
    /// </summary>
    public class WaitBox
    {
        private Form mForm;
        private System.Windows.Forms.Label mLineLabel;
        private string mLine = string.Empty;

        public string Line
        {
            get { return mLine; }
            set
            {
                mLine = value ?? string.Empty;
                if (mForm == null) return;
                mLineLabel.Text = mLine;
                mForm.Refresh();
            }
        }

        public void Start(string pCaption, bool pTopMost)
        {
            Stop();
            mForm = new Form();
            mForm.Text = pCaption;
            mForm.FormBorderStyle = FormBorderStyle.FixedToolWindow;
            mForm.StartPosition = FormStartPosition.CenterScreen;
            mForm.ShowInTaskbar = false;
            mForm.ControlBox = false;
            mForm.TopMost = pTopMost;
            mForm.ClientSize = new Size(340, 60);
            mLineLabel = new System.Windows.Forms.Label();
            mLineLabel.Dock = DockStyle.Fill;
            mLineLabel.TextAlign = ContentAlignment.MiddleCenter;
            mLineLabel.Text = mLine;
            mForm.Controls.Add(mLineLabel);
            mForm.Show();
            mForm.Refresh();
        }

        public void Stop()
        {
            if (mForm == null) return;
            mForm.Close();
            mForm.Dispose();
            mForm = null;
        }
    }

    public class BaseForm : Form
    {
        protected Panel MainPanel;

        public BaseForm()
        {
            MainPanel = NewPanel("MainPanel", DockStyle.Fill);
            Controls.Add(MainPanel);
        }

        protected static Panel NewPanel(string pName, DockStyle pDock)
        {
            Panel panel = new Panel();
            panel.Name = pName;
            panel.Dock = pDock;
            return panel;
        }

        public bool ShowFormStateMenu { get; set; }
        public bool ShowSettingsBtn { get; set; }

        // Mono measures its font wider (7/6 here) and scales the controls by it, but keeps a SplitContainer's
        // SplitterDistance: a fixed first panel is widened by the same factor when the window loads.
        private float mScaleWidth = 1;

        protected override void ScaleControl(SizeF factor, BoundsSpecified specified)
        {
            mScaleWidth *= factor.Width;
            base.ScaleControl(factor, specified);
        }

        protected override void OnLoad(EventArgs e)
        {
            WidenFixedPanels(this);
            base.OnLoad(e);
        }

        private void WidenFixedPanels(Control pParent)
        {
            foreach (Control control in pParent.Controls)
            {
                SplitContainer split = control as SplitContainer;
                if (split != null && split.FixedPanel == FixedPanel.Panel1 && split.Orientation == Orientation.Vertical)
                    split.SplitterDistance = (int)Math.Round(split.SplitterDistance * mScaleWidth);
                WidenFixedPanels(control);
            }
        }
    }

    /// <summary>
    /// Panels shared by the dialogs and browsers: DataPanel fills the window above FunctionPanel,
    /// whose right side holds ButtonsPanel with the buttons. FilterPanel (above FunctionPanel)
    /// and SelectPanel (at the top) are the browser's.
    /// </summary>
    public class PanelForm : BaseForm
    {
        protected Panel DataPanel;
        protected Panel FunctionPanel;
        protected Panel FunctionSeparatorPanel;
        protected Panel ButtonsPanel;

        public PanelForm()
        {
            FunctionPanel = NewPanel("FunctionPanel", DockStyle.Bottom);
            FunctionPanel.Height = 39;
            FunctionSeparatorPanel = NewPanel("FunctionSeparatorPanel", DockStyle.Top);
            FunctionSeparatorPanel.Height = 1;
            FunctionSeparatorPanel.BackColor = SystemColors.ControlDark;
            ButtonsPanel = NewPanel("ButtonsPanel", DockStyle.Right);
            ButtonsPanel.Width = 187;
            DataPanel = NewPanel("DataPanel", DockStyle.Fill);
            FunctionPanel.Controls.Add(ButtonsPanel);
            FunctionPanel.Controls.Add(FunctionSeparatorPanel);
            MainPanel.Controls.Add(DataPanel);
            MainPanel.Controls.Add(FunctionPanel);
            StartPosition = FormStartPosition.CenterParent;
        }

        protected Button AddButton(string pText, int pIndex, EventHandler pClick)
        {
            Button button = new Button();
            button.Text = pText;
            button.Size = new Size(58, 25);
            button.Location = new Point(4 + pIndex * 62, 7);
            button.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            button.Click += pClick;
            ButtonsPanel.Controls.Add(button);
            return button;
        }
    }

    /// <summary>
    /// Edit dialog. OK runs OnPreValidate (an InvalidValueException refuses it and shows its
    /// message), then AcceptChanges when HasChanges; Cancel runs RejectChanges; Stop rejects
    /// too and answers Abort, which ends a walk over several records.
    /// </summary>
    public class DialogBase : PanelForm
    {
        private Button OkBtn;
        private Button CancelBtn;
        private Button StopBtn;

        public DialogBase()
        {
            OkBtn = AddButton("OK", 0, OkBtn_Click);
            CancelBtn = AddButton("Mégse", 1, CancelBtn_Click);
            StopBtn = AddButton("Leállít", 2, StopBtn_Click);
            AcceptButton = OkBtn;
            CancelButton = CancelBtn;
            // Mégse and Leállít work while a field refuses its text (Mono validates unless the whole path to the button skips it).
            CancelBtn.CausesValidation = false;
            StopBtn.CausesValidation = false;
            ButtonsPanel.CausesValidation = false;
            FunctionPanel.CausesValidation = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
        }

        protected virtual void OnPreValidate()
        {
        }

        protected virtual void AcceptChanges()
        {
        }

        protected virtual void RejectChanges()
        {
        }

        protected virtual bool HasChanges()
        {
            return true;
        }

        private void OkBtn_Click(object sender, EventArgs e)
        {
            if (!ValidateChildren())
            {
                CMessageBox.Warning(this, CMessageBox.MsgErrValue);
                return;
            }
            try
            {
                OnPreValidate();
                if (!HasChanges())
                {
                    DialogResult = DialogResult.Cancel;
                    return;
                }
                AcceptChanges();
            }
            catch (InvalidValueException ex)
            {
                CMessageBox.Warning(this, ex.Message);
                return;
            }
            catch (Exception ex)
            {
                CMessageBox.Error(this, "A módosítások nem menthetők!", ex);
                return;
            }
            DialogResult = DialogResult.OK;
        }

        private void CancelBtn_Click(object sender, EventArgs e)
        {
            RejectChanges();
            DialogResult = DialogResult.Cancel;
        }

        private void StopBtn_Click(object sender, EventArgs e)
        {
            RejectChanges();
            DialogResult = DialogResult.Abort;
        }
    }

    /// <summary>
    /// Record browser. OK (shown when opened as a dialog) chooses the current record.
    /// </summary>
    public class BrowserBase : PanelForm
    {
        protected Panel FilterPanel;
        protected Panel SelectPanel;
        protected Button OkBtn;
        private Button CloseBtn;
        private System.Windows.Forms.Label InfoLabel;
        private CBrowserGrid mInfoGrid;
        private SqlConnection mConnection;

        public BrowserBase()
        {
            FilterPanel = NewPanel("FilterPanel", DockStyle.Bottom);
            FilterPanel.Height = 1;
            SelectPanel = NewPanel("SelectPanel", DockStyle.Top);
            SelectPanel.Height = 1;
            MainPanel.Controls.Add(FilterPanel);
            MainPanel.Controls.Add(SelectPanel);
            // Docking runs from the last child to the first: FunctionPanel and FilterPanel at the
            // bottom, SelectPanel at the top, DataPanel fills the rest.
            MainPanel.Controls.SetChildIndex(SelectPanel, 1);
            MainPanel.Controls.SetChildIndex(FunctionPanel, 3);
            OkBtn = AddButton("OK", 1, OkBtn_Click);
            CloseBtn = AddButton("Bezár", 2, CloseBtn_Click);
            InfoLabel = new System.Windows.Forms.Label();
            InfoLabel.Dock = DockStyle.Fill;
            InfoLabel.TextAlign = ContentAlignment.MiddleLeft;
            FunctionPanel.Controls.Add(InfoLabel);
            InfoLabel.BringToFront();
        }

        public bool ShowInfoLabel
        {
            get { return InfoLabel.Visible; }
            set { InfoLabel.Visible = value; }
        }

        /// <summary>
        /// The browser's own connection, from ConnectionManager.
        /// </summary>
        public SqlConnection Connection
        {
            get
            {
                if (mConnection == null) mConnection = ConnectionManager.GetSqlConnection();
                return mConnection;
            }
        }

        protected override void OnLoad(EventArgs e)
        {
            OkBtn.Visible = Modal;
            AcceptButton = Modal ? OkBtn : null;
            CancelButton = CloseBtn;
            mInfoGrid = FindGrid(DataPanel);
            if (mInfoGrid != null)
            {
                mInfoGrid.CurrentCellChanged += InfoGrid_Changed;
                mInfoGrid.RowsAdded += InfoGrid_Changed;
                mInfoGrid.RowsRemoved += InfoGrid_Changed;
                InfoGrid_Changed(mInfoGrid, EventArgs.Empty);
            }
            base.OnLoad(e);
        }

        private static CBrowserGrid FindGrid(Control pParent)
        {
            foreach (Control control in pParent.Controls)
            {
                CBrowserGrid grid = control as CBrowserGrid ?? FindGrid(control);
                if (grid != null) return grid;
            }
            return null;
        }

        private void InfoGrid_Changed(object sender, EventArgs e)
        {
            int current = mInfoGrid.CurrentRow == null ? 0 : mInfoGrid.CurrentRow.Index + 1;
            InfoLabel.Text = "  " + current + " / " + mInfoGrid.RowCount + " tétel";
        }

        protected virtual void OkBtn_Click(object sender, EventArgs e)
        {
            if (Modal) DialogResult = DialogResult.OK;
            else Close();
        }

        private void CloseBtn_Click(object sender, EventArgs e)
        {
            if (Modal) DialogResult = DialogResult.Cancel;
            else Close();
        }

        protected bool ConfirmRecDelete(string pRecInfo)
        {
            return CMessageBox.Show(this, pRecInfo + Environment.NewLine + Environment.NewLine + "A kiválasztott tétel törlése indulhat?",
                "Tétel törlése", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, string.Empty) == DialogResult.Yes;
        }

        protected void ShowRecDeleteResult(RecResults pResult, string pRecInfo)
        {
            if (pResult == RecResults.Deleted)
                CMessageBox.Information(this, "A tétel törölve." + Environment.NewLine + Environment.NewLine + pRecInfo);
        }
    }
}
