#pragma warning disable 1591

namespace JalvoZa.Res_SDCardSet {
    
    
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class Res_ISDCardSetEdit {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_ISDCardSetEdit() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetEdit", typeof(Res_ISDCardSetEdit).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの
        ///   現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string Res_btnAdd {
            get {
                return ResourceManager.GetString("Res_btnAdd", resourceCulture);
            }
        }
        
        internal static string Res_btnCanel {
            get {
                return ResourceManager.GetString("Res_btnCanel", resourceCulture);
            }
        }
        
        internal static string Res_btnOpen {
            get {
                return ResourceManager.GetString("Res_btnOpen", resourceCulture);
            }
        }
        
        internal static string Res_btnSave {
            get {
                return ResourceManager.GetString("Res_btnSave", resourceCulture);
            }
        }
        
        internal static string Res_btnSet {
            get {
                return ResourceManager.GetString("Res_btnSet", resourceCulture);
            }
        }
        
        internal static string Res_btnUpdata {
            get {
                return ResourceManager.GetString("Res_btnUpdata", resourceCulture);
            }
        }
        
        internal static string Res_chb {
            get {
                return ResourceManager.GetString("Res_chb", resourceCulture);
            }
        }
        
        internal static string Res_ChkTime {
            get {
                return ResourceManager.GetString("Res_ChkTime", resourceCulture);
            }
        }
        
        internal static string Res_Format {
            get {
                return ResourceManager.GetString("Res_Format", resourceCulture);
            }
        }
        
        internal static string Res_grb2 {
            get {
                return ResourceManager.GetString("Res_grb2", resourceCulture);
            }
        }
        
        internal static string Res_grp6 {
            get {
                return ResourceManager.GetString("Res_grp6", resourceCulture);
            }
        }
        
        internal static string Res_grpCH1 {
            get {
                return ResourceManager.GetString("Res_grpCH1", resourceCulture);
            }
        }
        
        internal static string Res_grpCH2 {
            get {
                return ResourceManager.GetString("Res_grpCH2", resourceCulture);
            }
        }
        
        internal static string Res_Header1 {
            get {
                return ResourceManager.GetString("Res_Header1", resourceCulture);
            }
        }
        
        internal static string Res_Header2 {
            get {
                return ResourceManager.GetString("Res_Header2", resourceCulture);
            }
        }
        
        internal static string Res_Header3 {
            get {
                return ResourceManager.GetString("Res_Header3", resourceCulture);
            }
        }
        
        internal static string Res_Init1 {
            get {
                return ResourceManager.GetString("Res_Init1", resourceCulture);
            }
        }
        
        internal static string Res_Init2 {
            get {
                return ResourceManager.GetString("Res_Init2", resourceCulture);
            }
        }
        
        internal static string Res_Init21 {
            get {
                return ResourceManager.GetString("Res_Init21", resourceCulture);
            }
        }
        
        internal static string Res_Init3 {
            get {
                return ResourceManager.GetString("Res_Init3", resourceCulture);
            }
        }
        
        internal static string Res_Init4 {
            get {
                return ResourceManager.GetString("Res_Init4", resourceCulture);
            }
        }
        
        internal static string Res_Init5 {
            get {
                return ResourceManager.GetString("Res_Init5", resourceCulture);
            }
        }
        
        internal static string Res_Init51 {
            get {
                return ResourceManager.GetString("Res_Init51", resourceCulture);
            }
        }
        
        internal static string Res_Init6 {
            get {
                return ResourceManager.GetString("Res_Init6", resourceCulture);
            }
        }
        
        internal static string Res_Init7 {
            get {
                return ResourceManager.GetString("Res_Init7", resourceCulture);
            }
        }
        
        internal static string Res_lbel3 {
            get {
                return ResourceManager.GetString("Res_lbel3", resourceCulture);
            }
        }
        
        internal static string Res_lbl1 {
            get {
                return ResourceManager.GetString("Res_lbl1", resourceCulture);
            }
        }
        
        internal static string Res_lbl2 {
            get {
                return ResourceManager.GetString("Res_lbl2", resourceCulture);
            }
        }
        
        internal static string Res_lbl22 {
            get {
                return ResourceManager.GetString("Res_lbl22", resourceCulture);
            }
        }
        
        internal static string Res_lbl23 {
            get {
                return ResourceManager.GetString("Res_lbl23", resourceCulture);
            }
        }
        
        internal static string Res_lbl3 {
            get {
                return ResourceManager.GetString("Res_lbl3", resourceCulture);
            }
        }
        
        internal static string Res_lbl4 {
            get {
                return ResourceManager.GetString("Res_lbl4", resourceCulture);
            }
        }
        
        internal static string Res_lbl6 {
            get {
                return ResourceManager.GetString("Res_lbl6", resourceCulture);
            }
        }
        
        internal static string Res_lbl7 {
            get {
                return ResourceManager.GetString("Res_lbl7", resourceCulture);
            }
        }
        
        internal static string Res_lbl8 {
            get {
                return ResourceManager.GetString("Res_lbl8", resourceCulture);
            }
        }
        
        internal static string Res_lbl9 {
            get {
                return ResourceManager.GetString("Res_lbl9", resourceCulture);
            }
        }
        
        internal static string Res_lblComment {
            get {
                return ResourceManager.GetString("Res_lblComment", resourceCulture);
            }
        }
        
        internal static string Res_lblMeter {
            get {
                return ResourceManager.GetString("Res_lblMeter", resourceCulture);
            }
        }
        
        internal static string Res_ModeName1 {
            get {
                return ResourceManager.GetString("Res_ModeName1", resourceCulture);
            }
        }
        
        internal static string Res_ModeName2 {
            get {
                return ResourceManager.GetString("Res_ModeName2", resourceCulture);
            }
        }
        
        internal static string Res_ModeName3 {
            get {
                return ResourceManager.GetString("Res_ModeName3", resourceCulture);
            }
        }
        
        internal static string Res_ModeName4 {
            get {
                return ResourceManager.GetString("Res_ModeName4", resourceCulture);
            }
        }
        
        internal static string Res_ModeName5 {
            get {
                return ResourceManager.GetString("Res_ModeName5", resourceCulture);
            }
        }
        
        internal static string Res_ModeName6 {
            get {
                return ResourceManager.GetString("Res_ModeName6", resourceCulture);
            }
        }
        
        internal static string Res_ModeName7 {
            get {
                return ResourceManager.GetString("Res_ModeName7", resourceCulture);
            }
        }
        
        internal static string Res_ModeName8 {
            get {
                return ResourceManager.GetString("Res_ModeName8", resourceCulture);
            }
        }
        
        internal static string Res_ModeName9 {
            get {
                return ResourceManager.GetString("Res_ModeName9", resourceCulture);
            }
        }
        
        internal static string Res_openTile {
            get {
                return ResourceManager.GetString("Res_openTile", resourceCulture);
            }
        }
        
        internal static string Res_saveTile {
            get {
                return ResourceManager.GetString("Res_saveTile", resourceCulture);
            }
        }
        
        internal static string Res_tab1 {
            get {
                return ResourceManager.GetString("Res_tab1", resourceCulture);
            }
        }
        
        internal static string Res_tab2 {
            get {
                return ResourceManager.GetString("Res_tab2", resourceCulture);
            }
        }
        
        internal static string Res_Unit {
            get {
                return ResourceManager.GetString("Res_Unit", resourceCulture);
            }
        }
        
        internal static string Res_Use {
            get {
                return ResourceManager.GetString("Res_Use", resourceCulture);
            }
        }
    }
}
