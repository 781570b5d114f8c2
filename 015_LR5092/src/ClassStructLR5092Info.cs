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

         // The same models under the names that other versions of the program give them (the number is
         // the model's; ToString of such a number may give any of its names, so names are taken with nameof).
         LR5001_10M = LR5001,
         LR5002_20M = LR5011,
         LR5003_5M = LR5021,
         LR5004_10M = LR5031,
         LR5005_1M = LR5041,
         LR5006_2M = LR5042,
         LR5011_200C = LR5043,
         LR5013_logger_CH = LR5051,
         LR5020_100 = LR5061,
         TypeLR5092 = LR5001,
         TypeLR5093 = LR5011,
         TypeLR5094 = LR5021,
         TypeLR5095 = LR5031,
         TypeLR5096 = LR5041,
         TypeLR5097 = LR5042,
         TypeLR5098 = LR5043,
         TypeLR5099 = LR5051,
         TypeLR5092F = LR5061,
         LR5003 = LR5031,
         LR5050 = LR5042,
         LR5071 = LR5051,
         LR5081 = LR5051,
    }

    /// <summary>
    /// The model numbers of LR500ModelKind under the names another version of the program used
    /// (ModuleKind as in LR500ModelKind; LR5000ModuleKind named 102, 103 and 106 LR5019, LR5021 and LR5045).
    /// </summary>
    public static class ModuleKind
    {
        public const int LR5001 = (int)LR500ModelKind.LR5001;
        public const int LR5011 = (int)LR500ModelKind.LR5011;
        public const int LR5021 = (int)LR500ModelKind.LR5021;
        public const int LR5031 = (int)LR500ModelKind.LR5031;
        public const int LR5041 = (int)LR500ModelKind.LR5041;
        public const int LR5042 = (int)LR500ModelKind.LR5042;
        public const int LR5043 = (int)LR500ModelKind.LR5043;
        public const int LR5051 = (int)LR500ModelKind.LR5051;
        public const int LR5061 = (int)LR500ModelKind.LR5061;
    }

    public static class LR5000ModuleKind
    {
        public const int LR5001 = (int)LR500ModelKind.LR5001;
        public const int LR5011 = (int)LR500ModelKind.LR5011;
        public const int LR5019 = (int)LR500ModelKind.LR5021;
        public const int LR5021 = (int)LR500ModelKind.LR5031;
        public const int LR5041 = (int)LR500ModelKind.LR5041;
        public const int LR5042 = (int)LR500ModelKind.LR5042;
        public const int LR5045 = (int)LR500ModelKind.LR5043;
        public const int LR5051 = (int)LR500ModelKind.LR5051;
        public const int LR5061 = (int)LR500ModelKind.LR5061;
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
        _0x04000000_1602FromBack = 0x04000000,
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
        OK = LR5092_OK,
        Success = LR5092_OK,
        LR5092_SUCCESS = LR5092_OK,
    }
}
