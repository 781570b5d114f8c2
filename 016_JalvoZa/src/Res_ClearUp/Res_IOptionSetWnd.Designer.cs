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
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Res_IOptionSetWnd {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_IOptionSetWnd() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_ClearUp.Res_IOptionSetWnd", typeof(Res_IOptionSetWnd).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   現在のスレッドの CurrentUICulture プロパティをすべてについてオーバーライドします。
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
        
        internal static string FileName0 {
            get {
                return ResourceManager.GetString("FileName0", resourceCulture);
            }
        }
        
        internal static string FileName1 {
            get {
                return ResourceManager.GetString("FileName1", resourceCulture);
            }
        }
        
        internal static string FileName2 {
            get {
                return ResourceManager.GetString("FileName2", resourceCulture);
            }
        }
        
        internal static string FileName3 {
            get {
                return ResourceManager.GetString("FileName3", resourceCulture);
            }
        }
        
        internal static string FileName4 {
            get {
                return ResourceManager.GetString("FileName4", resourceCulture);
            }
        }
        
        internal static string FileName5 {
            get {
                return ResourceManager.GetString("FileName5", resourceCulture);
            }
        }
        
        internal static string FileName6 {
            get {
                return ResourceManager.GetString("FileName6", resourceCulture);
            }
        }
        
        internal static string FolderNameExample {
            get {
                return ResourceManager.GetString("FolderNameExample", resourceCulture);
            }
        }
        
        internal static string NameEnactment0 {
            get {
                return ResourceManager.GetString("NameEnactment0", resourceCulture);
            }
        }
        
        internal static string NameEnactment1 {
            get {
                return ResourceManager.GetString("NameEnactment1", resourceCulture);
            }
        }
        
        internal static string NameEnactment2 {
            get {
                return ResourceManager.GetString("NameEnactment2", resourceCulture);
            }
        }
        
        internal static string NameEnactment3 {
            get {
                return ResourceManager.GetString("NameEnactment3", resourceCulture);
            }
        }
        
        internal static string TemperatureHumidity {
            get {
                return ResourceManager.GetString("TemperatureHumidity", resourceCulture);
            }
        }
    }
}
