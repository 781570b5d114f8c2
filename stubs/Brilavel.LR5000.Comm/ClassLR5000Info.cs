// Stand-in for the types of ClassLR5000Info in the maker's communication library Brilavel.LR5000.Comm
// (not in the tree): the settings of an LR5000-series logger (LR5000Settings with its channels, alarms
// and scaling), the LR5092 collector's settings, the record information and the received record data.
// The callers write both `using Brilavel.LR5000.Comm.ClassLR5000Info;` and `ClassLR5000Info.X`: this is a
// namespace, and the calling projects name it ClassLR5000Info with a global using alias (README).
using System;
using System.Collections.Generic;
using Brilavel.LR5000.Lib;

namespace Brilavel.LR5000.Comm.ClassLR5000Info
{
    /// <summary>Recording state of a logger.</summary>
    public enum enumRecStatus
    {
        /// <summary>No record runs.</summary>
        Stop = 0,
        /// <summary>A record runs: the logger stands by taking a sample every interval.</summary>
        Standby = 1,
        /// <summary>The record waits for its start time (or for the start key).</summary>
        WaitStart = 2,
    }

    /// <summary>The LR5092's memory card. A card that takes settings and records reads OK (Existing); a full one NG (Full).</summary>
    public enum enumSDCardStatus
    {
        Invalid = 0,
        OK = 1,
        Existing = OK,
        NG = 2,
        Full = NG,
    }

    /// <summary>LR5000Settings.RecMode: Single keeps one value per channel and sample, the other mode four (instant, max, min, average).</summary>
    public static class RecordingMode
    {
        public const int Single = 0;
        public const int MaxMinAve = 1;
    }

    /// <summary>Results of the program's check whether a record is already on the PC.</summary>
    public static class JudgeCALCResult
    {
        /// <summary>The record is wholly on the PC.</summary>
        public const short CollectOver = 5;
    }

    [Serializable]
    public class AlarmSetting
    {
        public bool Enabled;
        public float HiLimt;
        public float LoLimit;
        public bool Output;
    }

    /// <summary>Scaling of a channel: value = A × measured + B, shown with DpPoint decimals (−1: the channel's own) and the prefix 10^Exp.</summary>
    [Serializable]
    public class ScalingSetting
    {
        public bool Enabeled;
        public float A = 1f;
        public float B;
        public float SourceData1;
        public float SourceData2 = 100f;
        public float DestinationData1;
        public float DestinationData2 = 100f;
        public int DpPoint = -1;
        public int Exp;
        public string UnitString = "";
        /// <summary>True when A and B come from the two example points (Source/Destination), false when entered.</summary>
        public bool SettingMethod_Example;
    }

    [Serializable]
    public class CHSetting
    {
        /// <summary>Channel number, 1 or 2.</summary>
        public int _chNumber;
        public bool Enabled;
        public int Range;
        public bool Filter;
        public int PreheatSec;
        public string UnitString = "";
        public AlarmSetting Alarm = new AlarmSetting();
        public ScalingSetting Scaling = new ScalingSetting();
        /// <summary>Decimals and unit prefix of the measured value in the channel's range (InitRangeSetting).</summary>
        public int DispDP_Point;
        public int DispExp;

        /// <summary>A/D value that marks a sample with no data.</summary>
        public const short NoData = 32767;
        public const short OverRange = 32766;
        public const short UnderRange = -32767;

        public CHSetting()
        {
        }

        public CHSetting(int chNumber)
        {
            _chNumber = chNumber;
        }

        /// <summary>Sets the decimals and unit prefix of the measured value for the model and range.</summary>
        public void InitRangeSetting(Define.enumLR5000ModuleKind moduleKind, int range)
        {
            Range = range;
            ModelTable.Model model = ModelTable.Get((int)moduleKind);
            DispDP_Point = model.Decimals;
            DispExp = model.Exp;
        }

        /// <summary>
        /// A recorded A/D value to the measured value in base units: raw / 10^DispDP_Point, then A × value + B
        /// when scaling is on, times 10^exp of the unit prefix. No data gives NaN.
        /// </summary>
        public float ConvADData2MeasSingle(short adData, ref Define.MEAS_DATA_STATUS status)
        {
            status = Define.MEAS_DATA_STATUS.Normal;
            if (adData == NoData)
            {
                return float.NaN;
            }
            if (adData == OverRange)
            {
                status = Define.MEAS_DATA_STATUS.OverRange;
                return float.NaN;
            }
            if (adData == UnderRange)
            {
                status = Define.MEAS_DATA_STATUS.UnderRange;
                return float.NaN;
            }
            // The record files hold base units: the viewer divides by 10^exp of the item (DispExp, or the
            // scaling's Exp when scaling is on) to show the value with its unit prefix.
            double value = adData / Math.Pow(10, DispDP_Point);
            if (Scaling.Enabeled)
            {
                return (float)((Scaling.A * value + Scaling.B) * Math.Pow(10, Scaling.Exp));
            }
            return (float)(value * Math.Pow(10, DispExp));
        }
    }

    /// <summary>The settings of one LR5000-series logger (also a set of the LR5092: its memory and card sets).</summary>
    [Serializable]
    public class LR5000Settings
    {
        public int ModuleKind = -1;
        public int SerialNumber;
        public string ModuleComment = "";
        public bool AutoDispOff;
        public string CH1_Comment = "";
        public string CH2_Comment = "";
        public CHSetting CH1 = new CHSetting(1);
        public CHSetting CH2 = new CHSetting(2);
        /// <summary>Recording interval in seconds, and its index in the interval list (0: 0.5 s … 16: one day).</summary>
        public int IntervalSec = 60;
        public int IntervalIndex = 8;
        /// <summary>RecordingMode.</summary>
        public int RecMode;
        /// <summary>0: on receiving the settings, 1: at RecStartTime, 2: by the start key.</summary>
        public int RecStartMethod;
        /// <summary>Seconds since 2000-01-01.</summary>
        public int RecStartTime;
        /// <summary>0: endless (the oldest samples give way), 1: at RecStopTime, 2: when the memory is full, 3: by the key.</summary>
        public int RecStopMethod;
        public int RecStopTime;
        public bool SaveLastData;
        public int SaveHour;
        public bool LR5092_SendComment;

        /// <summary>Values per sample: enabled channels, times four unless RecMode is Single.</summary>
        public int MeasItemCount
        {
            get
            {
                int count = (CH1.Enabled ? 1 : 0) + (CH2.Enabled ? 1 : 0);
                return RecMode == RecordingMode.Single ? count : count * 4;
            }
        }

        /// <summary>
        /// The factory settings of a model. Callers pass the maker's Define.enumLR5000ModuleKind or the
        /// program's model table (LR5092.LR500ModelKind): both hold the device's model numbers.
        /// </summary>
        public void Init(Enum moduleKind)
        {
            ModelTable.Model model = ModelTable.Get(Convert.ToInt32(moduleKind));
            ModuleKind = Convert.ToInt32(moduleKind);
            ModuleComment = model.Name;
            AutoDispOff = false;
            CH1_Comment = "CH1";
            CH2_Comment = model.Channels > 1 ? "CH2" : "";
            IntervalSec = 60;
            IntervalIndex = 8;
            RecMode = RecordingMode.Single;
            RecStartMethod = 0;
            RecStopMethod = 0;
            RecStartTime = 0;
            RecStopTime = 0;
            SaveLastData = false;
            SaveHour = 0;
            LR5092_SendComment = false;
            CH1 = new CHSetting(1);
            CH2 = new CHSetting(2);
            CH1.Enabled = model.Channels > 0;
            CH2.Enabled = model.Channels > 1;
            CH1.UnitString = model.Unit1;
            CH2.UnitString = model.Unit2;
            CH1.Scaling.UnitString = model.Unit1;
            CH2.Scaling.UnitString = model.Unit2;
            CH1.InitRangeSetting((Define.enumLR5000ModuleKind)ModuleKind, 0);
            CH2.InitRangeSetting((Define.enumLR5000ModuleKind)ModuleKind, 0);
        }
    }

    /// <summary>The LR5092 collector's settings: its comment, the memory set and the card sets.</summary>
    [Serializable]
    public class LR5092Settings
    {
        public string ModuleComment = "";
        public bool fSendClosk;
        public LR5000Settings LR5000Settings = new LR5000Settings();
        public List<LR5000Settings> SD_LR5000Settings = new List<LR5000Settings>();
    }

    /// <summary>A device on the PC, as the connect and remove events report it.</summary>
    [Serializable]
    public class InfoLR5000Base
    {
        public int ModuleKind;
        public int SerialNumber;
        public string ModuleComment = "";
    }

    /// <summary>One record of a logger. Times are seconds since 2000-01-01.</summary>
    [Serializable]
    public class InfoRecBase
    {
        public int RecordID;
        /// <summary>Start of the measurement.</summary>
        public uint StartTime;
        /// <summary>Time of the oldest and of the newest sample the logger holds.</summary>
        public uint FirstDataTime;
        public uint LastDataTime;
        /// <summary>Samples held; 0 for an empty record.</summary>
        public uint RecordTimeCount;
    }

    /// <summary>The two records a small logger holds: the newest and the one before.</summary>
    [Serializable]
    public class InfoLR5000RecData
    {
        public InfoRecBase infoRecoedData1 = new InfoRecBase();
        public InfoRecBase infoRecoedData2 = new InfoRecBase();
    }

    /// <summary>A record that an LR5092 collected from a logger (in its memory or on its card).</summary>
    [Serializable]
    public class InfoLR5092RecData
    {
        public int SerialNumber;
        public int RecordID;
        public uint StartTime;
        public LR5000Settings Setting = new LR5000Settings();
        public List<InfoRecBase> InfoRecoedDataList = new List<InfoRecBase>();
    }

    /// <summary>A packet of recorded A/D values, sample after sample, MeasItemCount values a sample.</summary>
    [Serializable]
    public class ClassRecvedRecordData
    {
        public short[] RecordData = new short[0];
        /// <summary>Logger, record and times of the packet (from the LR5092's packets; they go into its record files).</summary>
        internal int SerialNumber;
        internal int RecordID;
        internal uint StartTime;
        internal uint FirstDataTime;
        internal uint LastDataTime;
    }
}
