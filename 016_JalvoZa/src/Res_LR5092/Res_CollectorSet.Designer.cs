namespace JalvoZa.Res_LR5092 {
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
    internal class Res_CollectorSet {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_CollectorSet() {
        }
        
        /// <summary>
        ///   このクラスで使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_LR5092.Res_CollectorSet", typeof(Res_CollectorSet).Assembly);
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
        
        internal static string Res_01 {
            get {
                return ResourceManager.GetString("Res_01", resourceCulture);
            }
        }
        
        internal static string Res_11 {
            get {
                return ResourceManager.GetString("Res_11", resourceCulture);
            }
        }
        
        internal static string Res_21 {
            get {
                return ResourceManager.GetString("Res_21", resourceCulture);
            }
        }
        
        internal static string Res_31 {
            get {
                return ResourceManager.GetString("Res_31", resourceCulture);
            }
        }
        
        internal static string Res_41 {
            get {
                return ResourceManager.GetString("Res_41", resourceCulture);
            }
        }
        
        internal static string Res_42 {
            get {
                return ResourceManager.GetString("Res_42", resourceCulture);
            }
        }
        
        internal static string Res_43 {
            get {
                return ResourceManager.GetString("Res_43", resourceCulture);
            }
        }
        
        internal static string Res_51 {
            get {
                return ResourceManager.GetString("Res_51", resourceCulture);
            }
        }
        
        internal static string Res_61 {
            get {
                return ResourceManager.GetString("Res_61", resourceCulture);
            }
        }
        
        internal static string Res_Auto {
            get {
                return ResourceManager.GetString("Res_Auto", resourceCulture);
            }
        }
        
        internal static string Res_Day {
            get {
                return ResourceManager.GetString("Res_Day", resourceCulture);
            }
        }
        
        internal static string Res_Hour {
            get {
                return ResourceManager.GetString("Res_Hour", resourceCulture);
            }
        }
        
        internal static string Res_Min {
            get {
                return ResourceManager.GetString("Res_Min", resourceCulture);
            }
        }
        
        internal static string Res_NAuto {
            get {
                return ResourceManager.GetString("Res_NAuto", resourceCulture);
            }
        }
        
        internal static string Res_Num1 {
            get {
                return ResourceManager.GetString("Res_Num1", resourceCulture);
            }
        }
        
        internal static string Res_Num2 {
            get {
                return ResourceManager.GetString("Res_Num2", resourceCulture);
            }
        }
        
        internal static string Res_Num3 {
            get {
                return ResourceManager.GetString("Res_Num3", resourceCulture);
            }
        }
        
        internal static string Res_Num4 {
            get {
                return ResourceManager.GetString("Res_Num4", resourceCulture);
            }
        }
        
        internal static string Res_Num5 {
            get {
                return ResourceManager.GetString("Res_Num5", resourceCulture);
            }
        }
        
        internal static string Res_Num6 {
            get {
                return ResourceManager.GetString("Res_Num6", resourceCulture);
            }
        }
        
        internal static string Res_Num7 {
            get {
                return ResourceManager.GetString("Res_Num7", resourceCulture);
            }
        }
        
        internal static string Res_Num8 {
            get {
                return ResourceManager.GetString("Res_Num8", resourceCulture);
            }
        }
        
        internal static string Res_Num9 {
            get {
                return ResourceManager.GetString("Res_Num9", resourceCulture);
            }
        }
        
        internal static string Res_OFF {
            get {
                return ResourceManager.GetString("Res_OFF", resourceCulture);
            }
        }
        
        internal static string Res_OFFStr {
            get {
                return ResourceManager.GetString("Res_OFFStr", resourceCulture);
            }
        }
        
        internal static string Res_ON {
            get {
                return ResourceManager.GetString("Res_ON", resourceCulture);
            }
        }
        
        internal static string Res_ONStr {
            get {
                return ResourceManager.GetString("Res_ONStr", resourceCulture);
            }
        }
        
        internal static string Res_Sec {
            get {
                return ResourceManager.GetString("Res_Sec", resourceCulture);
            }
        }
        
        internal static string Res_str1 {
            get {
                return ResourceManager.GetString("Res_str1", resourceCulture);
            }
        }
        
        internal static string Res_str10 {
            get {
                return ResourceManager.GetString("Res_str10", resourceCulture);
            }
        }
        
        internal static string Res_str11 {
            get {
                return ResourceManager.GetString("Res_str11", resourceCulture);
            }
        }
        
        internal static string Res_str12 {
            get {
                return ResourceManager.GetString("Res_str12", resourceCulture);
            }
        }
        
        internal static string Res_str13 {
            get {
                return ResourceManager.GetString("Res_str13", resourceCulture);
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
        
        internal static string Res_str4 {
            get {
                return ResourceManager.GetString("Res_str4", resourceCulture);
            }
        }
        
        internal static string Res_str5 {
            get {
                return ResourceManager.GetString("Res_str5", resourceCulture);
            }
        }
        
        internal static string Res_str6 {
            get {
                return ResourceManager.GetString("Res_str6", resourceCulture);
            }
        }
        
        internal static string Res_str7 {
            get {
                return ResourceManager.GetString("Res_str7", resourceCulture);
            }
        }
        
        internal static string Res_str8 {
            get {
                return ResourceManager.GetString("Res_str8", resourceCulture);
            }
        }
        
        internal static string Res_str9 {
            get {
                return ResourceManager.GetString("Res_str9", resourceCulture);
            }
        }
        
        internal static string Res_StrFormt {
            get {
                return ResourceManager.GetString("Res_StrFormt", resourceCulture);
            }
        }
    }
}
