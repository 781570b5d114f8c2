#pragma warning disable 1591

namespace JalvoZa.Res_ClearUp {
    
    
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    internal class Res_ClearUpSynthesize {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_ClearUpSynthesize() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_ClearUp.Res_ClearUpSynthesize", typeof(Res_ClearUpSynthesize).Assembly);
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
        
        internal static string Res_btnSynthesizeCancelSelectAll {
            get {
                return ResourceManager.GetString("Res_btnSynthesizeCancelSelectAll", resourceCulture);
            }
        }
        
        internal static string Res_btnSynthesizeReference {
            get {
                return ResourceManager.GetString("Res_btnSynthesizeReference", resourceCulture);
            }
        }
        
        internal static string Res_grpGroupBox2 {
            get {
                return ResourceManager.GetString("Res_grpGroupBox2", resourceCulture);
            }
        }
        
        internal static string Res_grpGroupBox3 {
            get {
                return ResourceManager.GetString("Res_grpGroupBox3", resourceCulture);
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
        
        internal static string Res_lblpSynthesizeSelectFileNumbers {
            get {
                return ResourceManager.GetString("Res_lblpSynthesizeSelectFileNumbers", resourceCulture);
            }
        }
        
        internal static string Res_str1 {
            get {
                return ResourceManager.GetString("Res_str1", resourceCulture);
            }
        }
        
        internal static string Res_str2 {
            get {
                return ResourceManager.GetString("Res_str2", resourceCulture);
            }
        }
        
        internal static string Res_str3 {
            get {
                return ResourceManager.GetString("Res_str3", resourceCulture);
            }
        }
        
        internal static string Res_strBack {
            get {
                return ResourceManager.GetString("Res_strBack", resourceCulture);
            }
        }
        
        internal static string Res_strTitle {
            get {
                return ResourceManager.GetString("Res_strTitle", resourceCulture);
            }
        }
    }
}
