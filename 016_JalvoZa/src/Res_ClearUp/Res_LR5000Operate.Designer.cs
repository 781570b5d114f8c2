namespace JalvoZa.Res_ClearUp {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Res_LR5000Operate {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_LR5000Operate() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_ClearUp.Res_LR5000Operate", typeof(Res_LR5000Operate).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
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
        
        internal static string Res_str36355x {
            get {
                return ResourceManager.GetString("Res_str36355x", resourceCulture);
            }
        }
        
        internal static string Res_str3636 {
            get {
                return ResourceManager.GetString("Res_str3636", resourceCulture);
            }
        }
        
        internal static string Res_str3637 {
            get {
                return ResourceManager.GetString("Res_str3637", resourceCulture);
            }
        }
        
        internal static string Res_str3638 {
            get {
                return ResourceManager.GetString("Res_str3638", resourceCulture);
            }
        }
        
        internal static string Res_str3639 {
            get {
                return ResourceManager.GetString("Res_str3639", resourceCulture);
            }
        }
        
        internal static string Res_str363x {
            get {
                return ResourceManager.GetString("Res_str363x", resourceCulture);
            }
        }
        
        internal static string Res_str3640 {
            get {
                return ResourceManager.GetString("Res_str3640", resourceCulture);
            }
        }
        
        internal static string Res_str3645 {
            get {
                return ResourceManager.GetString("Res_str3645", resourceCulture);
            }
        }
        
        internal static string Res_str3670 {
            get {
                return ResourceManager.GetString("Res_str3670", resourceCulture);
            }
        }
        
        internal static string Res_str3671 {
            get {
                return ResourceManager.GetString("Res_str3671", resourceCulture);
            }
        }
        
        internal static string Res_str3672 {
            get {
                return ResourceManager.GetString("Res_str3672", resourceCulture);
            }
        }
        
        internal static string Res_str3673 {
            get {
                return ResourceManager.GetString("Res_str3673", resourceCulture);
            }
        }
        
        internal static string Res_str3674 {
            get {
                return ResourceManager.GetString("Res_str3674", resourceCulture);
            }
        }
        
        internal static string Res_strClockwise {
            get {
                return ResourceManager.GetString("Res_strClockwise", resourceCulture);
            }
        }
        
        internal static string Res_strLR5001 {
            get {
                return ResourceManager.GetString("Res_strLR5001", resourceCulture);
            }
        }
        
        internal static string Res_strLR5011 {
            get {
                return ResourceManager.GetString("Res_strLR5011", resourceCulture);
            }
        }
        
        internal static string Res_strLR5021 {
            get {
                return ResourceManager.GetString("Res_strLR5021", resourceCulture);
            }
        }
        
        internal static string Res_strLR5031 {
            get {
                return ResourceManager.GetString("Res_strLR5031", resourceCulture);
            }
        }
        
        internal static string Res_strLR5041 {
            get {
                return ResourceManager.GetString("Res_strLR5041", resourceCulture);
            }
        }
        
        internal static string Res_strLR5042 {
            get {
                return ResourceManager.GetString("Res_strLR5042", resourceCulture);
            }
        }
        
        internal static string Res_strLR5043 {
            get {
                return ResourceManager.GetString("Res_strLR5043", resourceCulture);
            }
        }
        
        internal static string Res_strLR5051 {
            get {
                return ResourceManager.GetString("Res_strLR5051", resourceCulture);
            }
        }
        
        internal static string Res_strLR5061 {
            get {
                return ResourceManager.GetString("Res_strLR5061", resourceCulture);
            }
        }
        
        internal static string Res_strStatistics {
            get {
                return ResourceManager.GetString("Res_strStatistics", resourceCulture);
            }
        }
    }
}
