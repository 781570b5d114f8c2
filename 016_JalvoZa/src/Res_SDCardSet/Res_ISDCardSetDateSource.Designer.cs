namespace JalvoZa.Res_SDCardSet {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder のクラスが
    // ResGen または Visual Studio のようなツールを使用して生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Res_ISDCardSetDateSource {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_ISDCardSetDateSource() {
        }
        
        /// <summary>
        ///   このクラスで使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetDateSource", typeof(Res_ISDCardSetDateSource).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースの現在のスレッドの CurrentUICulture
        ///   プロパティをオーバーライドします。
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
        
        internal static string Res_cbo1 {
            get {
                return ResourceManager.GetString("Res_cbo1", resourceCulture);
            }
        }
        
        internal static string Res_cbo10 {
            get {
                return ResourceManager.GetString("Res_cbo10", resourceCulture);
            }
        }
        
        internal static string Res_cbo11 {
            get {
                return ResourceManager.GetString("Res_cbo11", resourceCulture);
            }
        }
        
        internal static string Res_cbo12 {
            get {
                return ResourceManager.GetString("Res_cbo12", resourceCulture);
            }
        }
        
        internal static string Res_cbo13 {
            get {
                return ResourceManager.GetString("Res_cbo13", resourceCulture);
            }
        }
        
        internal static string Res_cbo14 {
            get {
                return ResourceManager.GetString("Res_cbo14", resourceCulture);
            }
        }
        
        internal static string Res_cbo15 {
            get {
                return ResourceManager.GetString("Res_cbo15", resourceCulture);
            }
        }
        
        internal static string Res_cbo2 {
            get {
                return ResourceManager.GetString("Res_cbo2", resourceCulture);
            }
        }
        
        internal static string Res_cbo3 {
            get {
                return ResourceManager.GetString("Res_cbo3", resourceCulture);
            }
        }
        
        internal static string Res_cbo4 {
            get {
                return ResourceManager.GetString("Res_cbo4", resourceCulture);
            }
        }
        
        internal static string Res_cbo5 {
            get {
                return ResourceManager.GetString("Res_cbo5", resourceCulture);
            }
        }
        
        internal static string Res_cbo6 {
            get {
                return ResourceManager.GetString("Res_cbo6", resourceCulture);
            }
        }
        
        internal static string Res_cbo7 {
            get {
                return ResourceManager.GetString("Res_cbo7", resourceCulture);
            }
        }
        
        internal static string Res_cbo8 {
            get {
                return ResourceManager.GetString("Res_cbo8", resourceCulture);
            }
        }
        
        internal static string Res_cbo9 {
            get {
                return ResourceManager.GetString("Res_cbo9", resourceCulture);
            }
        }
    }
}
