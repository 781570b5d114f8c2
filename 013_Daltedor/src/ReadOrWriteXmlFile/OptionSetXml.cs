/*
 * XmlSerializer target for application options. It covers the file header, data-file location and
 * naming positions, read and graph options, tray behaviour with a USB or COM port and number, and
 * three recent-folder lists. Each list is an ArrayList paired with a one-field struct type and a
 * public field of that type.
 */
using System.Collections;
using System.Xml.Serialization;

namespace ReadOrWriteXmlFile
{
    /// <summary>
    /// 软件设置信息的xml类
    /// </summary>
    public class OptionSetXml
    {
        //
        //设置信息文件的说明。
        //
        //版本号。
        public string EditionNews ;
        //保存日期与时间。
        public string FileDate ;
        //数据文件数据保存位置。
        public string PaperFilePath ;
        //测量仪器每次读出数据的保存位置。
        public bool bMinitypeEveryLastNoumenonPaperFileSave ;
        //数据文件命名规则。
        public int  iPaperFileNameEnactment ;
        //数据文件命名位置1。
        public int  iFileNameOne ;
        //数据文件命名位置2。
        public int  iFileNameTwo ;
        //数据文件命名位置3。
        public int  iFileNameThree ;
        //读出数据设置。
        public bool bMinitypeIsAutoReadData ;
        //指定文件名与文件位置。
        public bool bReadDataIsDesignatePaperFileNameAndFileName ;
        //自动显示数据图形。
        public bool bReadDataIsAutoShowGraph;
        //关闭窗口托盘处理。
        public bool bIsAllAlongStakeoutNotifyIcon ;
        //托盘自动运转功能。
        public bool bIsAutoJumpStartCU ;
        //托盘自动运转仪表端口类型--USB。
        public bool bStakeoutUSB;
        //托盘自动运转仪表端口类型--COM。
        public bool bStakeoutCOM;
        //托盘自动运转仪表端口号码。
        public int iCOM;
        //超级菜单功能。
        public bool bMinitypeSetMenuSuperadditionFunction;
        
        //最近打开的文件夹列表。
        public ArrayList m_RecentOpenFolderWithProcessingDataArrayList = new ArrayList(); 
        /// <summary>
        /// A one-field holder for a folder path. Its instance field below is public, so it is
        /// serialized as its own element.
        /// </summary>
        public struct RecentOpenFolderWithProcessingData
        {
            //路径。
            public string strRecentOpen;
        }
        /// <summary>
        /// Not marked XmlIgnore, so this working value is written to the file along with the list.
        /// </summary>
        public RecentOpenFolderWithProcessingData mRecentOpenFolderWithProcessingData;
        //在右边上登陆区域文件列表显示的树发生变化时最近打开的文件夹列表变化也带来变化。
        public ArrayList m_RecentOpenFolderWithProcessingDataArrayListRight = new ArrayList();
        /// <summary>
        /// Same layout as the struct above, but a separate type for the list tied to the right-hand
        /// file tree.
        /// </summary>
        public struct RecentOpenFolderWithProcessingDataRight
        {
            //路径。
            public string strRecentOpen;
        }
        /// <summary>
        /// Also serialized as an element, because it is public and not ignored.
        /// </summary>
        public RecentOpenFolderWithProcessingDataRight mRecentOpenFolderWithProcessingDataRight;

        //最近打开的文件夹列表。
        public ArrayList m_RecentOpenFolderWithViewDataArrayList = new ArrayList();
        /// <summary>
        /// A third path holder, used for the view-data folder list.
        /// </summary>
        public struct RecentOpenFolderWithViewData
        {
            //路径。
            public string strRecentOpen;
        }
        /// <summary>
        /// Written to the file like the other two working fields.
        /// </summary>
        public RecentOpenFolderWithViewData mRecentOpenFolderWithViewData;
    }
}
