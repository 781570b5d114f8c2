namespace JalvoZa.Res_MiniMachine {
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    public class Res_EquipmentModel {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_EquipmentModel() {
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_MiniMachine.Res_EquipmentModel", typeof(Res_EquipmentModel).Assembly);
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

        public static string Res_LR5001 {
            get {
                return ResourceManager.GetString("Res_LR5001", resourceCulture);
            }
        }
        
        public static string Res_LR5011 {
            get {
                return ResourceManager.GetString("Res_LR5011", resourceCulture);
            }
        }
        
        public static string Res_LR5021 {
            get {
                return ResourceManager.GetString("Res_LR5021", resourceCulture);
            }
        }
        
        public static string Res_LR5031 {
            get {
                return ResourceManager.GetString("Res_LR5031", resourceCulture);
            }
        }
        
        public static string Res_LR5041 {
            get {
                return ResourceManager.GetString("Res_LR5041", resourceCulture);
            }
        }
        
        public static string Res_LR5042 {
            get {
                return ResourceManager.GetString("Res_LR5042", resourceCulture);
            }
        }
        
        public static string Res_LR5043 {
            get {
                return ResourceManager.GetString("Res_LR5043", resourceCulture);
            }
        }
        
        public static string Res_LR5051 {
            get {
                return ResourceManager.GetString("Res_LR5051", resourceCulture);
            }
        }
        
        public static string Res_LR5061 {
            get {
                return ResourceManager.GetString("Res_LR5061", resourceCulture);
            }
        }
    }
}
