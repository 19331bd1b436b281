// Stand-in for the vendor's library (Cobra.Context, Cobra.Profile, Cobra.Conto.Login): start-up with splash, user and settings.
using System;
using System.Configuration;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;

namespace Cobra.Context
{
    /// <summary>
    /// Splash window of a program. The derived splash sets ReadyEvent when it is fully shown;
    /// DoUpdateStatus shows StatusInfo.
    /// </summary>
    public class SplashBase : Form
    {
        protected ManualResetEvent ReadyEvent = new ManualResetEvent(false);

        protected string StatusInfo { get; private set; }

        protected virtual void DoUpdateStatus()
        {
        }

        internal bool IsReady
        {
            get { return ReadyEvent.WaitOne(0); }
        }

        internal void SetStatus(string pStatus)
        {
            StatusInfo = pStatus;
            DoUpdateStatus();
        }
    }

    /// <summary>
    /// Shows the program's splash (the SplashBase class in the program's assembly) until it is
    /// ready, closes it, then shows the main form; the loop ends when the main form closes.
    /// </summary>
    public class CApplicationContext : ApplicationContext
    {
        private readonly Form mMainForm;
        private SplashBase mSplash;
        private System.Windows.Forms.Timer mReadyTimer;

        public CApplicationContext(Form mainForm)
        {
            mMainForm = mainForm;
            Type splashType = null;
            foreach (Type type in (Assembly.GetEntryAssembly() ?? mainForm.GetType().Assembly).GetTypes())
            {
                if (type.IsSubclassOf(typeof(SplashBase)) && !type.IsAbstract) splashType = type;
            }
            if (splashType == null)
            {
                ShowMainForm();
                return;
            }
            mSplash = (SplashBase)Activator.CreateInstance(splashType);
            mSplash.Show();
            mReadyTimer = new System.Windows.Forms.Timer();
            mReadyTimer.Interval = 50;
            mReadyTimer.Tick += ReadyTimer_Tick;
            mReadyTimer.Start();
        }

        /// <summary>
        /// The error log beside the program.
        /// </summary>
        public static string LogFileName
        {
            get { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorLog.txt"); }
        }

        private void ReadyTimer_Tick(object sender, EventArgs e)
        {
            if (!mSplash.IsReady) return;
            mReadyTimer.Stop();
            mReadyTimer.Dispose();
            mSplash.SetStatus("Program betöltése...");
            mSplash.Refresh();
            mSplash.FormClosed += (s, e) => ShowMainForm();
            mSplash.Close();
        }

        private void ShowMainForm()
        {
            MainForm = mMainForm;
            mMainForm.Show();
        }
    }
}

namespace Cobra.Profile
{
    public static class UserConfig
    {
        /// <summary>
        /// The appSettings entry Cobra.ShowSplash; true unless it says false.
        /// </summary>
        public static bool ShowSplash
        {
            get
            {
                bool show;
                return !bool.TryParse(ConfigurationManager.AppSettings["Cobra.ShowSplash"], out show) || show;
            }
        }
    }
}

namespace Cobra.Conto.Login
{
    /// <summary>
    /// The signed-in user; the stand-in has no login of its own, so it is the operating system's user.
    /// </summary>
    public static class ContoUser
    {
        public static int Id
        {
            get { return 0; }
        }

        public static string FullName
        {
            get { return Environment.UserName; }
        }
    }
}
