namespace JalvoZa.Res_DataCollectorSet {
    /// <summary>
    ///   指定した型などを検索するための、厳密に型指定されたリソース クラス。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Res_MDMSet {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_MDMSet() {
        }
        
        /// <summary>
        ///   このクラスで使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_DataCollectorSet.Res_MDMSet", typeof(Res_MDMSet).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   すべての参照で、現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        internal static string Res_btnCancelAll {
            get {
                return ResourceManager.GetString("Res_btnCancelAll", resourceCulture);
            }
        }
        
        internal static string Res_btnReadSetingOK {
            get {
                return ResourceManager.GetString("Res_btnReadSetingOK", resourceCulture);
            }
        }
        
        internal static string Res_btnSelectAll {
            get {
                return ResourceManager.GetString("Res_btnSelectAll", resourceCulture);
            }
        }
        
        internal static string Res_btnSetingCancel {
            get {
                return ResourceManager.GetString("Res_btnSetingCancel", resourceCulture);
            }
        }
        
        internal static string Res_chkBasic {
            get {
                return ResourceManager.GetString("Res_chkBasic", resourceCulture);
            }
        }
        
        internal static string Res_chkSDSaveMDM {
            get {
                return ResourceManager.GetString("Res_chkSDSaveMDM", resourceCulture);
            }
        }
        
        internal static string Res_gdvCH1Comment {
            get {
                return ResourceManager.GetString("Res_gdvCH1Comment", resourceCulture);
            }
        }
        
        internal static string Res_gdvCH2Comment {
            get {
                return ResourceManager.GetString("Res_gdvCH2Comment", resourceCulture);
            }
        }
        
        internal static string Res_gdvInterval {
            get {
                return ResourceManager.GetString("Res_gdvInterval", resourceCulture);
            }
        }
        
        internal static string Res_gdvKindName {
            get {
                return ResourceManager.GetString("Res_gdvKindName", resourceCulture);
            }
        }
        
        internal static string Res_gdvModuleComment {
            get {
                return ResourceManager.GetString("Res_gdvModuleComment", resourceCulture);
            }
        }
        
        internal static string Res_gdvRecMode {
            get {
                return ResourceManager.GetString("Res_gdvRecMode", resourceCulture);
            }
        }
        
        internal static string Res_gdvStartMethod {
            get {
                return ResourceManager.GetString("Res_gdvStartMethod", resourceCulture);
            }
        }
        
        internal static string Res_gdvStopMethod {
            get {
                return ResourceManager.GetString("Res_gdvStopMethod", resourceCulture);
            }
        }
        
        internal static string Res_grp2 {
            get {
                return ResourceManager.GetString("Res_grp2", resourceCulture);
            }
        }
        
        internal static string Res_grp3 {
            get {
                return ResourceManager.GetString("Res_grp3", resourceCulture);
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
        
        internal static string Res_lbl5 {
            get {
                return ResourceManager.GetString("Res_lbl5", resourceCulture);
            }
        }
        
        internal static string Res_title {
            get {
                return ResourceManager.GetString("Res_title", resourceCulture);
            }
        }
    }
}
