namespace JalvoZa.Res_MainWindow
{
    [System.Diagnostics.DebuggerNonUserCode()]
    [System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Res_INavigationCote
    {
        private static System.Globalization.CultureInfo resourceCulture;
        private static System.Resources.ResourceManager resourceMan;

        internal Res_INavigationCote()
        {
        }

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static System.Globalization.CultureInfo Culture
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

        [System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (object.ReferenceEquals(resourceMan, null))
                {
                    System.Resources.ResourceManager temp = resourceMan = new System.Resources.ResourceManager("JalvoZa.Res_MainWindow.Res_INavigationCote", typeof(Res_INavigationCote).Assembly);
                }
                return resourceMan;
            }
        }

        internal static string Res_btn_NClearUp
        {
            get
            {
                return ResourceManager.GetString("Res_btn_NClearUp", resourceCulture);
            }
        }

        internal static string Res_btn_NDataColledtorSet
        {
            get
            {
                return ResourceManager.GetString("Res_btn_NDataColledtorSet", resourceCulture);
            }
        }

        internal static string Res_btn_NHelp
        {
            get
            {
                return ResourceManager.GetString("Res_btn_NHelp", resourceCulture);
            }
        }

        internal static string Res_btn_NMinitypeDataMeterSet
        {
            get
            {
                return ResourceManager.GetString("Res_btn_NMinitypeDataMeterSet", resourceCulture);
            }
        }

        internal static string Res_btn_NOptionSet
        {
            get
            {
                return ResourceManager.GetString("Res_btn_NOptionSet", resourceCulture);
            }
        }

        internal static string Res_btn_NSDCordSet
        {
            get
            {
                return ResourceManager.GetString("Res_btn_NSDCordSet", resourceCulture);
            }
        }

        internal static string Res_btn_NSeeData
        {
            get
            {
                return ResourceManager.GetString("Res_btn_NSeeData", resourceCulture);
            }
        }

        internal static string Res_grp1
        {
            get
            {
                return ResourceManager.GetString("Res_grp1", resourceCulture);
            }
        }

        internal static string Res_grp2
        {
            get
            {
                return ResourceManager.GetString("Res_grp2", resourceCulture);
            }
        }
    }
}
