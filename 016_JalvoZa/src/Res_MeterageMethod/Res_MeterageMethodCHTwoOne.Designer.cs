namespace JalvoZa.Res_MeterageMethod {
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
    internal class Res_MeterageMethodCHTwoOne {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_MeterageMethodCHTwoOne() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_MeterageMethod.Res_MeterageMethodCHTwoOne", typeof(Res_MeterageMethodCHTwoOne).Assembly);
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
        
        internal static string Res_lblAlarmInput {
            get {
                return ResourceManager.GetString("Res_lblAlarmInput", resourceCulture);
            }
        }
        
        internal static string Res_strComboBox1 {
            get {
                return ResourceManager.GetString("Res_strComboBox1", resourceCulture);
            }
        }
        
        internal static string Res_strComboBox2 {
            get {
                return ResourceManager.GetString("Res_strComboBox2", resourceCulture);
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
