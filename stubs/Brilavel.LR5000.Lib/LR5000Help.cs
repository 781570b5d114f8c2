// Stand-in for Brilavel.LR5000.Lib.LR5000Help of the maker's helper library (not in the tree):
// opens the help file LR5000J.chm of the program folder for a screen in the help viewer hh.exe
// (a host program; its stand-in is stubs/HelpViewer, beside the program).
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

        /// <summary>Opens the help file for the screen; tells the user the file's name when it is not there.</summary>
        public void ShowHelp(UtilityScreenKind screenKind)
        {
            if (!File.Exists(m_strHelpFilePath))
            {
                System.Windows.Forms.MessageBox.Show(m_strHelpFilePath + " (" + screenKind + ")", HelpFileName,
                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning);
                return;
            }
            // Windows opens a .chm in its help viewer hh.exe; here the viewer's stand-in (stubs/HelpViewer)
            // beside the program, with the screen as the topic's map id.
            ProcessStartInfo info = new ProcessStartInfo(Path.Combine(Path.GetDirectoryName(m_strHelpFilePath), "hh.exe"),
                "-mapid " + (int)screenKind + " \"" + m_strHelpFilePath + "\"");
            info.UseShellExecute = false;
            Process.Start(info);
        }
    }
}
