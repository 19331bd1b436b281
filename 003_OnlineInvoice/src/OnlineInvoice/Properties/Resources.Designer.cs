namespace OnlineInvoice.Properties
{
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;

        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                    resourceMan = new global::System.Resources.ResourceManager("OnlineInvoice.Properties.Resources", typeof(Resources).Assembly);
                return resourceMan;
            }
        }

        internal static global::System.Drawing.Bitmap send_nav
        {
            get { return (global::System.Drawing.Bitmap)ResourceManager.GetObject("send_nav"); }
        }

        internal static global::System.Drawing.Bitmap Kereses
        {
            get { return (global::System.Drawing.Bitmap)ResourceManager.GetObject("Kereses"); }
        }
    }
}
