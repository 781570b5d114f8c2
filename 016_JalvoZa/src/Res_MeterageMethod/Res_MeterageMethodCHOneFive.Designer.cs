namespace JalvoZa.Res_MeterageMethod {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Res_MeterageMethodCHOneFive {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_MeterageMethodCHOneFive() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_MeterageMethod.Res_MeterageMethodCHOneFive", typeof(Res_MeterageMethodCHOneFive).Assembly);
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
        
        internal static string Res_btnCompileScaling {
            get {
                return ResourceManager.GetString("Res_btnCompileScaling", resourceCulture);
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
        
        internal static string Res_lblAlarmInput {
            get {
                return ResourceManager.GetString("Res_lblAlarmInput", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox1 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox1", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox10 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox10", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox11 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox11", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox2 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox2", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox3 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox3", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox4 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox4", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox5 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox5", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox6 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox6", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox7 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox7", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox8 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox8", resourceCulture);
            }
        }
        
        internal static string Res_strCHUserComboBox9 {
            get {
                return ResourceManager.GetString("Res_strCHUserComboBox9", resourceCulture);
            }
        }
        
        internal static string Res_strMaximum {
            get {
                return ResourceManager.GetString("Res_strMaximum", resourceCulture);
            }
        }
        
        internal static string Res_strMinimum {
            get {
                return ResourceManager.GetString("Res_strMinimum", resourceCulture);
            }
        }
        
        internal static string Res_strNotUse {
            get {
                return ResourceManager.GetString("Res_strNotUse", resourceCulture);
            }
        }
        
        internal static string Res_strUnit {
            get {
                return ResourceManager.GetString("Res_strUnit", resourceCulture);
            }
        }
    }
}
