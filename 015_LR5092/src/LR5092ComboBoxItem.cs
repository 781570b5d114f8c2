/*
 * Each class pairs one typed value (an LR500ModelKind, a bool or an int) with the text shown for
 * it. The constructor takes both and stores them as given, with no check of range or null. Both
 * stay in public read-write properties, which a bound list reads by name. No class here converts
 * between the value and its text, so the caller must keep the two consistent.
 */
namespace LR5092
{
    // The items of LR5092CollectorSet's drop-down lists: a value and its text. The forms bind them by the
    // property names (DisplayMember / ValueMember).

    /// <summary>机种: ModelComment shown, ModelKind the value.</summary>
    public class ModuleComment
    {
        public ModuleComment(LR500ModelKind modelKind, string modelComment)
        {
            ModelKind = modelKind;
            ModelComment = modelComment;
        }
        /// <summary>
        /// The setters are public, so a bound item can be changed after it is built; the value and
        /// its text can then drift apart.
        /// </summary>
        public LR500ModelKind ModelKind { get; set; }
        public string ModelComment { get; set; }
    }

    /// <summary>
    /// Auto is the value and DispOff its text, both stored exactly as the caller passes them.
    /// </summary>
    public class AutoDispOff
    {
        public AutoDispOff(bool auto, string dispOff)
        {
            Auto = auto;
            DispOff = dispOff;
        }
        public bool Auto { get; set; }
        public string DispOff { get; set; }
    }

    /// <summary>记录间隔 in seconds.</summary>
    public class Interval
    {
        public Interval(int second, string recInterval)
        {
            Second = second;
            RecInterval = recInterval;
        }
        public int Second { get; set; }
        public string RecInterval { get; set; }
    }

    /// <summary>
    /// Index is the value and RecordMethod its text; no range is kept here, so any int a caller
    /// passes is stored.
    /// </summary>
    public class RecMethod
    {
        public RecMethod(int index, string recordMethod)
        {
            Index = index;
            RecordMethod = recordMethod;
        }
        public int Index { get; set; }
        public string RecordMethod { get; set; }
    }

    /// <summary>
    /// This has the same shape as RecMethod but is a separate type, so items of one list cannot be
    /// put into the other.
    /// </summary>
    public class RecMode
    {
        public RecMode(int index, string recordMod)
        {
            Index = index;
            RecordMod = recordMod;
        }
        public int Index { get; set; }
        public string RecordMod { get; set; }
    }

    /// <summary>
    /// Hour is the value and StrHour its text; nothing here limits Hour to 0 … 23.
    /// </summary>
    public class OneDayHour
    {
        public OneDayHour(int hour, string strHour)
        {
            Hour = hour;
            StrHour = strHour;
        }
        public int Hour { get; set; }
        public string StrHour { get; set; }
    }

    /// <summary>
    /// IsUse is the value and StrIsUse the text shown for it.
    /// </summary>
    public class CHIsUse
    {
        public CHIsUse(bool isUse, string strIsUse)
        {
            IsUse = isUse;
            StrIsUse = strIsUse;
        }
        public bool IsUse { get; set; }
        public string StrIsUse { get; set; }
    }

    /// <summary>量程 (range number).</summary>
    public class MeasuringRange21
    {
        public MeasuringRange21(int range, string strRange)
        {
            Range = range;
            StrRange = strRange;
        }
        public int Range { get; set; }
        public string StrRange { get; set; }
    }

    /// <summary>
    /// Output is the value and StrOutput the text shown for it.
    /// </summary>
    public class AlarmOutput
    {
        public AlarmOutput(bool output, string strOutput)
        {
            Output = output;
            StrOutput = strOutput;
        }
        public bool Output { get; set; }
        public string StrOutput { get; set; }
    }

    /// <summary>
    /// Filter is the value and StrFilter its text.
    /// </summary>
    public class Filter51
    {
        public Filter51(bool filter, string strFilter)
        {
            Filter = filter;
            StrFilter = strFilter;
        }
        public bool Filter { get; set; }
        public string StrFilter { get; set; }
    }

    /// <summary>
    /// This has the same members as Filter51 but is its own type, so a list bound to one holds none
    /// of the other.
    /// </summary>
    public class Filter61
    {
        public Filter61(bool filter, string strFilter)
        {
            Filter = filter;
            StrFilter = strFilter;
        }
        public bool Filter { get; set; }
        public string StrFilter { get; set; }
    }

    /// <summary>预热时间: the index of the warm-up time (0 off … 7).</summary>
    public class WarmupTime
    {
        public WarmupTime(int time, string strTime)
        {
            Time = time;
            StrTime = strTime;
        }
        public int Time { get; set; }
        public string StrTime { get; set; }
    }

    /// <summary>指数: the power of ten and its prefix.</summary>
    public class Exp
    {
        public Exp(int index, string expStr)
        {
            Index = index;
            ExpStr = expStr;
        }
        public int Index { get; set; }
        public string ExpStr { get; set; }
    }

    /// <summary>小数点后数位.</summary>
    public class PointStruct
    {
        public PointStruct(int point, string strPoint)
        {
            Point = point;
            StrPoint = strPoint;
        }
        public int Point { get; set; }
        public string StrPoint { get; set; }
    }
}
