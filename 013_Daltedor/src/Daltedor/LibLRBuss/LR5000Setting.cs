/*
 * Plain data holders for one recording's settings, decoded from a logger's ini and bin files.
 * LR5000Setting carries the host-level values and owns two CHSetting objects, one per channel.
 * Each constructor fills its fields with empty, zero or fixed values, so a new LR5000Setting
 * always has both channel objects. ResolveIniAndBinFile creates one of these for each ini it reads
 * and overwrites the fields from the file bytes. A channel the parser does not fill stays disabled
 * with number 0.
 */
using System;
using System.Globalization;

namespace Daltedor.LibLRBuss
{
    /// <summary>
    /// CH的设置．
    /// </summary>
    public class CHSetting
    {
        /// <summary>
        /// Starts false and is set true only for a channel that the record mode in the ini file
        /// says is present.
        /// </summary>
        private bool _Enabled;

        /// <summary>
        /// CH是否可用。
        /// </summary>
        public bool Enabled
        {
            get { return _Enabled;}
            set { _Enabled = value; }
        }

        /// <summary>
        /// Holds 1 or 2 once the channel is filled from a file, and 0 while it is still unused.
        /// </summary>
        private int _CHNumber;

        /// <summary>
        /// CH序号。1, 2.
        /// </summary>
        public int CHNumber
        {
            get { return _CHNumber; }
            set { _CHNumber = value; }
        }

        private string _CHComment;

        /// <summary>
        /// CH的备注。
        /// </summary>
        public string CHComment
        {
            get { return _CHComment; }
            set { _CHComment = value; }
        }

        /// <summary>
        /// After parsing, this is the scale prefix from Define.ConvExp2String followed by the unit
        /// text, with its NUL padding trimmed.
        /// </summary>
        private string _UnitString;

        /// <summary>
        /// 单位。
        /// </summary>
        public string UnitString
        {
            get { return _UnitString; }
            set { _UnitString = value; }
        }

        /// <summary>
        /// Holds a localized label for clockwise or statistics recording. The constructor doesn't
        /// set it, so it stays null until the parser fills the channel.
        /// </summary>
        private string _RecordMode;
        /// <summary>
        /// 记录方式。
        /// </summary>
        public string RecordMode
        {
            get { return _RecordMode; } 
            set { _RecordMode = value; }
        }
        
        public CHSetting()
        {
            Enabled = false;
            CHNumber = 0;
            CHComment = "";
            UnitString = "";
        }
    }

    /// <summary>
    /// 设置文件．
    /// </summary>
    public class LR5000Setting
    {
        private string _ModelName;

        /// <summary>
        /// 机型名。
        /// </summary>
        public string ModelName
        {
            get { return _ModelName; }
            set { _ModelName = value; }
        }
        private string _ProductsName;

        /// <summary>
        /// 产品名。
        /// </summary>
        public string ProductsName { get { return _ProductsName; } set { _ProductsName = value; } }

        private int _SerialNumber;

        /// <summary>
        /// 序列号。
        /// </summary>
        public int SerialNumber
        {
            get { return _SerialNumber; }
            set { _SerialNumber = value; }
        }

        private string _ModelComment;
        /// <summary>
        /// 主机的备注。
        /// </summary>
        public string ModelComment
        {
            get { return _ModelComment; }
            set { _ModelComment = value; }
        }

        /// <summary>
        /// Read as a 32-bit integer from offset 12 of the bin file header, not from the ini file.
        /// </summary>
        private int _IntervalSec;
        /// <summary>
        /// 记录间隔,单位秒。
        /// </summary>
        public int IntervalSec
        {
            get { return _IntervalSec; }
            set { _IntervalSec = value; }
        }

        private DateTime _StartTime;
        /// <summary>
        /// 记录开始时间。
        /// </summary>
        public DateTime StartTime
        {
            get { return _StartTime; }
            set { _StartTime = value; }
        }

        private DateTime _StopTime;
        /// <summary>
        /// 记录结束时间。
        /// </summary>
        public DateTime StopTime
        {
            get { return _StopTime; }
            set { _StopTime = value; }
        }

        /// <summary>
        /// CH1的设置。
        /// </summary>
        private CHSetting _CH1;
        /// <summary>
        /// The constructor sets this to a fresh CHSetting, so callers can set its fields without a
        /// null check unless they assign null themselves.
        /// </summary>
        public CHSetting CH1
        {
            get { return _CH1; }
            set { _CH1 = value; }
        }

        /// <summary>
        /// CH2的设置。
        /// </summary>
        private CHSetting _CH2;
        public CHSetting CH2
        {
            get { return _CH2; }
            set { _CH2 = value; }
        }

        public LR5000Setting()
        {
            this.ModelName = "";
            ProductsName = "";
            SerialNumber = 0;
            ModelComment = "";
            IntervalSec =0;
            // Both times start at the same fixed moment. The invariant culture makes the literal
            // parse the same on any machine locale.
            StartTime = Convert.ToDateTime("2000-01-01 00:00:00", CultureInfo.InvariantCulture);
            StopTime = Convert.ToDateTime("2000-01-01 00:00:00", CultureInfo.InvariantCulture);
            CH1 = new CHSetting();
            CH2 = new CHSetting();
        }
        
    }
}
