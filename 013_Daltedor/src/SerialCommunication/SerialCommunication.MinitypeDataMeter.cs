/*
 * Small conversion helpers for copying between device settings and the string and int fields of
 * the form structs, plus the three localized interval suffixes that the constructor loads and the
 * interval conversions compare against.
 */
namespace SerialCommunication
{
    using Brilavel.LR5000;
    using Brilavel.LR5000.Comm;
    using Brilavel.LR5000.Lib;
    using System.Resources;
    using System.Runtime.CompilerServices;

    internal partial class SerialCommunicationClass
    {
        private string RegisterIntervalStringDay;
        private string RegisterIntervalStringMin;
        private string RegisterIntervalStringSec;

        public int BoolToInt(bool Input)
        {
            if (Input)
            {
                return 1;
            }
            return 0;
        }

        /// <summary>
        /// Text that does not parse, including null, yields 0f rather than an error, so a blank
        /// form field becomes 0; parsing follows the current culture.
        /// </summary>
        public float StringToFloat(string Input)
        {
            float num;
            if (float.TryParse(Input, out num))
            {
                return num;
            }
            return 0f;
        }

        public int StringToInt(string Input)
        {
            int num;
            if (int.TryParse(Input, out num))
            {
                return num;
            }
            return 0;
        }
    }
}
