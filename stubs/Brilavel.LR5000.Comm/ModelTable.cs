// Part of the stand-in for the maker's communication library Brilavel.LR5000.Comm (not in the tree):
// what the simulated devices need to know of each model of Define.enumLR5000ModuleKind: its channels,
// units, decimals and unit prefix, and the values its sensors give. The units and decimals are the ones
// the program's own screens show for the models (SerialCommunicationClass.GetEquipmentUnit, Receive_LR5000Setting).
using System;
using System.Collections.Generic;
using Brilavel.LR5000.Lib;

namespace Brilavel.LR5000.Comm
{
    internal static class ModelTable
    {
        internal class Model
        {
            public string Name;
            public int Channels;
            public string Unit1;
            public string Unit2;
            public int Decimals;
            public int Exp;
            /// <summary>Middle and swing of the simulated measurement of channel 1 and 2.</summary>
            public double Mid1, Swing1, Mid2, Swing2;

            public Model(Define.enumLR5000ModuleKind kind, int channels, string unit1, string unit2, int decimals, int exp,
                double mid1, double swing1, double mid2, double swing2)
            {
                Name = kind.ToString();
                Channels = channels;
                Unit1 = unit1;
                Unit2 = unit2;
                Decimals = decimals;
                Exp = exp;
                Mid1 = mid1;
                Swing1 = swing1;
                Mid2 = mid2;
                Swing2 = swing2;
            }
        }

        public const int LR5092 = (int)Define.enumLR5000ModuleKind.LR5092;

        private static readonly Dictionary<int, Model> Models = new Dictionary<int, Model>();

        private static void Add(Define.enumLR5000ModuleKind kind, int channels, string unit1, string unit2, int decimals, int exp,
            double mid1, double swing1, double mid2, double swing2)
        {
            Models.Add((int)kind, new Model(kind, channels, unit1, unit2, decimals, exp, mid1, swing1, mid2, swing2));
        }

        static ModelTable()
        {
            Add(Define.enumLR5000ModuleKind.LR5001, 2, "\u2103", "%", 1, 0, 22, 4, 50, 10);
            Add(Define.enumLR5000ModuleKind.LR5011, 1, "\u2103", "", 1, 0, 25, 5, 0, 0);
            Add(Define.enumLR5000ModuleKind.LR5021, 2, "\u2103", "\u2103", 1, 0, 60, 20, 40, 10);
            Add(Define.enumLR5000ModuleKind.LR5031, 1, "A", "", 2, -3, 12, 6, 0, 0);
            Add(Define.enumLR5000ModuleKind.LR5041, 1, "V", "", 2, -3, 50, 30, 0, 0);
            Add(Define.enumLR5000ModuleKind.LR5042, 1, "V", "", 3, 0, 2.5, 1.5, 0, 0);
            Add(Define.enumLR5000ModuleKind.LR5043, 1, "V", "", 2, 0, 30, 20, 0, 0);
            Add(Define.enumLR5000ModuleKind.LR5051, 2, "A", "A", 1, 0, 20, 8, 10, 4);
            Add(Define.enumLR5000ModuleKind.LR5061, 1, "", "", 0, 0, 500, 300, 0, 0);
            Add(Define.enumLR5000ModuleKind.LR5092, 0, "", "", 0, 0, 0, 0, 0, 0);
        }

        /// <summary>The model of a number; an unknown number is taken as the first model (LR5001).</summary>
        public static Model Get(int moduleKind)
        {
            Model model;
            return Models.TryGetValue(moduleKind, out model) ? model : Models[(int)Define.enumLR5000ModuleKind.LR5001];
        }

        /// <summary>The model number of a name such as "LR5001"; -1 for an unknown name.</summary>
        public static int Find(string name)
        {
            foreach (KeyValuePair<int, Model> pair in Models)
            {
                if (string.Equals(pair.Value.Name, name, StringComparison.OrdinalIgnoreCase))
                {
                    return pair.Key;
                }
            }
            int number;
            return int.TryParse(name, out number) && Models.ContainsKey(number) ? number : -1;
        }
    }
}
