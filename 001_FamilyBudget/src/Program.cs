/*
 * Starts the main BudgetDialog form, but only when no other process already holds the named mutex
 * "FamilyBudget"; otherwise Main returns at once without showing anything.
 */
using System;
using Cobra.Context;
using Cobra.Profile;
using System.Windows.Forms;
using Cobra.Util;
using System.Threading;

namespace FamilyBudget
{
    static class Program
    {
        #region IsSingleInstance
        /// <summary>
        /// Kept in a static field so the created mutex stays referenced, and thus open, for as long
        /// as the process runs.
        /// </summary>
        private static Mutex mx;
        private static bool IsSingleInstance()
        {
            try
            {
                // Succeeds only if another instance already created the mutex; any exception,
                // including the one for a missing mutex, is taken to mean no instance is running.
                Mutex.OpenExisting("FamilyBudget");

            }
            catch
            {
                mx = new Mutex(true, "FamilyBudget");
                return true;
            }
            return false;
        }
        #endregion
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        [STAThread]
        static void Main()
        {
            if (!IsSingleInstance())
                return;
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            BudgetDialog BudgetDialog = new BudgetDialog();
            // The form is run through the splash context; when ShowSplash is false, without it.
            if (UserConfig.ShowSplash)
            {
                CApplicationContext context = new CApplicationContext(BudgetDialog);
                Application.Run(context);
            }
            else
                Application.Run(BudgetDialog);
        }
    }
}
