namespace JalvoZa.Res_SDCardSet
{
    [System.Diagnostics.DebuggerNonUserCode()]
    [System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Res_ISDCardSetCH
    {
        private static System.Globalization.CultureInfo resourceCulture;
        private static System.Resources.ResourceManager resourceMan;

        internal Res_ISDCardSetCH()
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
                    System.Resources.ResourceManager temp = resourceMan = new System.Resources.ResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetCH", typeof(Res_ISDCardSetCH).Assembly);
                }
                return resourceMan;
            }
        }

        internal static string Res_btnEdi
        {
            get
            {
                return ResourceManager.GetString("Res_btnEdi", resourceCulture);
            }
        }

        internal static string Res_lbl211
        {
            get
            {
                return ResourceManager.GetString("Res_lbl211", resourceCulture);
            }
        }

        internal static string Res_lbl212
        {
            get
            {
                return ResourceManager.GetString("Res_lbl212", resourceCulture);
            }
        }

        internal static string Res_lbl213
        {
            get
            {
                return ResourceManager.GetString("Res_lbl213", resourceCulture);
            }
        }

        internal static string Res_lbl216
        {
            get
            {
                return ResourceManager.GetString("Res_lbl216", resourceCulture);
            }
        }

        internal static string Res_lbl21AlamOutPut
        {
            get
            {
                return ResourceManager.GetString("Res_lbl21AlamOutPut", resourceCulture);
            }
        }

        internal static string Res_lbl4X1
        {
            get
            {
                return ResourceManager.GetString("Res_lbl4X1", resourceCulture);
            }
        }

        internal static string Res_lbl511
        {
            get
            {
                return ResourceManager.GetString("Res_lbl511", resourceCulture);
            }
        }

        internal static string Res_lblX11
        {
            get
            {
                return ResourceManager.GetString("Res_lblX11", resourceCulture);
            }
        }

        internal static string Res_lblX12
        {
            get
            {
                return ResourceManager.GetString("Res_lblX12", resourceCulture);
            }
        }

        internal static string Res_lblX1AlamOutPut
        {
            get
            {
                return ResourceManager.GetString("Res_lblX1AlamOutPut", resourceCulture);
            }
        }
    }
}
