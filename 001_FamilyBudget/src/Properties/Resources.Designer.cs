namespace FamilyBudget.Properties
{
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), global::System.Diagnostics.DebuggerNonUserCodeAttribute(), global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources()
        {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (object.ReferenceEquals(resourceMan, null))
                {
                    global::System.Resources.ResourceManager manager = new global::System.Resources.ResourceManager("FamilyBudget.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = manager;
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture
        {
            get
            {
                return resourceCulture;
            }
            set
            {
                resourceCulture = value;
            }
        }

        internal static global::System.Drawing.Bitmap _in
        {
            get
            {
                object obj = ResourceManager.GetObject("in", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap calendar
        {
            get
            {
                object obj = ResourceManager.GetObject("calendar", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap cancel
        {
            get
            {
                object obj = ResourceManager.GetObject("cancel", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap change
        {
            get
            {
                object obj = ResourceManager.GetObject("change", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap change_color
        {
            get
            {
                object obj = ResourceManager.GetObject("change_color", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap change_color1
        {
            get
            {
                object obj = ResourceManager.GetObject("change_color1", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap talravel_logo_small
        {
            get
            {
                object obj = ResourceManager.GetObject("talravel_logo_small", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap delete
        {
            get
            {
                object obj = ResourceManager.GetObject("delete", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap dm_act
        {
            get
            {
                object obj = ResourceManager.GetObject("dm_act", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap dm_last
        {
            get
            {
                object obj = ResourceManager.GetObject("dm_last", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap doc_data
        {
            get
            {
                object obj = ResourceManager.GetObject("doc_data", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap Doc_Lock
        {
            get
            {
                object obj = ResourceManager.GetObject("Doc-Lock", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap down
        {
            get
            {
                object obj = ResourceManager.GetObject("down", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap dq_act
        {
            get
            {
                object obj = ResourceManager.GetObject("dq_act", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap dq_last
        {
            get
            {
                object obj = ResourceManager.GetObject("dq_last", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap dy_act
        {
            get
            {
                object obj = ResourceManager.GetObject("dy_act", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap dy_last
        {
            get
            {
                object obj = ResourceManager.GetObject("dy_last", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap end_of_program
        {
            get
            {
                object obj = ResourceManager.GetObject("end_of_program", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap gear
        {
            get
            {
                object obj = ResourceManager.GetObject("gear", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap help2
        {
            get
            {
                object obj = ResourceManager.GetObject("help2", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap home
        {
            get
            {
                object obj = ResourceManager.GetObject("home", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap import
        {
            get
            {
                object obj = ResourceManager.GetObject("import", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap info
        {
            get
            {
                object obj = ResourceManager.GetObject("info", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap maintenance
        {
            get
            {
                object obj = ResourceManager.GetObject("maintenance", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap modify_mode
        {
            get
            {
                object obj = ResourceManager.GetObject("modify_mode", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap Ok
        {
            get
            {
                object obj = ResourceManager.GetObject("Ok", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap open
        {
            get
            {
                object obj = ResourceManager.GetObject("open", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap pdf
        {
            get
            {
                object obj = ResourceManager.GetObject("pdf", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap pie_chart
        {
            get
            {
                object obj = ResourceManager.GetObject("pie_chart", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap rec_del
        {
            get
            {
                object obj = ResourceManager.GetObject("rec_del", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap rec_save
        {
            get
            {
                object obj = ResourceManager.GetObject("rec_save", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap repayment
        {
            get
            {
                object obj = ResourceManager.GetObject("repayment", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap splash
        {
            get
            {
                object obj = ResourceManager.GetObject("splash", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap Summary
        {
            get
            {
                object obj = ResourceManager.GetObject("Summary", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap unaccounted
        {
            get
            {
                object obj = ResourceManager.GetObject("unaccounted", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap up
        {
            get
            {
                object obj = ResourceManager.GetObject("up", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }

        internal static global::System.Drawing.Bitmap version_icon
        {
            get
            {
                object obj = ResourceManager.GetObject("version_icon", resourceCulture);
                return (global::System.Drawing.Bitmap) obj;
            }
        }
    }
}
