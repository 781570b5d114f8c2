namespace JalvoZa.Res_ClearUp
{
    [System.Diagnostics.DebuggerNonUserCode()]
    [System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Res_ClearUpMove
    {
        private static System.Globalization.CultureInfo resourceCulture;
        private static System.Resources.ResourceManager resourceMan;

        internal Res_ClearUpMove()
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
                    System.Resources.ResourceManager temp = resourceMan = new System.Resources.ResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpMove", typeof(Res_ClearUpMove).Assembly);
                }
                return resourceMan;
            }
        }

        internal static string Res_btnMoveCancelSelectAll
        {
            get
            {
                return ResourceManager.GetString("Res_btnMoveCancelSelectAll", resourceCulture);
            }
        }

        internal static string Res_grpGroupBox2
        {
            get
            {
                return ResourceManager.GetString("Res_grpGroupBox2", resourceCulture);
            }
        }

        internal static string Res_grpGroupBox3
        {
            get
            {
                return ResourceManager.GetString("Res_grpGroupBox3", resourceCulture);
            }
        }

        internal static string Res_lbl1
        {
            get
            {
                return ResourceManager.GetString("Res_lbl1", resourceCulture);
            }
        }

        internal static string Res_lbl2
        {
            get
            {
                return ResourceManager.GetString("Res_lbl2", resourceCulture);
            }
        }

        internal static string Res_lbl3
        {
            get
            {
                return ResourceManager.GetString("Res_lbl3", resourceCulture);
            }
        }

        internal static string Res_lbl4
        {
            get
            {
                return ResourceManager.GetString("Res_lbl4", resourceCulture);
            }
        }

        internal static string Res_lbl5
        {
            get
            {
                return ResourceManager.GetString("Res_lbl5", resourceCulture);
            }
        }

        internal static string Res_lbl6
        {
            get
            {
                return ResourceManager.GetString("Res_lbl6", resourceCulture);
            }
        }

        internal static string Res_lblMoveSelectFileNumbers
        {
            get
            {
                return ResourceManager.GetString("Res_lblMoveSelectFileNumbers", resourceCulture);
            }
        }

        internal static string Res_str1
        {
            get
            {
                return ResourceManager.GetString("Res_str1", resourceCulture);
            }
        }

        internal static string Res_str2
        {
            get
            {
                return ResourceManager.GetString("Res_str2", resourceCulture);
            }
        }

        internal static string Res_str3
        {
            get
            {
                return ResourceManager.GetString("Res_str3", resourceCulture);
            }
        }

        internal static string Res_str4
        {
            get
            {
                return ResourceManager.GetString("Res_str4", resourceCulture);
            }
        }

        internal static string Res_strBack
        {
            get
            {
                return ResourceManager.GetString("Res_strBack", resourceCulture);
            }
        }
    }
}
