namespace JalvoZa.Res_SDCardSet {
    /// <summary>
    ///   ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    /// </summary>
    // このクラスは StronglyTypedResourceBuilder クラスが ResGen
    // または Visual Studio のようなツールを使用して自動生成されました。
    // メンバーを追加または削除するには、.ResX ファイルを編集して、/str オプションと共に
    // ResGen を実行し直すか、または VS プロジェクトをビルドし直します。
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    public class Res_ISDCardSetManipulate {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_ISDCardSetManipulate() {
        }
        
        /// <summary>
        ///   このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_SDCardSet.Res_ISDCardSetManipulate", typeof(Res_ISDCardSetManipulate).Assembly);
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
        
        public static string Res_btnCpt {
            get {
                return ResourceManager.GetString("Res_btnCpt", resourceCulture);
            }
        }
        
        public static string Res_btnNex {
            get {
                return ResourceManager.GetString("Res_btnNex", resourceCulture);
            }
        }
        
        public static string Res_btnRtn {
            get {
                return ResourceManager.GetString("Res_btnRtn", resourceCulture);
            }
        }
        
        public static string Res_btnSD {
            get {
                return ResourceManager.GetString("Res_btnSD", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt1 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt1", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt2 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt2", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt3 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt3", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt4 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt4", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt5 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt5", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt6 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt6", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt7 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt7", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt8 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt8", resourceCulture);
            }
        }
        
        public static string Res_dgvHtxt9 {
            get {
                return ResourceManager.GetString("Res_dgvHtxt9", resourceCulture);
            }
        }
        
        public static string Res_gbx2 {
            get {
                return ResourceManager.GetString("Res_gbx2", resourceCulture);
            }
        }
        
        public static string Res_gbx3 {
            get {
                return ResourceManager.GetString("Res_gbx3", resourceCulture);
            }
        }
        
        public static string Res_lbl1 {
            get {
                return ResourceManager.GetString("Res_lbl1", resourceCulture);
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
        
        public static string Res_lbl4 {
            get {
                return ResourceManager.GetString("Res_lbl4", resourceCulture);
            }
        }
        
        public static string Res_registerMode1 {
            get {
                return ResourceManager.GetString("Res_registerMode1", resourceCulture);
            }
        }
        
        public static string Res_registerMode2 {
            get {
                return ResourceManager.GetString("Res_registerMode2", resourceCulture);
            }
        }
        
        public static string Res_startMethod1 {
            get {
                return ResourceManager.GetString("Res_startMethod1", resourceCulture);
            }
        }
        
        public static string Res_startMethod2 {
            get {
                return ResourceManager.GetString("Res_startMethod2", resourceCulture);
            }
        }
        
        public static string Res_startMethod3 {
            get {
                return ResourceManager.GetString("Res_startMethod3", resourceCulture);
            }
        }
        
        public static string Res_stopMethod1 {
            get {
                return ResourceManager.GetString("Res_stopMethod1", resourceCulture);
            }
        }
        
        public static string Res_stopMethod2 {
            get {
                return ResourceManager.GetString("Res_stopMethod2", resourceCulture);
            }
        }
        
        public static string Res_stopMethod3 {
            get {
                return ResourceManager.GetString("Res_stopMethod3", resourceCulture);
            }
        }
    }
}
