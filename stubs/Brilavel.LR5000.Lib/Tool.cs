// Stand-in for Brilavel.LR5000.Lib.Tool of the maker's helper library (not in the tree):
// device time (seconds since 2000-01-01 00:00:00), comment check and version text, as the callers use them.
using System;
using System.Text;

namespace Brilavel.LR5000.Lib
{
    public static class Tool
    {
        private static readonly DateTime BaseTime = new DateTime(2000, 1, 1, 0, 0, 0);

        /// <summary>Device time (seconds since 2000-01-01 00:00:00) to a date.</summary>
        public static DateTime ToDate(long seconds)
        {
            return BaseTime.AddSeconds(seconds);
        }

        /// <summary>A date to device time: seconds since 2000-01-01 00:00:00.</summary>
        public static long To2300Time(DateTime time)
        {
            return (long)(time - BaseTime).TotalSeconds;
        }

        /// <summary>
        /// Checks a comment that goes to a device. False when it holds a character the device cannot
        /// keep (one Shift-JIS can not write, a control character) or a comma (the device's list
        /// separator); each such character other than the comma is added to <paramref name="badCharacters"/> as 「c」.
        /// </summary>
        public static bool CheckCommentString(string comment, ref string badCharacters)
        {
            bool isRight = true;
            if (comment == null)
            {
                return true;
            }
            Encoding shiftJis = Encoding.GetEncoding("shift_jis", EncoderFallback.ExceptionFallback, DecoderFallback.ExceptionFallback);
            StringBuilder bad = new StringBuilder();
            foreach (char c in comment)
            {
                if (c == ',')
                {
                    isRight = false;
                    continue;
                }
                bool canKeep = !char.IsControl(c);
                if (canKeep)
                {
                    try
                    {
                        shiftJis.GetBytes(new char[] { c });
                    }
                    catch (EncoderFallbackException)
                    {
                        canKeep = false;
                    }
                }
                if (!canKeep)
                {
                    isRight = false;
                    string mark = "「" + c + "」";
                    if (bad.ToString().IndexOf(mark, StringComparison.Ordinal) < 0)
                    {
                        bad.Append(mark);
                    }
                }
            }
            if (!isRight)
            {
                badCharacters += bad.ToString();
            }
            return isRight;
        }

        /// <summary>"Major.Minor.Build.Revision" shown as Major.MinorBuild[.Revision], as the viewer shows its version.</summary>
        public static string GetVersionString(string version)
        {
            Version v = new Version(version);
            string revision = v.Revision > 0 ? "." + v.Revision.ToString() : "";
            return v.Major.ToString() + "." + v.Minor.ToString("0") + Math.Max(v.Build, 0).ToString("0") + revision;
        }
    }
}
