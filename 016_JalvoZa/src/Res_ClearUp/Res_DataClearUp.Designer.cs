namespace JalvoZa.Res_ClearUp {
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    class Res_DataClearUp {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_DataClearUp() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_ClearUp.Res_DataClearUp", typeof(Res_DataClearUp).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        internal static string Res_strBegin {
            get {
                return ResourceManager.GetString("Res_strBegin", resourceCulture);
            }
        }
        
        internal static string Res_strCH1 {
            get {
                return ResourceManager.GetString("Res_strCH1", resourceCulture);
            }
        }
        
        internal static string Res_strCH1U {
            get {
                return ResourceManager.GetString("Res_strCH1U", resourceCulture);
            }
        }
        
        internal static string Res_strCH2 {
            get {
                return ResourceManager.GetString("Res_strCH2", resourceCulture);
            }
        }
        
        internal static string Res_strCH2U {
            get {
                return ResourceManager.GetString("Res_strCH2U", resourceCulture);
            }
        }
        
        internal static string Res_strDay {
            get {
                return ResourceManager.GetString("Res_strDay", resourceCulture);
            }
        }
        
        internal static string Res_strEnd {
            get {
                return ResourceManager.GetString("Res_strEnd", resourceCulture);
            }
        }
        
        internal static string Res_strMin {
            get {
                return ResourceManager.GetString("Res_strMin", resourceCulture);
            }
        }
        
        internal static string Res_strModel {
            get {
                return ResourceManager.GetString("Res_strModel", resourceCulture);
            }
        }
        
        internal static string Res_strModels {
            get {
                return ResourceManager.GetString("Res_strModels", resourceCulture);
            }
        }
        
        internal static string Res_strSec {
            get {
                return ResourceManager.GetString("Res_strSec", resourceCulture);
            }
        }
        
        internal static string Res_strTime {
            get {
                return ResourceManager.GetString("Res_strTime", resourceCulture);
            }
        }
        
        internal static string Res_strTypeNumber {
            get {
                return ResourceManager.GetString("Res_strTypeNumber", resourceCulture);
            }
        }
    }
}
