using System.Collections.Generic;

namespace LR5092
{
    /// <summary>
    /// 采集器设定文件 SET_&lt;serial&gt;.xml: the collector, its memory set and its card sets.
    /// XmlSerializer binds on these names, so they stay as the files spell them.
    /// </summary>
    public class LR5092SetXml
    {
        public int ModuleNum;
        public string Serial = "";
        public string ModuleComment = "";
        /// <summary>Send the PC clock with the settings.</summary>
        public bool IsMachine;
        public MemerySetXml MemerySet;
        public List<MemerySetXml> SDList = new List<MemerySetXml>();
    }

    /// <summary>One set of logger settings (the memory set or a card set).</summary>
    public class MemerySetXml
    {
        public int SetNum;
        public int ModuleNum;
        public string ModuleComment = "";
        public bool AutoDispOff;
        public int IntervalSec;
        public int RecMode;
        public int RecStartMethod;
        public int RecStartTime;
        public int RecStopMethod;
        public int RecStopTime;
        public bool SaveLastData;
        public int SaveHour;
        public bool LR5092_SendComment;
        public CHSetXml CH1 = new CHSetXml();
        public CHSetXml CH2 = new CHSetXml();
    }

    /// <summary>A card set kept on the PC (Module\SD\SET.xml); the start and stop fields are spelled as that file has them.</summary>
    public class SDSetXml
    {
        public int SetNum;
        public int Serial;
        public int ModuleNum;
        public string ModuleComment = "";
        public bool AutoDispOff;
        public int IntervalSec;
        public int RecMode;
        public int Recstar;
        public int RecstartTime;
        public int Recstop;
        public int RecstopTime;
        public bool SaveLastData;
        public int SaveHour;
        public bool LR5092_SendComment;
        public CHSetXml CH1 = new CHSetXml();
        public CHSetXml CH2 = new CHSetXml();
    }

    /// <summary>Module\SD\SET.xml: the card sets kept on the PC.</summary>
    public class LR5092SetSDXml
    {
        public List<SDSetXml> SDList = new List<SDSetXml>();
    }

    public class CHSetXml
    {
        public bool Enabled;
        public string CHComment = "";
        public int Range;
        public bool Filter;
        public int PreheatSec;
        public string UintString = "";
        public ScalingSetXml ScalingSetting = new ScalingSetXml();
        public AlarmSetXml Alarm = new AlarmSetXml();
    }

    public class ScalingSetXml
    {
        public bool Enabeled;
        public float A;
        public float B;
        public int Exp;
        public string UintString = "";
        public int DpPoiint;
        public float SourceData1;
        public float SourceData2;
        public float DestinationData1;
        public float DestinationData2;
        public bool SettingMethod;
    }

    public class AlarmSetXml
    {
        public bool Enabled;
        public float HiLimt;
        public float LoLimit;
        public bool Output;
    }
}
