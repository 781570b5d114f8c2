namespace JalvoZa.Res_DataMiniRead {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    public class Res_DataMiniSetSaveMethod {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_DataMiniSetSaveMethod() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_DataMiniRead.Res_DataMiniSetSaveMethod", typeof(Res_DataMiniSetSaveMethod).Assembly);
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
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string Res_btnCancle {
            get {
                return ResourceManager.GetString("Res_btnCancle", resourceCulture);
            }
        }
        
        public static string Res_btnRefor {
            get {
                return ResourceManager.GetString("Res_btnRefor", resourceCulture);
            }
        }
        
        public static string Res_btnSave {
            get {
                return ResourceManager.GetString("Res_btnSave", resourceCulture);
            }
        }
        
        public static string Res_chk {
            get {
                return ResourceManager.GetString("Res_chk", resourceCulture);
            }
        }
        
        public static string Res_form {
            get {
                return ResourceManager.GetString("Res_form", resourceCulture);
            }
        }
        
        public static string Res_lbl1 {
            get {
                return ResourceManager.GetString("Res_lbl1", resourceCulture);
            }
        }
        
        public static string Res_lbl10 {
            get {
                return ResourceManager.GetString("Res_lbl10", resourceCulture);
            }
        }
        
        public static string Res_lbl11 {
            get {
                return ResourceManager.GetString("Res_lbl11", resourceCulture);
            }
        }
        
        public static string Res_lbl2 {
            get {
                return ResourceManager.GetString("Res_lbl2", resourceCulture);
            }
        }
        
        public static string Res_lbl3 {
            get {
                return ResourceManager.GetString("Res_lbl3", resourceCulture);
            }
        }
        
        public static string Res_lbl5 {
            get {
                return ResourceManager.GetString("Res_lbl5", resourceCulture);
            }
        }
        
        public static string Res_lbl6 {
            get {
                return ResourceManager.GetString("Res_lbl6", resourceCulture);
            }
        }
        
        public static string Res_strErrorMsg {
            get {
                return ResourceManager.GetString("Res_strErrorMsg", resourceCulture);
            }
        }
        
        public static string Res_strFileNameSample {
            get {
                return ResourceManager.GetString("Res_strFileNameSample", resourceCulture);
            }
        }
        
        public static string Res_strFolderNameSample {
            get {
                return ResourceManager.GetString("Res_strFolderNameSample", resourceCulture);
            }
        }
        
        public static string Res_strKishyu {
            get {
                return ResourceManager.GetString("Res_strKishyu", resourceCulture);
            }
        }
        
        public static string Res_strKishyuComment {
            get {
                return ResourceManager.GetString("Res_strKishyuComment", resourceCulture);
            }
        }
        
        public static string Res_strNotUse {
            get {
                return ResourceManager.GetString("Res_strNotUse", resourceCulture);
            }
        }
        
        public static string Res_strReforWindowTitle {
            get {
                return ResourceManager.GetString("Res_strReforWindowTitle", resourceCulture);
            }
        }
        
        public static string Res_strSampleText {
            get {
                return ResourceManager.GetString("Res_strSampleText", resourceCulture);
            }
        }
        
        public static string Res_strSaveDay {
            get {
                return ResourceManager.GetString("Res_strSaveDay", resourceCulture);
            }
        }
        
        public static string Res_strSerialNo {
            get {
                return ResourceManager.GetString("Res_strSerialNo", resourceCulture);
            }
        }
        
        public static string Res_strStartDay {
            get {
                return ResourceManager.GetString("Res_strStartDay", resourceCulture);
            }
        }
        
        public static string Res_strStartTime {
            get {
                return ResourceManager.GetString("Res_strStartTime", resourceCulture);
            }
        }
    }
}
