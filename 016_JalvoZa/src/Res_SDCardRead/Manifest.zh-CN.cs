namespace JalvoZa.Res_SDCardRead
{
    [System.Diagnostics.DebuggerNonUserCode()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    public class Res_DataSelectTwo
    {

        private static global::System.Resources.ResourceManager resourceMan;

        private static global::System.Globalization.CultureInfo resourceCulture;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Res_DataSelectTwo()
        {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if ((object.ReferenceEquals(resourceMan, null)))
                {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("JalvoZa.Res_SDCardRead.Res_DataSelectTwo", typeof(Res_DataSelectTwo).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture
        {
            get
            {
                return resourceCulture;
            }
            set
            {
                resourceCulture = value;
            }
        }

        public static string Res_btnBackToAppint
        {
            get
            {
                return ResourceManager.GetString("Res_btnBackToAppint", resourceCulture);
            }
        }

        public static string Res_btnBackToMain
        {
            get
            {
                return ResourceManager.GetString("Res_btnBackToMain", resourceCulture);
            }
        }

        public static string Res_btnNextForm
        {
            get
            {
                return ResourceManager.GetString("Res_btnNextForm", resourceCulture);
            }
        }

        public static string Res_btnSearchData
        {
            get
            {
                return ResourceManager.GetString("Res_btnSearchData", resourceCulture);
            }
        }

        public static string Res_cboTypeData1
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData1", resourceCulture);
            }
        }

        public static string Res_cboTypeData2
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData2", resourceCulture);
            }
        }

        public static string Res_cboTypeData3
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData3", resourceCulture);
            }
        }

        public static string Res_cboTypeData4
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData4", resourceCulture);
            }
        }

        public static string Res_cboTypeData5
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData5", resourceCulture);
            }
        }

        public static string Res_cboTypeData6
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData6", resourceCulture);
            }
        }

        public static string Res_cboTypeData7
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData7", resourceCulture);
            }
        }

        public static string Res_cboTypeData8
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData8", resourceCulture);
            }
        }

        public static string Res_cboTypeData9
        {
            get
            {
                return ResourceManager.GetString("Res_cboTypeData9", resourceCulture);
            }
        }

        public static string Res_chkfunction
        {
            get
            {
                return ResourceManager.GetString("Res_chkfunction", resourceCulture);
            }
        }

        public static string Res_cmsAllCheck
        {
            get
            {
                return ResourceManager.GetString("Res_cmsAllCheck", resourceCulture);
            }
        }

        public static string Res_cmsNoAlltCheck
        {
            get
            {
                return ResourceManager.GetString("Res_cmsNoAlltCheck", resourceCulture);
            }
        }

        public static string Res_colCHData
        {
            get
            {
                return ResourceManager.GetString("Res_colCHData", resourceCulture);
            }
        }

        public static string Res_colCheck1
        {
            get
            {
                return ResourceManager.GetString("Res_colCheck1", resourceCulture);
            }
        }

        public static string Res_colCheck2
        {
            get
            {
                return ResourceManager.GetString("Res_colCheck2", resourceCulture);
            }
        }

        public static string Res_colCheck3
        {
            get
            {
                return ResourceManager.GetString("Res_colCheck3", resourceCulture);
            }
        }

        public static string Res_colCheck4
        {
            get
            {
                return ResourceManager.GetString("Res_colCheck4", resourceCulture);
            }
        }

        public static string Res_colComment
        {
            get
            {
                return ResourceManager.GetString("Res_colComment", resourceCulture);
            }
        }

        public static string Res_colSerial
        {
            get
            {
                return ResourceManager.GetString("Res_colSerial", resourceCulture);
            }
        }

        public static string Res_colTimeInterval
        {
            get
            {
                return ResourceManager.GetString("Res_colTimeInterval", resourceCulture);
            }
        }

        public static string Res_colTimeSpan
        {
            get
            {
                return ResourceManager.GetString("Res_colTimeSpan", resourceCulture);
            }
        }

        public static string Res_colType
        {
            get
            {
                return ResourceManager.GetString("Res_colType", resourceCulture);
            }
        }

        public static string Res_grpSearchGroup
        {
            get
            {
                return ResourceManager.GetString("Res_grpSearchGroup", resourceCulture);
            }
        }

        public static string Res_lblContentList
        {
            get
            {
                return ResourceManager.GetString("Res_lblContentList", resourceCulture);
            }
        }

        public static string Res_lblDescribe1
        {
            get
            {
                return ResourceManager.GetString("Res_lblDescribe1", resourceCulture);
            }
        }

        public static string Res_lblDescribe2
        {
            get
            {
                return ResourceManager.GetString("Res_lblDescribe2", resourceCulture);
            }
        }

        public static string Res_lblNoData
        {
            get
            {
                return ResourceManager.GetString("Res_lblNoData", resourceCulture);
            }
        }

        public static string Res_rdoAlldata
        {
            get
            {
                return ResourceManager.GetString("Res_rdoAlldata", resourceCulture);
            }
        }

        public static string Res_rdoSearchCommentData
        {
            get
            {
                return ResourceManager.GetString("Res_rdoSearchCommentData", resourceCulture);
            }
        }

        public static string Res_rdoSearchNameData
        {
            get
            {
                return ResourceManager.GetString("Res_rdoSearchNameData", resourceCulture);
            }
        }

        public static string Res_rdoSearchSerialData
        {
            get
            {
                return ResourceManager.GetString("Res_rdoSearchSerialData", resourceCulture);
            }
        }
    }
}
