/*
 * Shared constants and stateless static helpers that convert between the device's encodings and
 * the values used by forms and files. They cover module kind numbers and model names, seconds
 * counted from BaseDate and DateTime, exponents, prefixes and multipliers, and interval list
 * positions and seconds. BreakingPoint builds on ToTime to align a start time to an interval, and
 * two helpers locate settings folders under the per-user local application data folder.
 */
using System;
using System.Windows.Forms;
using System.IO;
using System.Resources;
using System.Reflection;
using Brilavel.LR5000.Comm;
using Brilavel.LR5000.Comm.ClassLR5000Info;

namespace LR5092
{
    public class PublicClass
    {
        #region const
        /// <summary>
        /// 最大的SD卡批量设置数量
        /// </summary>
        public const int SDCardSetCount = 16;

        public const string Version = "100";

        /// <summary>
        /// Record 表示时间格式.
        /// </summary>
        public const string strTimeMode = "yyyy-M-d HH:mm:ss";
        
        /// <summary>
        /// 秒记录模式下一文件最大纪录个数
        /// </summary>
        public const uint RecNumMaxS = 60000;   //10分钟每S实时记录数

        /// <summary>
        /// 时间记录模式下一文件最大纪录个数
        /// </summary>
        public const uint RecNumMaxT = 15000;   //时间d记录模式下一文件最大记录数
        #endregion

        #region 把模块型号转换成字符串函数
        /// <summary>
        /// 把模块型号转换成字符串
        /// </summary>
        /// <param name="Kind">转换的模块型号</param>
        /// <returns>模块型号的字符串</returns>
        public static string ConvertOption(int Kind)
        {
            // Unknown numbers fall back to the LR5001 name, so the result is never empty, but a
            // round trip through the string overload then changes the value: 999 becomes LR5001
            // and then 100. None gives the text -1.
            switch (Kind)
            {
                case (int)LR500ModelKind.None:
                    return "-1";
                case (int)LR500ModelKind.LR5001:
                    return nameof(LR500ModelKind.LR5001);
                case (int)LR500ModelKind.LR5011:
                    return nameof(LR500ModelKind.LR5011);
                case (int)LR500ModelKind.LR5021:
                    return nameof(LR500ModelKind.LR5021);
                case (int)LR500ModelKind.LR5031:
                    return nameof(LR500ModelKind.LR5031);
                case (int)LR500ModelKind.LR5041:
                    return nameof(LR500ModelKind.LR5041);
                case (int)LR500ModelKind.LR5042:
                    return nameof(LR500ModelKind.LR5042);
                case (int)LR500ModelKind.LR5043:
                    return nameof(LR500ModelKind.LR5043);
                case (int)LR500ModelKind.LR5051:
                    return nameof(LR500ModelKind.LR5051);
                case (int)LR500ModelKind.LR5061:
                    return nameof(LR500ModelKind.LR5061);
                case (int)LR500ModelKind.LR5049:
                    return nameof(LR500ModelKind.LR5049);
                case (int)LR500ModelKind.XG145:
                    return nameof(LR500ModelKind.XG145);
                case (int)LR500ModelKind.LR5091:
                    return nameof(LR500ModelKind.LR5091);
                case (int)LR500ModelKind.LR5092:
                    return nameof(LR500ModelKind.LR5092);  
                default:
                    return nameof(LR500ModelKind.LR5001);
            }
        }
        #endregion

        #region 根据模块名称获取模块型号函数
        /// <summary>
        /// 根据模块名称获取模块型号
        /// </summary>
        /// <param name="ModuleName">模块名称</param>
        /// <returns>输出模块型号</returns>
        public static int ConvertOption(string ModuleName)
        {
            // Case-sensitive exact match on the primary names only; alias names such as LR5001_10M
            // and any unknown text give -1, the same as the input -1.
            switch (ModuleName)
            {
                case "-1":
                    return -1;               
                case "LR5001":
                    return (int)LR500ModelKind.LR5001;
                case "LR5011":
                    return (int)LR500ModelKind.LR5011 ;
                case "LR5021":
                    return (int)LR500ModelKind.LR5021 ;
                case "LR5031":
                    return (int)LR500ModelKind.LR5031 ;
                case "LR5041":
                    return (int)LR500ModelKind.LR5041 ;
                case "LR5042":
                    return (int)LR500ModelKind.LR5042 ;
                case "LR5043":
                    return (int)LR500ModelKind.LR5043 ;
                case "LR5051":
                    return (int)LR500ModelKind.LR5051 ;
                case "LR5061":
                    return (int)LR500ModelKind.LR5061 ;
                case "LR5049":
                    return (int)LR500ModelKind.LR5049;
                case "XG145":
                    return (int)LR500ModelKind.XG145;     
                case "LR5091":
                    return (int)LR500ModelKind.LR5091;
                case "LR5092":
                    return (int)LR500ModelKind.LR5092;  
                default:
                    return -1;
            }
        }
        #endregion

        #region 把秒数转换成时间以及转换成秒数函数

        /// <summary>
        /// 把秒数转换成时间
        /// </summary>
        /// <param name="Seconds">输入秒数</param>
        /// <returns>输出时间格式</returns>
        public static DateTime ToDate(uint Seconds)
        {
            // BaseDate has DateTimeKind.Unspecified, so no time-zone shift is applied in either
            // direction.
            DateTime BaseDate = new DateTime(2000,1,1,0,0,0);
            try
            {
                // For example, 90061 seconds gives BaseDate plus 1 day, 1 hour, 1 minute and 1
                // second.
                return BaseDate.AddSeconds((double)Seconds);
            }
            catch
            {
                return DateTime.MinValue;
            }
        }
        /// <summary>
        /// 把时间转换成秒数
        /// </summary>
        /// <param name="d">输入时间格式</param>
        /// <returns>输出秒数</returns>
        public static uint ToTime(DateTime d)
        {
            try
            {
                DateTime BaseDate = new DateTime(2000, 1, 1, 0, 0, 0);
                TimeSpan ts = d.Subtract(BaseDate);
                // Casting TotalSeconds to uint drops the fraction, so 1.9 s after BaseDate gives
                // 1; only times from BaseDate to about 136 years after it fit the uint range.
                return (uint)(ts.TotalSeconds);
            }
            catch
            {
                return 0;
            }
        }
        /// <summary>
        /// 通过当前时间计算开启时间
        /// </summary>
        /// <param name="d">输入时间</param>
        /// <param name="Interval">输入间隔秒数</param>
        /// <returns>返回自动计算的时间</returns>
        public static uint BreakingPoint(DateTime d, uint Interval)
        {
            // Rounds up to the next multiple of Interval counted from BaseDate: Min 125 with
            // Interval 60 gives 125 - 5 + 60 = 180, while 120 is returned unchanged. Interval must
            // be non-zero, because uint modulo by zero throws DivideByZeroException.
            uint Min = ToTime(d);         			//得到的当前DateTime代表的秒数

            if ((Min % Interval) == 0)
            {
                return ToTime(d);
            }
            else
            {
                return Min - (Min % Interval) + Interval;
            }
        }
        #endregion

        #region 获取前缀
        /// <summary>
        /// 根据单位获取相应的数值
        /// </summary>
        /// <param name="Unit">单位的字符串</param>
        /// <returns>相应单位的数值</returns>
        public static decimal GetUnitWithNum(string Unit)
        {
            // Inverse of GetExpStr: each prefix gives its multiplier, e.g. k gives 1000 and m
            // gives 0.001. Matching is case-sensitive, so M means mega, and unknown text gives 1,
            // the same as the empty prefix.
            switch (Unit)
            {
                case "p":
                    return 0.000000000001M;
                case "n":
                    return 0.000000001M;
                case "μ":
                    return 0.000001M;
                case "m":
                    return 0.001M;
                case "":
                    return 1M;
                case "k":
                    return 1000M;
                case "M":
                    return 1000000M;
                case "G":
                    return 1000000000M;
                case "T":
                    return 1000000000000M;
                default :
                    return 1M;
            }
        }

        /// <summary>
        /// 根据模式获取相应的数值
        /// </summary>
        /// <param name="Unit">单位的字符串</param>
        /// <returns>相应单位的数值</returns>
        public static decimal GetUnitWithMode(string Unit)
        {
            // Only mA and mV scale by 0.001; every other unit, including A and V, gives 1.
            switch (Unit)
            {
                case "mA":
                case "mV":
                    return 0.001M;
                default:
                    return 1M;

            }
        }
        #endregion

        public static string GetApplicationPath(string FolderName)
        {
            string strAppPath = Application.LocalUserAppDataPath;//得到C盘下的...\Setting\sd卡批量保存的地址
            // Drops the last segment of the per-user application data path and builds the module
            // folders under its parent, using backslash separators.
            string strThisFolder = strAppPath.Substring(0, strAppPath.LastIndexOf(Path.DirectorySeparatorChar));
            strThisFolder = strThisFolder + "\\LR5000Setings\\Module\\" + FolderName;

            // Created on demand, including any missing parents, so callers can write into the
            // returned folder straight away.
            if (!Directory.Exists(strThisFolder))
            {
                Directory.CreateDirectory(strThisFolder);
            }

            return strThisFolder;
        }
		
		#region xml文件路径
        public static string GetXMLFilePath()
        {
            string strAppPath = Application.LocalUserAppDataPath;
            string strThisFolder = strAppPath.Substring(0, strAppPath.LastIndexOf(Path.DirectorySeparatorChar));
            // Same base as GetApplicationPath("LR5000"), but this method does not create the
            // folder, so callers must check that it exists before use.
            strThisFolder = strThisFolder + "\\LR5000Setings\\Module\\LR5000";      
            return strThisFolder;
        }
		#endregion
        #region 通过下拉菜单的下标获取相对应的秒数
        /// <summary>
        /// 通过下拉菜单的下标获取相对应的秒数
        /// </summary>
        /// <param name="index"> 下拉菜单的下标</param>
        public static int ChangeIndexToSec(int index)
        {
            // List positions 0 to 15 give the intervals that IntervalSec has texts for, e.g. 9
            // gives 300; any other index gives 0.
            switch (index)
            {
                case 0:
                    return 1;
                case 1:
                    return 2;
                case 2:
                    return 5;
                case 3:
                    return 10;
                case 4:
                    return 15;
                case 5:
                    return 20;
                case 6:
                    return 30;
                case 7:
                    return 60;
                case 8:
                    return 120;
                case 9:
                    return 300;
                case 10:
                    return 600;
                case 11:
                    return 900;
                case 12:
                    return 1200;
                case 13:
                    return 1800;
                case 14:
                    return 3600;
                case 15:
                    return 86400;
                default:
                    return 0;
            }
        }

        /// <summary>
        /// 通过下拉菜单的下标获取相对应的秒数
        /// </summary>
        /// <param name="index"> 下拉菜单的下标</param>
        public static int ChangeIndexToSecWithset(int index)
        {
            // Shifted by one against ChangeIndexToSec, so 1 gives 1 second and 9 gives 120. Index
            // 0 and unknown indexes give 1, so the result is never 0.
            switch (index)
            {
                case 1:
                    return 1;
                case 2:
                    return 2;
                case 3:
                    return 5;
                case 4:
                    return 10;
                case 5:
                    return 15;
                case 6:
                    return 20;
                case 7:
                    return 30;
                case 8:
                    return 60;
                case 9:
                    return 120;
                case 10:
                    return 300;
                case 11:
                    return 600;
                case 12:
                    return 900;
                case 13:
                    return 1200;
                case 14:
                    return 1800;
                case 15:
                    return 3600;
                case 16:
                    return 86400;
                default:
                    return 1;
            }
        }
        #endregion
        #region 通过下拉菜单的下标获取相对应的字符串
        /// <summary>
        /// 通过下拉菜单的下标获取相对应的字符串
        /// </summary>
        public static string GetExpStr(int index)
        {
            // Expects an exponent of ten in steps of three from -12 to 12, as LR5092Exp does;
            // other values give the empty prefix, which GetUnitWithNum reads as 1.
            switch (index)
            {
                case -12:
                    return "p";
                case -9:
                    return "n";
                case -6:
                    return "μ";
                case -3:
                    return "m";
                case 0:
                    return "";
                case 3:
                    return "k";
                case 6:
                    return "M";
                case 9:
                    return "G";
                case 12:
                    return "T";
                default:
                    return "";
            }
        }
        #endregion
    }
}
