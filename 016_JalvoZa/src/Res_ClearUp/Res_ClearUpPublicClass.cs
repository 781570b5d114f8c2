namespace JalvoZa.Res_ClearUp
{
    [System.Diagnostics.DebuggerNonUserCode()]
    [System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Res_ClearUpPublicClass
    {
        private static System.Globalization.CultureInfo resourceCulture;
        private static System.Resources.ResourceManager resourceMan;

        internal Res_ClearUpPublicClass()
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
                    System.Resources.ResourceManager temp = resourceMan = new System.Resources.ResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpPublicClass", typeof(Res_ClearUpPublicClass).Assembly);
                }
                return resourceMan;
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

        internal static string Res_strDgvColumnsBegin
        {
            get
            {
                return ResourceManager.GetString("Res_strDgvColumnsBegin", resourceCulture);
            }
        }

        internal static string Res_strDgvColumnsEnd
        {
            get
            {
                return ResourceManager.GetString("Res_strDgvColumnsEnd", resourceCulture);
            }
        }

        internal static string Res_strDgvColumnsModel
        {
            get
            {
                return ResourceManager.GetString("Res_strDgvColumnsModel", resourceCulture);
            }
        }

        internal static string Res_strDgvColumnsTime
        {
            get
            {
                return ResourceManager.GetString("Res_strDgvColumnsTime", resourceCulture);
            }
        }

        internal static string Res_strTitle
        {
            get
            {
                return ResourceManager.GetString("Res_strTitle", resourceCulture);
            }
        }
    }
}
