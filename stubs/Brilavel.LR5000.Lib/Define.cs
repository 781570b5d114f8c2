// Stand-in for Brilavel.LR5000.Lib.Define of the maker's helper library (not in the tree):
// module kinds and names of the LR5000-series loggers, record data modes, unit prefixes.
using System;
using System.Text;

namespace Brilavel.LR5000.Lib
{
    public static class Define
    {
        /// <summary>Module kind numbers as the devices report them (0x64 LR5001 … 0x97 LR5092).</summary>
        public enum enumLR5000ModuleKind
        {
            LR5001 = 100,
            LR5011 = 101,
            LR5021 = 102,
            LR5031 = 103,
            LR5041 = 104,
            LR5042 = 105,
            LR5043 = 106,
            LR5051 = 107,
            LR5061 = 108,
            LR5092 = 151,
        }

        /// <summary>Record data mode of a channel block in a record header (byte 76): 1 or 4 one channel, 2 and 8 two.</summary>
        public enum DataMode
        {
            ET = 1,
            V = 2,
            TH = 4,
            TH2 = 8,
        }

        /// <summary>State of one measured value converted from the device's A/D data.</summary>
        public enum MEAS_DATA_STATUS
        {
            Normal = 0,
            OverRange = 1,
            UnderRange = 2,
        }

        /// <summary>Length of the model name field in a record header.</summary>
        private const int ModuleNameLength = 12;

        /// <summary>Model name ("LR5001") to its module kind.</summary>
        public static enumLR5000ModuleKind GetModuleKind(string moduleName)
        {
            return (enumLR5000ModuleKind)Enum.Parse(typeof(enumLR5000ModuleKind), moduleName.Trim(), true);
        }

        /// <summary>The model name of a module kind as the 12 bytes of a record header, zero-filled.</summary>
        public static byte[] GetModuleNameBytes(enumLR5000ModuleKind moduleKind)
        {
            byte[] buf = new byte[ModuleNameLength];
            byte[] name = Encoding.ASCII.GetBytes(moduleKind.ToString());
            Buffer.BlockCopy(name, 0, buf, 0, Math.Min(name.Length, ModuleNameLength));
            return buf;
        }

        /// <summary>A power-of-ten exponent as the unit prefix put before a unit (3 → "k", 0 → "").</summary>
        public static string ConvExp2String(int exp)
        {
            switch (exp)
            {
                case -12: return "p";
                case -9: return "n";
                case -6: return "\u03bc";
                case -3: return "m";
                case 3: return "k";
                case 6: return "M";
                case 9: return "G";
                case 12: return "T";
                default: return "";
            }
        }
    }
}
