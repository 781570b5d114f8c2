// Stand-in for Brilavel.LR5000.Lib.LR5000Help of the maker's helper library (not in the tree):
// opens the help file LR5000J.chm of the program folder for a screen, through the system's
// handler for the file (the help viewer is a host program outside the tree).
using System;
using System.Diagnostics;
using System.IO;

namespace Brilavel.LR5000.Lib
{
    public class LR5000Help
    {
        /// <summary>
        /// Screens that open the help. 0 to 9 are Daltedor's screen numbers (MainWindow.m_iShowHelpWndID,
        /// ScreenKind), Viewer is the record viewer.
        /// </summary>
        public enum UtilityScreenKind
        {
            Default = 0,
            MinitypeDataMeterSet = 1,
            DataColledtorSet = 2,
            SDCordSet = 3,
            MinitypeDataMeterRead = 4,
            DataColledtorRead = 5,
            SDCordRead = 6,
            GraphDisplay = 7,
            DataOrganization = 8,
            OptionSetting = 9,
            Viewer = 10,
        }

        public const string HelpFileName = "LR5000J.chm";

        private readonly string m_strHelpFilePath;

        /// <param name="appPath">Program folder, with or without a trailing separator.</param>
        public LR5000Help(string appPath)
        {
            m_strHelpFilePath = Path.Combine(appPath.TrimEnd('\\', '/'), HelpFileName);
        }

        /// <summary>Opens the help file for the screen; throws FileNotFoundException when it is not there.</summary>
        public void ShowHelp(UtilityScreenKind screenKind)
        {
            if (!File.Exists(m_strHelpFilePath))
            {
                throw new FileNotFoundException(m_strHelpFilePath + " (" + screenKind + ")", m_strHelpFilePath);
            }
            ProcessStartInfo info = new ProcessStartInfo(m_strHelpFilePath);
            info.UseShellExecute = true;
            Process.Start(info);
        }
    }
}
