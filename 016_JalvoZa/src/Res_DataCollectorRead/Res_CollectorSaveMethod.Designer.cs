namespace JalvoZa.Res_DataCollectorRead {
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
    public class Res_CollectorSaveMethod {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_CollectorSaveMethod() {
        }
        
        /// <summary>
        ///   このクラスで使用されるキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_DataCollectorRead.Res_CollectorSaveMethod", typeof(Res_CollectorSaveMethod).Assembly);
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
        
        public static string Res_chkRespective {
            get {
                return ResourceManager.GetString("Res_chkRespective", resourceCulture);
            }
        }
        
        public static string Res_chkShowGraph {
            get {
                return ResourceManager.GetString("Res_chkShowGraph", resourceCulture);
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
        
        public static string Res_lbl15 {
            get {
                return ResourceManager.GetString("Res_lbl15", resourceCulture);
            }
        }
        
        public static string Res_lbl16 {
            get {
                return ResourceManager.GetString("Res_lbl16", resourceCulture);
            }
        }
        
        public static string Res_lbl2 {
            get {
                return ResourceManager.GetString("Res_lbl2", resourceCulture);
            }
        }
        
        public static string Res_lbl5 {
            get {
                return ResourceManager.GetString("Res_lbl5", resourceCulture);
            }
        }
        
        public static string Res_lblFile {
            get {
                return ResourceManager.GetString("Res_lblFile", resourceCulture);
            }
        }
        
        public static string Res_lblFolder {
            get {
                return ResourceManager.GetString("Res_lblFolder", resourceCulture);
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
        
        public static string Res_rdoComposite {
            get {
                return ResourceManager.GetString("Res_rdoComposite", resourceCulture);
            }
        }
        
        public static string Res_rdoRespective {
            get {
                return ResourceManager.GetString("Res_rdoRespective", resourceCulture);
            }
        }
        
        public static string Res_strData {
            get {
                return ResourceManager.GetString("Res_strData", resourceCulture);
            }
        }
        
        public static string Res_strDataCollector {
            get {
                return ResourceManager.GetString("Res_strDataCollector", resourceCulture);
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
        
        public static string Res_strTypeData1 {
            get {
                return ResourceManager.GetString("Res_strTypeData1", resourceCulture);
            }
        }
        
        public static string Res_strTypeData10 {
            get {
                return ResourceManager.GetString("Res_strTypeData10", resourceCulture);
            }
        }
        
        public static string Res_strTypeData2 {
            get {
                return ResourceManager.GetString("Res_strTypeData2", resourceCulture);
            }
        }
        
        public static string Res_strTypeData3 {
            get {
                return ResourceManager.GetString("Res_strTypeData3", resourceCulture);
            }
        }
        
        public static string Res_strTypeData4 {
            get {
                return ResourceManager.GetString("Res_strTypeData4", resourceCulture);
            }
        }
        
        public static string Res_strTypeData5 {
            get {
                return ResourceManager.GetString("Res_strTypeData5", resourceCulture);
            }
        }
        
        public static string Res_strTypeData6 {
            get {
                return ResourceManager.GetString("Res_strTypeData6", resourceCulture);
            }
        }
        
        public static string Res_strTypeData7 {
            get {
                return ResourceManager.GetString("Res_strTypeData7", resourceCulture);
            }
        }
        
        public static string Res_strTypeData8 {
            get {
                return ResourceManager.GetString("Res_strTypeData8", resourceCulture);
            }
        }
        
        public static string Res_strTypeData9 {
            get {
                return ResourceManager.GetString("Res_strTypeData9", resourceCulture);
            }
        }
    }
}
