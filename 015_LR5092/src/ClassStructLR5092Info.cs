namespace LR5092
{
    #region 模块型号跟通讯模块对应
    /// <summary>
    /// 模块型号跟通讯模块对应,还有数组对应的下标，见LR5000Version
    /// </summary>
    public enum LR500ModelKind
    {
        None = -1,       
         LR5001 = 100,
         LR5011 = 101,
         LR5021 = 102,
         LR5031 = 103,
         LR5041 = 104,
         LR5042 = 105,
         LR5043 = 106,
         LR5051 = 107,
         LR5061 = 108,
         LR5049 = 109,
         XG145 = 110,
         LR5091 = 150,
         LR5092 = 151,  
    }
    #endregion

    /// <summary>
    /// 文件夹名
    /// </summary>
    public struct FolderNameConst
    {
        public const string LR5092_REC = "LR5092_REC ";
        public const string LR5092_SET = "LR5092_SET";
        public const string LR5092_SYSTEM = "LR5092_SYSTEM";
    }

    public enum LR5092EquipmentShowStatus
    {
        /// <summary>
        /// 添加成功
        /// </summary>
        LR5092_Add_OK = 1,
        /// <summary>
        /// 添加失败
        /// </summary>
        LR5092_Add_Error = 2,
        /// <summary>
        /// 删除成功
        /// </summary>
        LR5092_Remov_OK = 3,
        /// <summary>
        /// 删除失败
        /// </summary>
        LR5092_Remov_Error = 4,
        /// <summary>
        /// 没有删除
        /// </summary>
        LR5092_Not_Remov = 5,
    }

    /// <summary>
    /// 执行状态
    /// </summary>
    public enum LR5092Status
    {
        LR5092_OK = 1,
        LR5092_Error = 2,
        LR5092_ParamError = 3,
        LR5092_Folder_Exist = 4,
        LR5092_Folder_NotExist = 5,
        LR5092_PathRooted = 6,
        LR5092_PathNotRooted = 7,
    }
}
