namespace JalvoZa.Res_SDCardRead {
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    public class Res_AppintFile {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_AppintFile() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_SDCardRead.Res_AppintFile", typeof(Res_AppintFile).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string Res_btnBTMainForm {
            get {
                return ResourceManager.GetString("Res_btnBTMainForm", resourceCulture);
            }
        }
        
        public static string Res_btnNextForm {
            get {
                return ResourceManager.GetString("Res_btnNextForm", resourceCulture);
            }
        }
        
        public static string Res_btnOpenFolder {
            get {
                return ResourceManager.GetString("Res_btnOpenFolder", resourceCulture);
            }
        }
        
        public static string Res_chkControlEffect {
            get {
                return ResourceManager.GetString("Res_chkControlEffect", resourceCulture);
            }
        }
        
        public static string Res_lblDescribe1 {
            get {
                return ResourceManager.GetString("Res_lblDescribe1", resourceCulture);
            }
        }
        
        public static string Res_lblDescribe2 {
            get {
                return ResourceManager.GetString("Res_lblDescribe2", resourceCulture);
            }
        }
        
        public static string Res_lblDescribe3 {
            get {
                return ResourceManager.GetString("Res_lblDescribe3", resourceCulture);
            }
        }
        
        public static string Res_lblDescribe4 {
            get {
                return ResourceManager.GetString("Res_lblDescribe4", resourceCulture);
            }
        }
        
        public static string Res_lblDescribe5 {
            get {
                return ResourceManager.GetString("Res_lblDescribe5", resourceCulture);
            }
        }
        
        public static string Res_lblDescribe6 {
            get {
                return ResourceManager.GetString("Res_lblDescribe6", resourceCulture);
            }
        }
    }
}
