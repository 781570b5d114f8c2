#pragma warning disable 1591

namespace JalvoZa.Res_DataMiniRead {
    
    
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    public class Res_DataMiniSaveMethod {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_DataMiniSaveMethod() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_DataMiniRead.Res_DataMiniSaveMethod", typeof(Res_DataMiniSaveMethod).Assembly);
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
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string Res_btnEdit {
            get {
                return ResourceManager.GetString("Res_btnEdit", resourceCulture);
            }
        }
        
        public static string Res_btnRefor {
            get {
                return ResourceManager.GetString("Res_btnRefor", resourceCulture);
            }
        }
        
        public static string Res_btnReselect {
            get {
                return ResourceManager.GetString("Res_btnReselect", resourceCulture);
            }
        }
        
        public static string Res_btnReturn {
            get {
                return ResourceManager.GetString("Res_btnReturn", resourceCulture);
            }
        }
        
        public static string Res_btnStart {
            get {
                return ResourceManager.GetString("Res_btnStart", resourceCulture);
            }
        }
        
        public static string Res_chk1 {
            get {
                return ResourceManager.GetString("Res_chk1", resourceCulture);
            }
        }
        
        public static string Res_chk2 {
            get {
                return ResourceManager.GetString("Res_chk2", resourceCulture);
            }
        }
        
        public static string Res_grp4 {
            get {
                return ResourceManager.GetString("Res_grp4", resourceCulture);
            }
        }
        
        public static string Res_lbl1 {
            get {
                return ResourceManager.GetString("Res_lbl1", resourceCulture);
            }
        }
        
        public static string Res_lbl12 {
            get {
                return ResourceManager.GetString("Res_lbl12", resourceCulture);
            }
        }
        
        public static string Res_lbl13 {
            get {
                return ResourceManager.GetString("Res_lbl13", resourceCulture);
            }
        }
        
        public static string Res_lbl14 {
            get {
                return ResourceManager.GetString("Res_lbl14", resourceCulture);
            }
        }
        
        public static string Res_lbl2 {
            get {
                return ResourceManager.GetString("Res_lbl2", resourceCulture);
            }
        }
        
        public static string Res_lblFolder {
            get {
                return ResourceManager.GetString("Res_lblFolder", resourceCulture);
            }
        }
        
        public static string Res_lblLastSavedName {
            get {
                return ResourceManager.GetString("Res_lblLastSavedName", resourceCulture);
            }
        }
        
        public static string Res_lblNewData {
            get {
                return ResourceManager.GetString("Res_lblNewData", resourceCulture);
            }
        }
        
        public static string Res_lblOldData {
            get {
                return ResourceManager.GetString("Res_lblOldData", resourceCulture);
            }
        }
        
        public static string Res_rdoByName {
            get {
                return ResourceManager.GetString("Res_rdoByName", resourceCulture);
            }
        }
        
        public static string Res_rdoByNaming {
            get {
                return ResourceManager.GetString("Res_rdoByNaming", resourceCulture);
            }
        }
        
        public static string Res_rdoByOption {
            get {
                return ResourceManager.GetString("Res_rdoByOption", resourceCulture);
            }
        }
        
        public static string Res_strData {
            get {
                return ResourceManager.GetString("Res_strData", resourceCulture);
            }
        }
        
        public static string Res_strDataMiniInfo {
            get {
                return ResourceManager.GetString("Res_strDataMiniInfo", resourceCulture);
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
        
        public static string Res_strSample {
            get {
                return ResourceManager.GetString("Res_strSample", resourceCulture);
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
